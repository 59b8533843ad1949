' Handles the add, delete and move actions for the grid of concurrent positions under the selected
' department ID_BP, plus the add and edit menu commands. Adding takes rows picked from
' Info.DanhSachBoPhan in a checked-list dialog, appends those not already present to dtChucVu and
' calls Info.ThemVaoBoPhan for each. Delete and move walk the grid rows whose D_DELETED box is
' ticked, call Info.XoaChucVu or Info.ThemVaoBoPhan, then remove the row from the grid. Each of
' these three handlers then reloads the grid and ends the binding edit on dtChucVu. The menu
' handlers check the active tab and selection before calling MoChucNang with the matching form
' state.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports TELDARA.Extensions

Partial Public Class DanhSachForm
    Inherits FormBase16

#Region "Khai bao bien"

    ''' <summary>
    ''' One instance shared by every handler here for the list, add, move and delete calls.
    ''' </summary>
    Private Info As New ThongTinNhanSuClass
    ''' <summary>
    ''' Concurrent-position rows: the add handler appends to it, and the add, delete and move
    ''' handlers end its current binding edit afterwards, so it must already be assigned when they
    ''' run.
    ''' </summary>
    Private dtChucVu As DataTable

#End Region

#Region "Xu ly chuc nang"

    Private Sub btnThemVaoBoPhan_Click(sender As Object, e As EventArgs)
        Dim dtBoPhan As DataTable
        Dim frm As SelectCheckedListClass
        Dim i As Integer
        Dim dv As DataRowView
        Dim dr As DataRow

        ' A value of zero or less means no target department is selected, and new rows take their
        ' BP_ID from it.
        If ID_BP <= 0 Then
            App.Alert("Bạn chưa chọn bộ phận đích. Vui lòng kiểm tra lại!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
        dtBoPhan = Info.DanhSachBoPhan()
        frm = New SelectCheckedListClass
        frm.SelectCheckedList(dtBoPhan.DefaultView, "Chọn chức vụ kiêm nhiệm", "VT_TEN")
        i = 0
        ' On cancel or no checked rows the loop is skipped, but the grid still reloads and i stays
        ' 0, so no count message appears.
        If frm.ShowDialog() = DialogResult.OK AndAlso frm.CheckedListRows IsNot Nothing Then
            For Each dv In frm.CheckedListRows
                ' Skips any VT_ID already in dtChucVu; picking three positions where one is
                ' already listed adds two and leaves i at 2.
                If DataHelper.FindIndex(dv.GetValue("VT_ID"), "VT_ID", dtChucVu) >= 0 Then Continue For
                dr = dtChucVu.NewRow
                dr.SetValue("VT_ID", dv.GetValue("VT_ID"))
                dr.SetValue("CHUC_VU", dv.GetValue("CHUC_VU"))
                dr.SetValue("MA_VT", dv.GetValue("MA_VT"))
                dr.SetValue("NS_ID", dv.GetValue("NS_ID"))
                dr.SetValue("BP_ID", ID_BP)
                ' Starts unticked, because the D_DELETED column is the selection box that the
                ' delete and move handlers read.
                dr.SetValue("D_DELETED", False)
                dr.SetValue("HUU_TRI", 1)
                dtChucVu.Rows.Add(dr)
                ' Called once per newly added row with its VT_ID and the department in ID_BP.
                Info.ThemVaoBoPhan(CInt(dr.GetValue("VT_ID")), CInt(dr.GetValue("BP_ID")))
                i += 1
            Next
        End If

        GrdViewChucVuKiemNhiem.ReloadData()
        Me.BindingContext(dtChucVu).EndCurrentEdit()
        If i > 0 Then
            App.Alert("Đã thêm " & CStr(i) & " vào bộ phận. Lưu mới có hiệu lực!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End If
    End Sub

    Private Sub btnDeleteChucVuKiemNhiem_Click(sender As Object, e As EventArgs)
        Dim colChon, rowFixed, row As Integer
        Try
            If App.Confirm("Bạn có chắc chắn muốn xóa chức vụ đã chọn", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes _
                        Then Exit Sub

            colChon = GrdViewChucVuKiemNhiem.Cols("D_DELETED").Index
            ' Walks from the last row up to the first non-fixed row, so removing a row never
            ' shifts the index of a row not yet checked. With rows 1 to 4 and row 0 fixed,
            ' removing row 3 leaves rows 1 and 2 where they were.
            For row = GrdViewChucVuKiemNhiem.Rows.Count - 1 To GrdViewChucVuKiemNhiem.Rows.Fixed Step -1
                If GrdViewChucVuKiemNhiem.GetCellCheck(row, colChon) = CheckEnum.Checked Then
                    ' A null VT_ID is passed as 0.
                    Info.XoaChucVu(CInt(DataHelper.IfNull(GrdViewChucVuKiemNhiem.Rows(row)("VT_ID"), 0)))
                    GrdViewChucVuKiemNhiem.Rows.Remove(row)
                End If
            Next

            GrdViewChucVuKiemNhiem.ReloadData()
            Me.BindingContext(dtChucVu).EndCurrentEdit()
        Catch ex As Exception
            ' Errors are only logged, with no message, and rows removed before the failure stay
            ' removed from the grid.
            App.System.Logger.WriteLogError(ex)
        End Try
    End Sub

    Private Sub btnChuyenBoPhan_Click(sender As Object, e As EventArgs)
        Dim idBoPhan, colChon, soDong, rowFixed, row As Integer
        Try
            If cboBoPhan.SelectedIndex < 0 Then
                App.Alert("Bạn chưa chọn bộ phận cần chuyển đến. Vui lòng kiểm tra lại!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Exit Sub
            End If

            idBoPhan = CInt(cboBoPhan.SelectedValue)
            ' Moving to the department already shown is refused before any row is touched.
            If idBoPhan = ID_BP Then
                App.Alert("Bộ phận chuyển đến trùng với bộ phận hiện tại. Vui lòng kiểm tra lại!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Exit Sub
            End If

            If App.Confirm(CStr("Bạn có chắc chắn muốn chuyển chức vụ đã chọn sang bộ phận " & cboBoPhan.SelectedRow.GetValue("TEN_BP") & " không?"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Xác nhận", eDefaultButton.Button1) = DialogResult.No _
                        Then Exit Sub

            colChon = GrdViewChucVuKiemNhiem.Cols("D_DELETED").Index
            soDong = 0
            For row = GrdViewChucVuKiemNhiem.Rows.Count - 1 To GrdViewChucVuKiemNhiem.Rows.Fixed Step -1
                If GrdViewChucVuKiemNhiem.GetCellCheck(row, colChon) = CheckEnum.Checked Then
                    ' Moving reuses ThemVaoBoPhan with the chosen department, then drops the row
                    ' from this grid, since it now belongs elsewhere.
                    Info.ThemVaoBoPhan(CInt(DataHelper.IfNull(GrdViewChucVuKiemNhiem.Rows(row)("VT_ID"), 0)), idBoPhan)
                    GrdViewChucVuKiemNhiem.Rows.Remove(row)
                    soDong += 1
                End If
            Next

            GrdViewChucVuKiemNhiem.ReloadData()
            Me.BindingContext(dtChucVu).EndCurrentEdit()
            If soDong > 0 Then
                App.Alert("Đã chuyển " & CStr(soDong) & " vào bộ phận. Lưu mới có hiệu lực!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End If
        Catch ex As Exception
            ' Unlike delete, a failure here is shown to the user.
            App.System.ErrorMessage(ex.Message).Show("", "")
        End Try
    End Sub

    Private Sub MenuItemAddNew_Click(sender As Object, e As EventArgs)
        Dim tenTrang As String

        ' The tab index is stored before any check, so it is set even when the handler exits
        ' early.
        tabMain.Tag = tabMain.SelectedIndex
        tenTrang = tabMain.SelectedTab.Text
        ' The active tab is identified by comparing its caption text.
        If tenTrang = tabPageBoPhan.Text Then
            If ID_BP <= 0 Then
                App.Alert("Bạn chưa chọn bộ phận. Vui lòng kiểm tra lại!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
            tabMain.SelectedTab = tabPageBoPhan
            LoadBoPhan(0)
        ElseIf tenTrang = tabPageHoSo.Text Then
            If TELDARA.Extensions.DataHelper.IsEmpty(ctrl.ID_DT) Then
                App.Alert("Nhân viên chưa được chọn !", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
            ' The profile is reloaded only when chkXemHoSo is ticked; either way the handler goes
            ' on to open the add state.
            If chkXemHoSo.Checked Then
                LoadHoSoNhanVien(ctrl.ID_DT)
            End If
        Else
            ' Used as a plain notice with only an OK button, and the form state is left unchanged.
            App.Confirm("Chức năng này không áp dụng cho trang hiện tại!", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        MoChucNang(enmFormState.fsAdd)
    End Sub

    Private Sub MenuItemEdit_Click(sender As Object, e As EventArgs)
        Dim tenTrang As String

        tabMain.Tag = tabMain.SelectedIndex
        ' Refreshes ctrl.ID_DT before both tab checks read it, which the add handler does not do.
        GetCurrentID_DT()
        tenTrang = tabMain.SelectedTab.Text
        If tenTrang = tabPageBoPhan.Text Then
            If TELDARA.Extensions.DataHelper.IsEmpty(ctrl.ID_DT) Then
                App.Alert("Nhân viên chưa được chọn. Vui lòng kiểm tra lại!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
        ElseIf tenTrang = tabPageHoSo.Text Then
            If TELDARA.Extensions.DataHelper.IsEmpty(ctrl.ID_DT) Then
                App.Alert("Nhân viên chưa được chọn. Vui lòng kiểm tra lại!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
        Else
            App.Confirm("Chức năng này không áp dụng cho trang hiện tại!", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        MoChucNang(enmFormState.fsEdit)
    End Sub
#End Region

End Class
