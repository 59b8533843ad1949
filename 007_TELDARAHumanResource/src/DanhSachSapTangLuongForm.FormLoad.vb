' Loads rows from ThongKeNhanSu for the range in txtDateFrom and txtDateTo into GrList and shows
' the row count, and the load handler first sets up the form and grid and fills the range from
' today.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports TELDARA.Controls

Imports C1.Win.C1FlexGrid

Imports TELDARA.LogManager

Partial Public Class DanhSachSapTangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    Dim dt As DataTable

    Private Sub Load_DanhSach()
        dt = New ThongKeNhanSu().Load_DanhSachNV_SapTangLuong(txtDateFrom.GetValue.ToDate, txtDateTo.GetValue.ToDate)
        ' Redraw stays off while binding and auto-sizing, so the grid repaints once.
        GrList.Redraw = False
        GrList.DataSource = dt
        GrList.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        GrList.Redraw = True
        GrList.SelectionMode = SelectionModeEnum.Default
        lblCount.Text = dt.Rows.Count.ToString
    End Sub

    Private Sub DanhSachSapTangLuongForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim o As Date
        Me.SetupForm(Me, Me.pnlHeader, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        GrList.SetupGrid()
        o = Date.Now
        If o.Day >= 5 Then
            ' Built as day/month/year text, so on day 10 of month 6 it gives "7/6/" plus the year.
            txtDateFrom.Value = CStr(Date.Now.Day - 3) & "/" & CStr(Date.Now.Month) & "/" & CStr(Date.Now.Year)
        Else
            ' Here the text holds only month/year, for example "3/" plus the year.
            txtDateFrom.Value = "" & CStr(Date.Now.Month) & "/" & CStr(Date.Now.Year)
        End If
        txtDateTo.Value = Date.Now
        Load_DanhSach()
    End Sub

    Private Sub DanhSachSapTangLuongForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If (Me.Owner IsNot Nothing) Then
            ' Returns focus to the owning form when this one closes.
            Me.Owner.Select()
        End If
    End Sub

End Class
