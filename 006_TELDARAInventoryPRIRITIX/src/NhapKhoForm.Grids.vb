' Holds the form's five grid controls as WithEvents fields, so methods with Handles clauses can
' receive their events.
Imports TELDARA.Controls
Imports TELDARA.CoreLib

Partial Public Class NhapKhoForm
    Inherits FormBase16

    Private WithEvents DetailGrid As GridControl

    Private WithEvents SummaryGrid As GridControl

    Private WithEvents SearchGrid As GridControl

    Private WithEvents c1gPSVAT As GridControl

    Private WithEvents ProductGrid As GridControl

End Class
