' Adds a public integer field GroupID to the partial form class frmHRM_ReportDetail_Salary.
#Region "Imports"

Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.App
Imports TELDARA.Controls
Imports TELDARA.Dictionary

Imports C1.C1Report
Imports C1.Win.C1FlexGrid
Imports TELDARA.LogManager.Logs



#End Region

Partial Public Class frmHRM_ReportDetail_Salary
    Inherits FormBase16

    ''' <summary>
    ''' Holds 0 until a caller assigns it, since Integer fields default to zero.
    ''' </summary>
    Public GroupID As Integer

End Class
