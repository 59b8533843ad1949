' Declares control fields for this form's partial class (a combo box, three buttons, a label and
' two menu items) with no layout or logic here.
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports C1.Win.C1Input
Imports System.Data.SqlClient
Imports TELDARA.CoreSystem
Partial Public Class DanhSachHetHanHopDongForm
    Inherits FormBase16
    ''' <summary>
    ''' WithEvents lets methods with a Handles clause on these fields receive their events.
    ''' </summary>
    Private WithEvents cmbBoPhan As bitsComboBox
    Private WithEvents btnchuyen As C1.Win.C1Input.C1Button
    Private WithEvents btnthem As C1.Win.C1Input.C1Button
    Private WithEvents btnbot As C1.Win.C1Input.C1Button
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents QuáTrìnhCôngTácToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents QuáTrìnhTăngGiảmLươngToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
