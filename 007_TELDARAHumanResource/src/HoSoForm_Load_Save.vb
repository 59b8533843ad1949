' A partial piece of the human-resources record form that copies one staff record between the
' form's controls and the bit2NhanSuHoSo field in both directions. LoadValueToDataRecord reads the
' controls into the record, and LoadValueToUI writes the record back into the controls, field by
' field in the same order. The two share conventions: an ID of 0 means no lookup selection, and a
' gender or party-member flag is 1 or 0 from a radio pair. Dates not later than 1/1/1753 show as
' an empty date picker.
Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Fills bit2NhanSuHoSo from the current control values, trimming every text box, so it must
    ''' run before the record is used for saving.
    ''' </summary>
    Private Sub LoadValueToDataRecord()
        With Me.bit2NhanSuHoSo
            .MA_HS = Trim(Me.txtMaHoSo.Text)
            .MA_DT = Trim(Me.txtMaNhanVien.Text)
            .TEN_DT = Trim(Me.txtHoTen.Text)
            .BI_DANH = Trim(Me.txtBi_danh.Text)
            ' The radio pair becomes 1 when rbnNam is checked and 0 otherwise; LoadValueToUI
            ' treats any nonzero value as rbnNam, so 1 survives a round trip.
            .GIOI_TINH = CInt(IIf(Me.rbnNam.Checked, 1, 0))
            .LaDangVien = CInt(IIf(Me.rbnLaDangVien.Checked, 1, 0))
            ' When the picker is empty, NGAY_SINH is not assigned at all, so the record keeps
            ' whatever date it held before this call.
            If Not Me.dpNgaySinh.ValueIsDbNull Then
                .NGAY_SINH = CDate(Me.dpNgaySinh.Value)
            End If
            ' Each lookup combo uses the same rule: a numeric SelectedValue such as "7" gives 7,
            ' and anything non-numeric, such as an empty string, gives 0, which LoadValueToUI
            ' later shows as no selection.
            .NoiSinhID = CInt(IIf(IsNumeric(Me.cboNoiSinh.SelectedValue), Me.cboNoiSinh.SelectedValue, 0))
            .ID_TINH_QQ = CInt(IIf(IsNumeric(Me.cboQueQuan.SelectedValue), Me.cboQueQuan.SelectedValue, 0))
            .ID_DTOC = CInt(IIf(IsNumeric(Me.cboDanToc.SelectedValue), Me.cboDanToc.SelectedValue, 0))
            .ID_TGIAO = CInt(IIf(IsNumeric(Me.cboTonGiao.SelectedValue), Me.cboTonGiao.SelectedValue, 0))
            .ID_QGIA = CInt(IIf(IsNumeric(Me.cboQuocTich.SelectedValue), Me.cboQuocTich.SelectedValue, 0))
            .ID_BP = CInt(IIf(IsNumeric(Me.cmbBP.SelectedValue), Me.cmbBP.SelectedValue, 0))
            .ChucVuID = CInt(IIf(IsNumeric(Me.cboChucVu.SelectedValue), Me.cboChucVu.SelectedValue, 0))
            .SoSoBHXH = Trim(Me.txtSoSoBHXH.Text)
            .TrinhDoHocVanID = CInt(IIf(IsNumeric(Me.cboTrinhDoHocVan.SelectedValue), Me.cboTrinhDoHocVan.SelectedValue, 0))
            .TrinhDoChuyenMonID = CInt(IIf(IsNumeric(Me.cboTrinhDoChuyenMon.SelectedValue), Me.cboTrinhDoChuyenMon.SelectedValue, 0))
            .NgoaiNguID = CInt(IIf(IsNumeric(Me.cboNgoaiNgu.SelectedValue), Me.cboNgoaiNgu.SelectedValue, 0))
            .SO_CMT = Trim(Me.txtSoCMTND.Text)
            .NOI_CAP_CMT = Trim(Me.txtNoiCapCMTHD.Text)
            ' As with the birth date, an empty picker leaves NGAY_CAP_CMT unchanged rather than
            ' clearing it.
            If Not Me.dpCapNgay.ValueIsDbNull Then
                .NGAY_CAP_CMT = CDate(Me.dpCapNgay.Value)
            End If
            .DIEN_THOAI = Trim(Me.txtDienThoaiDiDong.Text)
            .E_MAIL = Trim(Me.txtEmail.Text)
            .DIA_CHI_HK = Trim(Me.txtDiaChiThuongTru.Text)
            .DIA_CHI = Trim(Me.txtDiaChiTamTru.Text)
            .SO_TKNH = Trim(Me.txtSoTaiKhoan.Text)
            .MS_THUE = Trim(Me.txtMaSoThue.Text)
            ' Unlike the other combos, this value is converted without an IsNumeric check, so
            ' SelectedValue must already convert to an Integer here.
            .BacLuong = CInt(Me.cboBacLuong.SelectedValue)
            ' An empty start-date control leaves NGAY_VAO_CTY at its previous value.
            If Not Me.txtNgayVaoLam.ValueIsDbNull Then
                .NGAY_VAO_CTY = CDate(Me.txtNgayVaoLam.Value)
            End If
            .GHI_CHU = Trim(Me.txtGhiChu.Text)
        End With
    End Sub

    ''' <summary>
    ''' Pushes every field of bit2NhanSuHoSo into its control, mapping 0 IDs and early dates to
    ''' empty controls so a new record shows a blank form.
    ''' </summary>
    Private Sub LoadValueToUI()
        With Me.bit2NhanSuHoSo
            Me.txtMaHoSo.Text = .MA_HS
            Me.txtMaNhanVien.Text = .MA_DT
            Me.txtHoTen.Text = .TEN_DT
            Me.txtBi_danh.Text = .BI_DANH
            If .GIOI_TINH <> 0 Then
                Me.rbnNam.Checked = True
            Else
                Me.rbnNu.Checked = True
            End If
            If .LaDangVien <> 0 Then
                Me.rbnLaDangVien.Checked = True
            Else
                Me.rbnKhongLaDangVien.Checked = True
            End If
            ' An unset Date field defaults to 1/1/0001, which is not later than 1/1/1753, so it
            ' appears as an empty picker instead of a date.
            If .NGAY_SINH > #1/1/1753# Then
                Me.dpNgaySinh.Value = .NGAY_SINH
            Else
                Me.dpNgaySinh.ValueIsDbNull = True
            End If
            ' A stored 0 means no choice was made, so the combo is cleared with SelectedIndex -1
            ' rather than being asked to find value 0.
            If .NoiSinhID <> 0 Then
                Me.cboNoiSinh.SelectedValue = .NoiSinhID
            Else
                Me.cboNoiSinh.SelectedIndex = -1
                Me.cboNoiSinh.SelectedIndex = -1
            End If
            If .ID_TINH_QQ <> 0 Then
                Me.cboQueQuan.SelectedValue = .ID_TINH_QQ
            Else
                Me.cboQueQuan.SelectedIndex = -1
                Me.cboQueQuan.SelectedIndex = -1
            End If
            If .ID_DTOC <> 0 Then
                Me.cboDanToc.SelectedValue = .ID_DTOC
            Else
                Me.cboDanToc.SelectedIndex = -1
                Me.cboDanToc.SelectedIndex = -1
            End If
            If .ID_TGIAO <> 0 Then
                Me.cboTonGiao.SelectedValue = .ID_TGIAO
            Else
                Me.cboTonGiao.SelectedIndex = -1
                Me.cboTonGiao.SelectedIndex = -1
            End If
            If .ID_QGIA <> 0 Then
                Me.cboQuocTich.SelectedValue = .ID_QGIA
            Else
                Me.cboQuocTich.SelectedIndex = -1
                Me.cboQuocTich.SelectedIndex = -1
            End If
            If .ID_BP <> 0 Then
                Me.cmbBP.SelectedValue = .ID_BP
            Else
                Me.cmbBP.SelectedValue = -1
                Me.cmbBP.SelectedValue = -1
            End If
            If .ChucVuID <> 0 Then
                Me.cboChucVu.SelectedValue = .ChucVuID
            Else
                ' This branch also blanks Text, as the cboNgoaiNgu and cboBacLuong branches do,
                ' unlike the other lookup combos.
                Me.cboChucVu.SelectedIndex = -1
                Me.cboChucVu.SelectedIndex = -1
                Me.cboChucVu.Text = ""
            End If
            Me.txtSoSoBHXH.Text = .SoSoBHXH
            If .TrinhDoHocVanID <> 0 Then
                Me.cboTrinhDoHocVan.SelectedValue = .TrinhDoHocVanID
            Else
                Me.cboTrinhDoHocVan.SelectedIndex = -1
                Me.cboTrinhDoHocVan.SelectedIndex = -1
            End If
            If .TrinhDoChuyenMonID <> 0 Then
                Me.cboTrinhDoChuyenMon.SelectedValue = .TrinhDoChuyenMonID
            Else
                Me.cboTrinhDoChuyenMon.SelectedIndex = -1
                Me.cboTrinhDoChuyenMon.SelectedIndex = -1
            End If
            If .NgoaiNguID <> 0 Then
                Me.cboNgoaiNgu.SelectedValue = .NgoaiNguID
            Else
                Me.cboNgoaiNgu.SelectedIndex = -1
                Me.cboNgoaiNgu.SelectedIndex = -1
                Me.cboNgoaiNgu.Text = ""
            End If
            Me.txtSoCMTND.Text = .SO_CMT
            Me.txtNoiCapCMTHD.Text = .NOI_CAP_CMT
            If .NGAY_CAP_CMT > #1/1/1753# Then
                Me.dpCapNgay.Value = .NGAY_CAP_CMT
            Else
                Me.dpCapNgay.ValueIsDbNull = True
            End If
            Me.txtDienThoaiDiDong.Text = .DIEN_THOAI
            Me.txtEmail.Text = .E_MAIL
            Me.txtDiaChiThuongTru.Text = .DIA_CHI_HK
            Me.txtDiaChiTamTru.Text = .DIA_CHI
            Me.txtSoTaiKhoan.Text = .SO_TKNH
            Me.txtMaSoThue.Text = .MS_THUE
            ' Pairs with the unguarded conversion when saving: 0 clears the combo, while any other
            ' value is selected by SelectedValue.
            If .BacLuong <> 0 Then
                Me.cboBacLuong.SelectedValue = .BacLuong
            Else
                Me.cboBacLuong.SelectedIndex = -1
                Me.cboBacLuong.SelectedIndex = -1
                Me.cboBacLuong.Text = ""
            End If
            ' The same date rule applies to the start date: anything up to 1/1/1753 shows as
            ' empty.
            If .NGAY_VAO_CTY > #1/1/1753# Then
                Me.txtNgayVaoLam.Value = .NGAY_VAO_CTY
            Else
                Me.txtNgayVaoLam.ValueIsDbNull = True
            End If
            Me.txtGhiChu.Text = .GHI_CHU
        End With
    End Sub

End Class
