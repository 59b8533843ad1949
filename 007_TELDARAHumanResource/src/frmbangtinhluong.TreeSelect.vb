' Handles tree selection on the payroll form, reloading the payroll list when allowed and
' refreshing the view, and opens the payroll settings form.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Report.Common
Imports TELDARA.Report.Common.SharedFace
Imports TELDARA.Extensions.Office
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports TELDARA.LogManager

Partial Public Class frmbangtinhluong
    Inherits FormBase16


    ''' <summary>
    ''' While False, tree selection changes are ignored entirely.
    ''' </summary>
    Private _formLoaded As Boolean
    Private Sub TreeView_AfterSelect(e As Object, i As TreeViewEventArgs)
        If _formLoaded = True Then
            ' The list reloads only when CanReloadPayroll allows it, but the view refreshes on
            ' every selection.
            If CanReloadPayroll() = True Then
                load_DSBangLuong()
            End If
            RefreshPayrollView()
        End If
    End Sub
    ''' <summary>
    ''' Passes this form to ShowForm and centers the settings form on screen.
    ''' </summary>
    Private Sub btnSetting_Click(e As Object, i As EventArgs)
        ShowForm(New frmSetting_BangTinhLuong(), Me, "", False, FormStartPosition.CenterScreen)
    End Sub
End Class
