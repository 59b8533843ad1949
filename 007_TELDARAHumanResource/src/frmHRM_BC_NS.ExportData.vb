' Applies the form's permission state to its report controls and limits which grid column can be
' edited. ExportData runs the permission handler for the requested action, then, for each set flag
' among print, view and update, passes the report-type combo, date control and list grid to
' Format_C1Report. The update flag also decides whether one grid column is editable.
Imports System.Data.OleDb
Imports C1.C1Excel
Imports TELDARA.CoreLib._Globals
Imports TELDARA.Dictionary
Imports TELDARA.OpenXML
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Report
Imports System.Data.SqlClient
Imports TELDARA.Report.Common
Imports TELDARA.Controls
Imports TELDARA.Extensions
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports TELDARA.CoreSystem

Partial Public Class frmHRM_BC_NS
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' ExportData reads these flags; each set flag triggers another Format_C1Report pass over the
    ''' same three controls.
    ''' </summary>
    Private _printFlag As Boolean
    Private _viewFlag As Boolean
    Private _updateFlag As Boolean
    Private _reportname As String

    Public Property StringValue As String
        Get
            Return _reportname
        End Get
        Set(value As String)
            _reportname = value
        End Set
    End Property

    Private Function ValidateForm() As Boolean
        Dim reportType As Integer = GetReportType()
        Dim userLevel As Integer = GetUserLevel()
        Dim isValid As Boolean = False
        ' The form is invalid only when the selected report type equals GetReportType and the user
        ' level is not 64; any other selection passes.
        If reportType = cmbLoaiBCLuong.SelectedValue Then
            cmbLoaiBCLuong.SelectedValue = reportType
            If userLevel = 64 Then
                isValid = True
            End If
        Else
            isValid = True
        End If
        Return isValid
    End Function

    Private Sub ExportData(e As FormAction)
        Handle_Permission(Me, e)
        ' The permission handler has already run by this point, but nothing is formatted for a
        ' NOT_LOADED action.
        If e = FormAction.NOT_LOADED Then Return
        Try
            If _printFlag Then
                Format_C1Report(Me, _printFlag, cmbLoaiBCLuong, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Format_C1Report(Me, _viewFlag, c1dThoiGian, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Format_C1Report(Me, _updateFlag, c1gDanhSach, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
            If _viewFlag Then
                Format_C1Report(Me, _viewFlag, cmbLoaiBCLuong, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Format_C1Report(Me, _viewFlag, c1dThoiGian, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Format_C1Report(Me, _updateFlag, c1gDanhSach, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
            If _updateFlag Then
                Format_C1Report(Me, _updateFlag, cmbLoaiBCLuong, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Format_C1Report(Me, _updateFlag, c1dThoiGian, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Format_C1Report(Me, _updateFlag, c1gDanhSach, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If

            c1gDanhSach.Cols("").AllowEditing = _updateFlag
            ' When editing is allowed, the whole grid is opened and the loop locks every column
            ' except the named one, so only it is editable.
            If c1gDanhSach.Cols("").AllowEditing Then
                c1gDanhSach.AllowEditing = True
                For Each column As C1.Win.C1FlexGrid.Column In c1gDanhSach.Cols
                    If column.Name <> c1gDanhSach.Cols("").Name Then
                        column.AllowEditing = False
                    Else
                        column.AllowEditing = True
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors are logged under the method name and swallowed, so controls formatted before
            ' the failure keep their changes.
            WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

End Class
