' Copies a person's background record (HRM_SoYeu) and a social-insurance record onto the form's
' combo boxes, text boxes and date pickers, and switches which background inputs can be edited.
' LoadSoYeu and LoadBHXH only read their source objects and only write to controls. Each "not set"
' value, such as an ID below 1 or a very early or minimum date, becomes an empty control rather
' than a bogus selection. The two checkbox handlers go through SetBoDoiEnabled and
' SetDangVienEnabled, so each checkbox state decides whether its group of fields accepts input.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls.HumanResource
Imports C1.Win.Ribbon
Imports C1.Win.C1Input
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.DBX
Imports TELDARA.Controls

Partial Public Class HoSoForm
    Inherits FormBase16

    ''' <summary>
    ''' Every lookup ID below 1 clears its combo with SelectedIndex -1 instead of setting
    ''' SelectedValue. For example, DanTocID 0 shows a blank ethnicity box rather than keeping the
    ''' selection left from a previous record.
    ''' </summary>
    Private Sub LoadSoYeu()
        With HRM_SoYeu
            If .DanTocID < 1 Then
                cboDanToc.SelectedIndex = -1
            Else
                cboDanToc.SelectedValue = .DanTocID
            End If
            If .TonGiaoID < 1 Then
                cboTonGiao.SelectedIndex = -1
            Else
                cboTonGiao.SelectedValue = .TonGiaoID
            End If
            If .QuocTichID < 1 Then
                cboQuocTich.SelectedIndex = -1
            Else
                cboQuocTich.SelectedValue = .QuocTichID
            End If
            If .ThanhPhanGiaDinhID < 1 Then
                cboThanhPhanGiaDinh.SelectedIndex = -1
            Else
                cboThanhPhanGiaDinh.SelectedValue = .ThanhPhanGiaDinhID
            End If
            If .ThanhPhanBanThanID < 1 Then
                cboThanhPhanBanThan.SelectedIndex = -1
            Else
                cboThanhPhanBanThan.SelectedValue = .ThanhPhanBanThanID
            End If
            If .TrinhDoVanHoaID < 1 Then
                cboTrinhDoVanHoa.SelectedIndex = -1
            Else
                cboTrinhDoVanHoa.SelectedValue = .TrinhDoVanHoaID
            End If
            If .TrinhDoChuyenMonID < 1 Then
                cboTrinhDoChuyenMon.SelectedIndex = -1
            Else
                cboTrinhDoChuyenMon.SelectedValue = .TrinhDoChuyenMonID
            End If
            If .HocHamID < 1 Then
                cboHocHam.SelectedIndex = -1
            Else
                cboHocHam.SelectedValue = .HocHamID
            End If
            If .HocViID < 1 Then
                cboHocVi.SelectedIndex = -1
            Else
                cboHocVi.SelectedValue = .HocViID
            End If
            txtChuyenNganh.Text = .ChuyenNganh
            If .LyLuanChinhTriID < 1 Then
                cboLyLuanChinhTri.SelectedIndex = -1
            Else
                cboLyLuanChinhTri.SelectedValue = .LyLuanChinhTriID
            End If
            If .QuanLyNhaNuocID < 1 Then
                cboQuanLyNhaNuoc.SelectedIndex = -1
            Else
                cboQuanLyNhaNuoc.SelectedValue = .QuanLyNhaNuocID
            End If
            If .NgoaiNguID < 1 Then
                cboNgoaiNgu.SelectedIndex = -1
            Else
                cboNgoaiNgu.SelectedValue = .NgoaiNguID
            End If
            If .TinHocID < 1 Then
                cboTinHoc.SelectedIndex = -1
            Else
                cboTinHoc.SelectedValue = .TinHocID
            End If
            If .TinhTrangHonNhanID < 1 Then
                cboTinhTrangHonNhan.SelectedIndex = -1
            Else
                cboTinhTrangHonNhan.SelectedValue = .TinhTrangHonNhanID
            End If
            If .SucKhoeID < 1 Then
                cboSucKhoe.SelectedIndex = -1
            Else
                cboSucKhoe.SelectedValue = .SucKhoeID
            End If
            If .NhomMauID < 1 Then
                cboNhomMau.SelectedIndex = -1
            Else
                cboNhomMau.SelectedValue = .NhomMauID
            End If
            ' A date not after 1 Jan 1753 puts the enlistment picker into its null state, and a
            ' later date such as 5 Mar 1990 is shown as is.
            If .NgayNhapNgu > #1/1/1753# Then
                dtpNgayNhapNgu.Value = .NgayNhapNgu
            Else
                dtpNgayNhapNgu.Value = DBNull.Value
            End If
            txtQuanHam.Text = .QuanHam
            ' The party, union and youth-union dates below use the same cut-off with >=, so 1 Jan
            ' 1753 itself is still shown as a date.
            If .NgayVaoDang >= #1/1/1753# Then
                dtpNgayVaoDang.Value = .NgayVaoDang
            Else
                dtpNgayVaoDang.Value = DBNull.Value
            End If
            If .NgayChinhThuc >= #1/1/1753# Then
                dtpNgayChinhThuc.Value = .NgayChinhThuc
            Else
                dtpNgayChinhThuc.ValueIsDbNull = True
            End If
            txtSoTheDang.Text = .SoTheDang
            txtNoiKetNap.Text = .NoiKetNap
            If .NgayVaoDoan >= #1/1/1753# Then
                dtpNgayVaoDoan.Value = .NgayVaoDoan
            Else
                dtpNgayVaoDoan.ValueIsDbNull = True
            End If
            If .NgayVaoCongDoan >= #1/1/1753# Then
                dtpNgayVaoCongDoan.Value = .NgayVaoCongDoan
            Else
                dtpNgayVaoCongDoan.ValueIsDbNull = True
            End If
            txtNoiVaoDoan.Text = .NoiVaoDoan
            ' In VB a Nothing string compares equal to "", so a missing introducer or party cell
            ' also ends as an empty text box and never keeps the previous record's text.
            If .NguoiGioiThieu <> "" Then
                txtNguoiGioiThieu.Text = .NguoiGioiThieu
            Else
                txtNguoiGioiThieu.Text = ""
            End If
            If .ChiBo <> "" Then
                txtChiBo.Text = .ChiBo
            Else
                txtChiBo.Text = ""
            End If
        End With
    End Sub

    ''' <summary>
    ''' Enables or disables the six party-membership inputs together, while chkDangVien itself stays
    ''' usable so the user can switch it back.
    ''' </summary>
    Private Sub SetDangVienEnabled(ByVal enabled As Boolean)
        dtpNgayVaoDang.Enabled = enabled
        dtpNgayChinhThuc.Enabled = enabled
        txtSoTheDang.Enabled = enabled
        txtNoiKetNap.Enabled = enabled
        txtChiBo.Enabled = enabled
        txtNguoiGioiThieu.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Works the same way for the two military-service inputs, the enlistment date and the rank.
    ''' </summary>
    Private Sub SetBoDoiEnabled(ByVal enabled As Boolean)
        dtpNgayNhapNgu.Enabled = enabled
        txtQuanHam.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Mirrors chkBoDoi's checked state onto the military fields. Unchecking only disables them and
    ''' does not clear values already loaded by LoadSoYeu.
    ''' </summary>
    Private Sub chkBoDoi_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkBoDoi.Checked Then
            SetBoDoiEnabled(True)
        Else
            SetBoDoiEnabled(False)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors chkDangVien onto the party-membership fields, and values already shown stay in place
    ''' while they are disabled.
    ''' </summary>
    Private Sub chkDangVien_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkDangVien.Checked Then
            SetDangVienEnabled(True)
        Else
            SetDangVienEnabled(False)
        End If
    End Sub

    ''' <summary>
    ''' Fills the social-insurance number, issue place and three dates from the given record. A date
    ''' that is Nothing or DateTime.MinValue leaves its picker null. Otherwise only the date part is
    ''' shown, so 15 Jan 2020 08:30 appears as 15 Jan 2020.
    ''' </summary>
    Private Sub LoadBHXH(ByVal bhxh As bit2NhanSuBHXH)
        With bhxh
            txtSoSoBHXH.Text = .MA_BHXH
            If IsNothing(.NGAY_BHXH) Then
                C1Date_BD_BHXH.ValueIsDbNull = True
            ElseIf .NGAY_BHXH <> DateTime.MinValue Then
                C1Date_BD_BHXH.Value = .NGAY_BHXH.Date
            Else
                C1Date_BD_BHXH.ValueIsDbNull = True
            End If
            txtNoiCapSo.Text = .NoiCapSo
            If IsNothing(.NGAY_BATDAU) Then
                dtpNgayThamGia.ValueIsDbNull = True
            ElseIf .NGAY_BATDAU <> DateTime.MinValue Then
                dtpNgayThamGia.Value = .NGAY_BATDAU.Date
            Else
                dtpNgayThamGia.ValueIsDbNull = True
            End If
            ' The end date follows the same rule, so a record that is still open, with NgayKetThuc
            ' at DateTime.MinValue, shows an empty end-date picker.
            If IsNothing(.NgayKetThuc) Then
                dtpNgayKetThuc.ValueIsDbNull = True
            ElseIf .NgayKetThuc <> DateTime.MinValue Then
                dtpNgayKetThuc.Value = .NgayKetThuc.Date
            Else
                dtpNgayKetThuc.ValueIsDbNull = True
            End If
        End With
    End Sub

End Class
