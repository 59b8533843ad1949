' Recalculates one month's payroll for the employees on the form, filtered by department. The
' click handler checks the selected pay table and deletes that month's existing payroll rows. It
' then adds and saves each employee row and runs each salary item and parameter formula through
' TinhLuong, XuLyCongThuc and TinhThamsoHT. An optional bonus pass follows, then a check pass that
' posts notices through GhiThongBao. A single counter x drives ProgressBar1 across all passes, so
' its maximum must match the passes that actually run.
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.Misc
Imports TELDARA.DictionaryEngine
Imports TELDARA.CoreSystem

Partial Public Class frmbangtinhluong
    Inherits TELDARA.CoreLib.FormBase16

    Private Sub btnTinhLuong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTinhLuong.Click
        Dim o, s, x As Integer
        Dim y As String
        Dim tblThamSoThuong As DataTable
        Dim tblKetQua As DataTable
        Dim ao As Integer

        ' The handler only runs when the grid has data rows beyond its fixed rows; otherwise the
        ' click does nothing.
        If RadGrid1.Rows.Count - RadGrid1.Rows.Fixed > 0 Then
            ' Both selection checks exit before any table is read or changed, covering a missing
            ' value and an index of -1.
            If cboBangLuong.SelectedValue Is Nothing Then
                ShowToast("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
            If cboBangLuong.SelectedIndex = -1 Then
                ShowToast("", 2, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Exit Sub
            End If

            tbl_KhoanLuong = CType(objKhoanLuong.LayDanhSach(), DataTable)
            tbl_ThamSo = CType(objThamSo.LayThamSo(CStr(cboBangLuong.SelectedValue)), DataTable)
            m_ID_BP = CStr(cboBoPhan.SelectedItem(""))
            y = CStr(Nz(cboBoPhan.SelectedItem(""), 0))
            ' Every later loop walks DefaultView, so only employees passing this filter are
            ' deleted, recalculated or checked.
            If y = "" Then
                tbl_NhanVien.DefaultView.RowFilter = "" & m_ID_BP.ToString()
            Else
                tbl_NhanVien.DefaultView.RowFilter = "" & y & ""
            End If

            s = 0
            tbl_KhoanLuong.DefaultView.RowFilter = ""
            ' s is a flag here and becomes a loop index later. It becomes 1 if any filtered
            ' employee has the tested column equal to 0; if none does, a message is shown and
            ' nothing is deleted.
            For o = 0 To tbl_NhanVien.DefaultView.Count - 1
                If tbl_NhanVien.DefaultView(o)("") = 0 Then
                    s = 1
                End If
            Next o
            If s = 0 Then
                ShowMessage("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If

            ' Each pass adds one step per employee, plus one final step. With 10 employees and no
            ' bonus pass, x ends at 10 + 10 + 1 = 21, matching the maximum of 10 * 2 + 1.
            If cboBangLuong.SelectedRow("").ToString().IndexOf("") < 0 Then
                ProgressBar1.Maximum = tbl_NhanVien.DefaultView.Count * 2 + 1
            Else
                ProgressBar1.Maximum = tbl_NhanVien.DefaultView.Count * 3 + 1
            End If
            x = 0
            ProgressBar1.Value = x

            '=Xoa bang luong cu
            For o = 0 To tbl_NhanVien.DefaultView.Count - 1
                ' Old rows for the month are deleted before any are added, so a rerun replaces the
                ' month rather than duplicating it. Stamping year, month and pay type onto the
                ' employee row makes the row added below carry them.
                objBangLuong.Delete(CStr(tbl_NhanVien.DefaultView(o)("")), CDate(dtpThang.Value).Month, CDate(dtpThang.Value).Year)
                tbl_NhanVien.DefaultView(o)("") = CDate(dtpThang.Value).Year
                tbl_NhanVien.DefaultView(o)("") = CDate(dtpThang.Value).Month
                tbl_NhanVien.DefaultView(o)("") = cboLoaiLuong.SelectedValue
            Next o

            '=Tinh Luong
            For o = 0 To tbl_NhanVien.DefaultView.Count - 1
                x += 1
                ' Add then Update saves the row before leave processing and the formulas run for
                ' that employee.
                objBangLuong.Add(tbl_NhanVien.DefaultView(o).Row)
                objBangLuong.Update()
                XuLyNgayNghiPhep(CStr(tbl_NhanVien.DefaultView(o).Row("")), CDate(dtpThang.Value).Month, CDate(dtpThang.Value).Year)
                ' The item index s is passed to TinhLuong as its third argument.
                For s = 0 To tbl_KhoanLuong.DefaultView.Count - 1
                    TinhLuong(CStr(tbl_KhoanLuong.DefaultView(s)("")), CStr(tbl_NhanVien.DefaultView(o)("")), s)
                Next s
                ' Parameter formulas run only for employees that pass the same zero test used for
                ' the flag above.
                If tbl_NhanVien.DefaultView(o)("") = 0 Then
                    If cboBangLuong.SelectedRow("").ToString().IndexOf("") >= 0 Then
                        For s = 0 To tbl_ThamSo.Rows.Count - 1
                            ' Only this branch passes True; the other branches pass the parameter
                            ' value joined to the evaluated formula, with False.
                            TinhThamsoHT(XuLyCongThuc(CStr(tbl_ThamSo.Rows(s)("")), m_ID_BP), CStr(tbl_NhanVien.DefaultView(o)("")), s, True)
                        Next s
                    ElseIf cboBangLuong.SelectedRow("").ToString().IndexOf("") >= 0 Then
                        For s = 0 To tbl_ThamSo.Rows.Count - 1
                            TinhThamsoHT(CStr(tbl_ThamSo.Rows(s)("") & "" & XuLyCongThuc(CStr(tbl_ThamSo.Rows(s)("")), m_ID_BP)), CStr(tbl_NhanVien.DefaultView(o)("")), s, False)
                        Next s
                    Else
                        For s = 0 To tbl_ThamSo.Rows.Count - 1
                            TinhThamsoHT(CStr(tbl_ThamSo.Rows(s)("") & "" & XuLyCongThuc(CStr(tbl_ThamSo.Rows(s)("")), m_ID_BP)), CStr(tbl_NhanVien.DefaultView(o)("")), s, False)
                        Next s
                    End If
                End If
                ProgressBar1.Value = x
            Next o

            '=Tinh Thuong
            If cboBangLuong.SelectedRow("").ToString().IndexOf("") >= 0 Then
                ' TongLuong is summed over every filtered employee before any bonus formula runs.
                TongLuong = 0
                For o = 0 To tbl_NhanVien.DefaultView.Count - 1
                    TongLuong += tbl_NhanVien.DefaultView(o)("")
                Next o
                tblThamSoThuong = CType(objThamSo.LayDanhMuc(""), DataTable)
                For o = 0 To tbl_NhanVien.DefaultView.Count - 1
                    x += 1
                    For s = 0 To tblThamSoThuong.Rows.Count - 1
                        TinhThamsoHT(CStr(tblThamSoThuong.Rows(s)("") & "" & XuLyCongThuc(CStr(tblThamSoThuong.Rows(s)("")), m_ID_BP)), CStr(tbl_NhanVien.DefaultView(o)("")), s, False)
                    Next s
                    ProgressBar1.Value = x
                Next o
            End If

            '=Kiem tra ket qua
            For o = 0 To tbl_NhanVien.DefaultView.Count - 1
                x += 1
                ' Attendance is checked per employee for the chosen month, and only the first
                ' result row is tested.
                tblKetQua = CType(objChamCong.KiemTra(CStr(tbl_NhanVien.DefaultView(o)("")), CDate(dtpThang.Value)), DataTable)
                If tblKetQua.Rows.Count > 0 Then
                    If tblKetQua.Rows(0)("") = 1 Then
                        If tbl_ChiTiet.Rows.Count > 0 Then
                            For ao = 0 To tbl_ChiTiet.Rows.Count - 1
                            Next ao
                        End If
                    End If
                End If
                ' Each nonzero total from TongTien1 to TongTien4 produces its own notice for the
                ' employee.
                If TongTien1 <> 0 Then
                    GhiThongBao("" & CStr(TongTien1), CStr(tbl_NhanVien.DefaultView(o)("")))
                End If
                If TongTien2 <> 0 Then
                    GhiThongBao("" & CStr(TongTien2), CStr(tbl_NhanVien.DefaultView(o)("")))
                End If
                If TongTien3 <> 0 Then
                    GhiThongBao("" & CStr(TongTien3), CStr(tbl_NhanVien.DefaultView(o)("")))
                End If
                If TongTien4 <> 0 Then
                    GhiThongBao("" & CStr(TongTien4), CStr(tbl_NhanVien.DefaultView(o)("")))
                End If
                ProgressBar1.Value = x
            Next o

            x += 1
            ' The form is re-enabled and the payroll list is reloaded, so the new rows show before
            ' the completion toast.
            Me.Enabled = True
            load_DSBangLuong()
            ShowToast("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' If the passes that ran match the maximum chosen earlier, this final value fills the
            ' bar.
            ProgressBar1.Value = x
        End If
    End Sub
End Class
