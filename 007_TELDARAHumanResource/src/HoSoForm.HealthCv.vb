' Moves one record's data between the form's controls and two record objects. The health routine
' builds a fresh sucKhoe, loads it by the id passed in and, only when a row exists, copies its
' values into the health text boxes. The background routine runs the other way: it loads HRM_SoYeu
' by the id, then overwrites its fields from the form's combo boxes, text boxes and date pickers.
' That routine only fills the object and does not save it itself.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.Report

Partial Public Class HoSoForm
    Inherits FormBase16

    Private Sub _1NV_bit2NhanSuSucKhoe(e As Integer)
        sucKhoe = New bit2NhanSuSucKhoe
        With sucKhoe
            .Load(e)
            ' When no row exists, the text boxes are left untouched, so values from a previously
            ' shown record stay on screen.
            If .Exist(e) Then
                ' Zero or negative values show as a blank box rather than "0". For example, a
                ' stored 0 gives an empty box and a stored 3 gives "3".
                If .txtSucKhoe > 0 Then
                    txtSucKhoe.Text = CStr(.txtSucKhoe)
                Else
                    txtSucKhoe.Text = ""
                End If
                If .txtKhamDinhKi > 0 Then
                    txtKhamDinhKi.Text = CStr(.txtKhamDinhKi)
                Else
                    txtKhamDinhKi.Text = ""
                End If
                ' Trim removes leading and trailing spaces from the stored note and conclusion
                ' before display.
                txtGhiChuSucKhoe.Text = Trim(.txtGhiChu)     'Ghi chú
                txtKetLuanSucKhoe.Text = Trim(.txtKetLuan)
            End If
        End With
    End Sub

    Private Sub _2NV_bit2NhanSuLyLich(e As Integer)
        With HRM_SoYeu
            ' Load runs before the assignments below so that any field they skip keeps its loaded
            ' value, such as a date whose picker is empty.
            .Load(e)
            .ID_DT = e ' a miss clears the key, and the row is written under this employee
            ' Each combo maps a non-numeric SelectedValue, including Nothing when no item is
            ' chosen, to 0. IIf evaluates both branches, so SelectedValue is read either way.
            .txtLoaiDV = IIf(IsNumeric(cboLoaiDV.SelectedValue), cboLoaiDV.SelectedValue, 0)                 'Loại đơn vị
            .txtPhongBan = IIf(IsNumeric(cmbBP.SelectedValue), cmbBP.SelectedValue, 0)           'Phòng ban
            .txtChucVu = IIf(IsNumeric(cboChucVu.SelectedValue), cboChucVu.SelectedValue, 0)
            .txtGioiTinh = IIf(IsNumeric(cboGioiTinh.SelectedValue), cboGioiTinh.SelectedValue, 0)           'Giới tính
            .txtNoiSinh = IIf(IsNumeric(cboNoiSinh.SelectedValue), cboNoiSinh.SelectedValue, 0)              'Nơi sinh
            .txtQueQuan = IIf(IsNumeric(cboQueQuan.SelectedValue), cboQueQuan.SelectedValue, 0)
            .txtCongDan = IIf(IsNumeric(cboCongDan.SelectedValue), cboCongDan.SelectedValue, 0)              'Công dân
            .txtDanToc = IIf(IsNumeric(cboDanToc.SelectedValue), cboDanToc.SelectedValue, 0)                 'Dân tộc
            .txtTonGiao = IIf(IsNumeric(cboTonGiao.SelectedValue), cboTonGiao.SelectedValue, 0)              'Tôn giáo
            ' Text boxes are trimmed before storing, so " NV01 " is saved as "NV01".
            .txtMANV = Trim(txtMANV.Text)                                                                    'Mã nhân viên
            .txtHonNhan = IIf(IsNumeric(cboHonNhan.SelectedValue), cboHonNhan.SelectedValue, 0)              'Hôn nhân
            .txtVanHoa = IIf(IsNumeric(cboVanHoa.SelectedValue), cboVanHoa.SelectedValue, 0)
            .txtChuyenMon = IIf(IsNumeric(cboChuyenMon.SelectedValue), cboChuyenMon.SelectedValue, 0)
            .txtNgoaiNgu = IIf(IsNumeric(cboNgoaiNgu.SelectedValue), cboNgoaiNgu.SelectedValue, 0)
            .txtTinHoc = IIf(IsNumeric(cboTinHoc.SelectedValue), cboTinHoc.SelectedValue, 0)
            .txtMobiPhone = IIf(txtMobiPhone.Text = "", "", txtMobiPhone.Text)                               'Điện thoại di động
            .txtEmail = IIf(txtEmail.Text = "", "", txtEmail.Text)
            .txtNgachLuong = IIf(IsNumeric(cboNgachLuong.SelectedValue), cboNgachLuong.SelectedValue, 0)
            .txtBacLuong = IIf(IsNumeric(cboBacLuong.SelectedValue), cboBacLuong.SelectedValue, 0)
            ' A date is copied only when its picker holds a value. An empty picker does not clear
            ' the field; it leaves whatever Load set.
            If Not dtpNgaySinh.ValueIsDbNull Then
                .txtNgaySinh = dtpNgaySinh.Value                                                             'Ngày sinh
            End If
            .txtHoTen = Trim(txtHoTen.Text)                                                                  'Họ tên
            If Not dtpNgayVaoDoan.ValueIsDbNull Then
                .txtNgayVaoDoan = dtpNgayVaoDoan.Value                                                       'Ngày vào Đoàn
            End If
            If Not dtpNgayVaoDang.ValueIsDbNull Then
                .txtNgayVaoDang = dtpNgayVaoDang.Value                                                       'Ngày vào Đảng
            End If
            .txtNoiVaoDoan = Trim(txtNoiVaoDoan.Text)                                                        'Nơi vào Đoàn
            .txtNoiVaoDang = Trim(txtNoiVaoDang.Text)                                                        'Nơi vào Đảng
            If Not dtpNgayCap.ValueIsDbNull Then
                .txtNgayCap = dtpNgayCap.Value                                                               'Ngày cấp
            End If
            If Not dtpNgayKhai.ValueIsDbNull Then
                .txtNgayKhai = dtpNgayKhai.Value                                                             'Ngày khai
            End If
            .txtCanCuoc = Trim(txtCanCuoc.Text)                                                              'Căn cước công dân
        End With
    End Sub
End Class
