' Lists records between the two date pickers in the grid and opens, copies or deletes the selected
' one. ActionLoadSettings backs up grid captions and sets default dates, and ActionLoadData later
' restores those captions after rebinding. ActionShowDetail picks a form by action code, and the
' grid's double-click and Enter both call it with code 12. ActionDelete removes the selected
' record only after the user confirms.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Public Class BangLuongListForm
    Public Overrides Function ActionLoadSettings() As Boolean
        c1gList.BackupCaption()
        Me.lblMessage.Text = ""
        Me.CanCopy = True
        CoreLib.Fx.SetDateDefault(Me.c1dTU_NGAY, Me.c1dDEN_NGAY)
        Return MyBase.ActionLoadSettings()
    End Function


    Public Overrides Function ActionLoadData() As Boolean
        Dim dtList As DataTable
        ' Both picker values are cast with CDate, and the grid is rebound on every load, including
        ' each btnLoad click.
        dtList = (New bit2NhanSuBangLuong()).LoadTableByDate(CDate(c1dTU_NGAY.Value), CDate(c1dDEN_NGAY.Value))
        c1gList.DataSource = dtList
        c1gList.RestoreCaption(Nothing, AutoSizeModeEnum.Default)
        ' With one row no total row is added; with two or more, a sum row labelled "Tổng cộng" is
        ' set up, shown according to chkShowSubTotal.
        If dtList.Rows.Count >= 2 Then
            c1gList.SetupSubtotals("Tổng cộng", "", C1.Win.C1FlexGrid.AggregateEnum.Sum, chkShowSubTotal.Checked)
        End If
        Return MyBase.ActionLoadData()
    End Function

    Public Overloads Overrides Function ActionShowDetail(ByVal action As Integer) As Boolean
        Dim result As Boolean
        Dim id As Integer = 0
        ' Action 21 always opens with ID 0 and needs no selected row; any other action needs a
        ' selected row with a nonzero ID_BANG_LUONG, or it warns and returns False.
        If action = 21 Then
            id = 0
        Else
            If Me.c1gList.Row >= 0 Then id = CInt(DataHelper.GetValue(Me.c1gList(Me.c1gList.Row, "ID_BANG_LUONG"), 0))
            If id = 0 Then
                Fx.ThongBao("Vui lòng chọn bảng lương !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                result = False
                Return result
            End If
        End If
        ' Actions 21, 31 and 22 open BangLuongConfigForm; any other code, such as 12, opens
        ' BangLuongForm.
        If action = 21 Or action = 31 Or action = 22 Then
            Dim frmConfig As New BangLuongConfigForm
            frmConfig.ID_BANG_LUONG = id
            frmConfig.ActionState = action
            frmConfig.CanCopy = True
            frmConfig.Show(Me)
        Else
            Dim frm As New BangLuongForm()
            frm.ID_BANG_LUONG = id
            frm.ActionState = action
            frm.Show(Me)
        End If
        result = True
        ActionShowDetail = result
    End Function

    Public Overrides Function ActionDelete() As Boolean
        Dim intID As Integer
        If Me.c1gList.Row >= 0 Then intID = CInt(DataHelper.GetValue(Me.c1gList(Me.c1gList.Row, "ID_BANG_LUONG"), 0)) Else intID = 0
        If intID = 0 Then Return False
        If Fx.ThongBao(String.Format("Xóa danh mục đơn vị bạn đang chọn !", Me.c1gList(Me.c1gList.Row, "TEN_BANG_LUONG"), ""), MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            Dim table As New bit2NhanSuBangLuong
            table.Delete(intID)
            ' Only the selected grid row is removed, so the list is not reloaded.
            Me.c1gList.RemoveItem(Me.c1gList.Row)
        Else
            Return False
        End If
        Return MyBase.ActionDelete()
    End Function


    Private Sub c1gList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1gList.DoubleClick
        Me.ActionShowDetail(12)
    End Sub

    Private Sub c1gList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1gList.KeyDown
        If e.KeyCode = Keys.Enter Then Me.ActionShowDetail(12)
    End Sub

    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        Me.ActionLoadData()
    End Sub
End Class
