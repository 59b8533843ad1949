' Declares a partial form deriving from FormBase16, holding a DataTable and a path string, whose
' constructor builds its controls through InitializeComponent.
Imports TELDARA.Resources.Language
Imports TELDARA.Resources.LibraryLanguage
Imports TELDARA.CoreLib.DataboundForm
Imports TELDARA.CoreLib
Imports C1.C1Excel
Imports TELDARA.Dictionary
Imports TELDARA.ExcelHelper.ExcelContainer
Imports TELDARA.ExcelHelper
Imports C1.Win.C1FlexGrid
Imports System.Xml.Serialization
Imports TELDARA.CoreLib.Functions
Imports C1.Win.C1Report
Imports TELDARA.Report.Common


Partial Public Class frmPrint_Luong_BP
    Inherits TELDARA.CoreLib.FormBase16

    Private dtData As DataTable
    Dim strPath As String

    ''' <summary>
    ''' InitializeComponent runs first so the form's controls exist before any other code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
