''' <summary>
''' What HoSoForm's pieces call and no piece writes. The pieces come from several namings of the
''' staff record: the names below that stand for a control of the layout return that control; the
''' others are the boxes, lists and panels the pieces read and the layout lacks. Then the form mode
''' (read as Code, FormStatus, FormMode, MaChucNang and TinhTrang), messages, the save helpers of the
''' other-information tab, and the toolbar keys' commands joined to the form's own handlers.
''' </summary>
Partial Public Class HoSoForm

    Private Shared Function Named(Of T As Control)(ByVal control As T, ByVal name As String) As T
        control.Name = name
        Return control
    End Function

    ''' <summary>A setting box of the default-settings piece: its value read and set as EditValue.</summary>
    Friend Class SettingEdit
        Inherits C1.Win.C1Input.C1TextBox

        Public Property EditValue As Object
            Get
                Return Me.Value
            End Get
            Set(ByVal value As Object)
                Me.Value = value
            End Set
        End Property
    End Class

    Friend WithEvents SettingInput01 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput01")
    Friend WithEvents SettingInput02 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput02")
    Friend WithEvents SettingInput03 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput03")
    Friend WithEvents SettingInput04 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput04")
    Friend WithEvents SettingInput05 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput05")
    Friend WithEvents SettingInput06 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput06")
    Friend WithEvents SettingInput07 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput07")
    Friend WithEvents SettingInput08 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput08")
    Friend WithEvents SettingInput09 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput09")
    Friend WithEvents SettingInput10 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput10")
    Friend WithEvents SettingInput11 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput11")
    Friend WithEvents SettingInput12 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput12")
    Friend WithEvents SettingInput13 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput13")
    Friend WithEvents SettingInput14 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput14")
    Friend WithEvents SettingInput15 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput15")
    Friend WithEvents SettingInput16 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput16")
    Friend WithEvents SettingInput17 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput17")
    Friend WithEvents SettingInput18 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput18")
    Friend WithEvents SettingInput19 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput19")
    Friend WithEvents SettingInput20 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput20")
    Friend WithEvents SettingInput21 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput21")
    Friend WithEvents SettingInput22 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput22")
    Friend WithEvents SettingInput23 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput23")
    Friend WithEvents SettingInput24 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput24")
    Friend WithEvents SettingInput25 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput25")
    Friend WithEvents SettingInput26 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput26")
    Friend WithEvents SettingInput27 As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "SettingInput27")
    Friend WithEvents TxtMaSoThue As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "TxtMaSoThue")
    Friend WithEvents btnAttachFile As System.Windows.Forms.Button = Named(New System.Windows.Forms.Button(), "btnAttachFile")
    Friend WithEvents btnDieuChinh As System.Windows.Forms.Button = Named(New System.Windows.Forms.Button(), "btnDieuChinh")
    Friend WithEvents btnReport As System.Windows.Forms.Button = Named(New System.Windows.Forms.Button(), "btnReport")
    Friend WithEvents btnSend As System.Windows.Forms.Button = Named(New System.Windows.Forms.Button(), "btnSend")
    Friend WithEvents btnTop As System.Windows.Forms.Button = Named(New System.Windows.Forms.Button(), "btnTop")
    Friend WithEvents c1cboCC_THUONG_TRU As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "c1cboCC_THUONG_TRU")
    Friend WithEvents c1cboID_CTMY As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "c1cboID_CTMY")
    Friend WithEvents c1cboID_CV As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "c1cboID_CV")
    Friend WithEvents c1cboID_NGACH As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "c1cboID_NGACH")
    Friend WithEvents c1cboID_PHAN_LOAI As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "c1cboID_PHAN_LOAI")
    Friend WithEvents c1cboID_PHAN_LOAI_NV As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "c1cboID_PHAN_LOAI_NV")
    Friend WithEvents c1cboLIST_DVI As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "c1cboLIST_DVI")
    Friend WithEvents c1cboNHOM_NHAN_VIEN As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "c1cboNHOM_NHAN_VIEN")
    Friend WithEvents c1cmbChucVuKV_ID As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "c1cmbChucVuKV_ID")
    Friend WithEvents c1dtNGAY_HL_HD As C1.Win.C1Input.C1DateEdit = Named(New C1.Win.C1Input.C1DateEdit(), "c1dtNGAY_HL_HD")
    Friend WithEvents c1dtNGAY_HL_PC As C1.Win.C1Input.C1DateEdit = Named(New C1.Win.C1Input.C1DateEdit(), "c1dtNGAY_HL_PC")
    Friend WithEvents c1dtNGAY_HL_TGL As C1.Win.C1Input.C1DateEdit = Named(New C1.Win.C1Input.C1DateEdit(), "c1dtNGAY_HL_TGL")
    Friend WithEvents c1dtNGAY_KY_HD As C1.Win.C1Input.C1DateEdit = Named(New C1.Win.C1Input.C1DateEdit(), "c1dtNGAY_KY_HD")
    Friend WithEvents c1tpgTinhTrang As C1.Win.C1Command.C1DockingTabPage = Named(New C1.Win.C1Command.C1DockingTabPage(), "c1tpgTinhTrang")
    Friend WithEvents c1txtHSL_CU As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtHSL_CU")
    Friend WithEvents c1txtHSL_CV As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "c1txtHSL_CV")
    Friend WithEvents c1txtHSL_DH As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "c1txtHSL_DH")
    Friend WithEvents c1txtHSL_KV As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "c1txtHSL_KV")
    Friend WithEvents c1txtHSL_MOI As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtHSL_MOI")
    Friend WithEvents c1txtHSL_TN As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "c1txtHSL_TN")
    Friend WithEvents c1txtHSLcb As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "c1txtHSLcb")
    Friend WithEvents c1txtMUC_LUONG As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtMUC_LUONG")
    Friend WithEvents c1txtPC_AN_TRUA As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtPC_AN_TRUA")
    Friend WithEvents c1txtPC_CHUC_VU As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtPC_CHUC_VU")
    Friend WithEvents c1txtPC_DIEN_THOAI As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtPC_DIEN_THOAI")
    Friend WithEvents c1txtPC_DOC_HAI As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtPC_DOC_HAI")
    Friend WithEvents c1txtPC_KHAC As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtPC_KHAC")
    Friend WithEvents c1txtPC_KHU_VUC As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtPC_KHU_VUC")
    Friend WithEvents c1txtPC_LUU_DONG As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtPC_LUU_DONG")
    Friend WithEvents c1txtPC_NHA_O As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtPC_NHA_O")
    Friend WithEvents c1txtPC_THAM_NIEN As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtPC_THAM_NIEN")
    Friend WithEvents c1txtPC_TRACH_NHIEM As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtPC_TRACH_NHIEM")
    Friend WithEvents c1txtPC_XANG_XE As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtPC_XANG_XE")
    Friend WithEvents c1txtSO_QD As C1.Win.C1Input.C1TextBox = Named(New C1.Win.C1Input.C1TextBox(), "c1txtSO_QD")
    Friend WithEvents cboBacPC As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboBacPC")
    Friend WithEvents cboBaoHietGiangDay As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboBaoHietGiangDay")
    Friend WithEvents cboBoMon As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboBoMon")
    Friend WithEvents cboChiHuongNghienXang As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboChiHuongNghienXang")
    Friend WithEvents cboChucDanh_KhoaHoc As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboChucDanh_KhoaHoc")
    Friend WithEvents cboChucVu As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboChucVu")
    Friend WithEvents cboChuyenMonGiangDay As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboChuyenMonGiangDay")
    Friend WithEvents cboCongDan As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboCongDan")
    Friend WithEvents cboDanhHieuChinhTri As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboDanhHieuChinhTri")
    Friend WithEvents cboDanhHieuChuyenMon As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboDanhHieuChuyenMon")
    Friend WithEvents cboDepartmentTK As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboDepartmentTK")
    Friend WithEvents cboDonViQuanLy As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboDonViQuanLy")
    Friend WithEvents cboEducationTK As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboEducationTK")
    Friend WithEvents cboEthnicTK As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboEthnicTK")
    Friend WithEvents cboGenderTK As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboGenderTK")
    Friend WithEvents cboGioiTinh As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboGioiTinh")
    Friend WithEvents cboHangThuongBinh As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboHangThuongBinh")
    Friend WithEvents cboHinhThucPC As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboHinhThucPC")
    Friend WithEvents cboHonNhan As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboHonNhan")
    Friend WithEvents cboKiHu As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboKiHu")
    Friend WithEvents cboKiHuChiTiet As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboKiHuChiTiet")
    Friend WithEvents cboLoaiDV As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboLoaiDV")
    Friend WithEvents cboLoaiGiayToTuyThan As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboLoaiGiayToTuyThan")
    Friend WithEvents cboLoaiNoiSinh As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboLoaiNoiSinh")
    Friend WithEvents cboLoaiPhuCap As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboLoaiPhuCap")
    Friend WithEvents cboMaritalStatusTK As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboMaritalStatusTK")
    Friend WithEvents cboMucHuong As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboMucHuong")
    Friend WithEvents cboNgachPC As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboNgachPC")
    Friend WithEvents cboNhomMau As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboNhomMau")
    Friend WithEvents cboNoiThuongTru_QuocGia As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboNoiThuongTru_QuocGia")
    Friend WithEvents cboOrganizationTK As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboOrganizationTK")
    Friend WithEvents cboPositionTK As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboPositionTK")
    Friend WithEvents cboQuanDoiChucVu As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboQuanDoiChucVu")
    Friend WithEvents cboQuanHam As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboQuanHam")
    Friend WithEvents cboReligionTK As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboReligionTK")
    Friend WithEvents cboSucKhoe As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboSucKhoe")
    Friend WithEvents cboTinHocChiTiet As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboTinHocChiTiet")
    Friend WithEvents cboTinhTrangHonNhan As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboTinhTrangHonNhan")
    Friend WithEvents cboTinhTrangKhuyetTat As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboTinhTrangKhuyetTat")
    Friend WithEvents cboToCountryIdTT As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboToCountryIdTT")
    Friend WithEvents cboVi_tri_tuyen_dung As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboVi_tri_tuyen_dung")
    Friend WithEvents cboWardTK As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboWardTK")
    Friend WithEvents chkBoDoi As System.Windows.Forms.CheckBox = Named(New System.Windows.Forms.CheckBox(), "chkBoDoi")
    Friend WithEvents chkDangVien As System.Windows.Forms.CheckBox = Named(New System.Windows.Forms.CheckBox(), "chkDangVien")
    Friend WithEvents chkQuitTK As System.Windows.Forms.CheckBox = Named(New System.Windows.Forms.CheckBox(), "chkQuitTK")
    Friend WithEvents chkSetting As System.Windows.Forms.CheckBox = Named(New System.Windows.Forms.CheckBox(), "chkSetting")
    Friend WithEvents chkSettingTK As System.Windows.Forms.CheckBox = Named(New System.Windows.Forms.CheckBox(), "chkSettingTK")
    Friend WithEvents chkWorkingTK As System.Windows.Forms.CheckBox = Named(New System.Windows.Forms.CheckBox(), "chkWorkingTK")
    Friend WithEvents cmbLoai_NhanVien As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cmbLoai_NhanVien")
    Friend WithEvents ctlDaTa As System.Windows.Forms.Panel = Named(New System.Windows.Forms.Panel(), "ctlDaTa")
    Friend WithEvents ctlKetqua As System.Windows.Forms.Panel = Named(New System.Windows.Forms.Panel(), "ctlKetqua")
    Friend WithEvents ctlThietLap As System.Windows.Forms.Panel = Named(New System.Windows.Forms.Panel(), "ctlThietLap")
    Friend WithEvents dtpNgayKetThuc As C1.Win.C1Input.C1DateEdit = Named(New C1.Win.C1Input.C1DateEdit(), "dtpNgayKetThuc")
    Friend WithEvents dtpNgayKhai As C1.Win.C1Input.C1DateEdit = Named(New C1.Win.C1Input.C1DateEdit(), "dtpNgayKhai")
    Friend WithEvents dtpNgayVaoCongDoan As C1.Win.C1Input.C1DateEdit = Named(New C1.Win.C1Input.C1DateEdit(), "dtpNgayVaoCongDoan")
    Friend WithEvents fgLyLich As TELDARA.Controls.GridControl = Named(New TELDARA.Controls.GridControl(), "fgLyLich")
    Friend WithEvents fgSoYeu As TELDARA.Controls.GridControl = Named(New TELDARA.Controls.GridControl(), "fgSoYeu")
    Friend WithEvents lblTen_Soyeu As System.Windows.Forms.Label = Named(New System.Windows.Forms.Label(), "lblTen_Soyeu")
    Friend WithEvents mvDtNgayTao As C1.Win.C1Input.C1DateEdit = Named(New C1.Win.C1Input.C1DateEdit(), "mvDtNgayTao")
    Friend WithEvents numHeSoPC As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "numHeSoPC")
    Friend WithEvents numLuongCuTGL As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "numLuongCuTGL")
    Friend WithEvents numLuongMoiTGL As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "numLuongMoiTGL")
    Friend WithEvents numMucPhuCap As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "numMucPhuCap")
    Friend WithEvents numMucTangGiamTGL As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "numMucTangGiamTGL")
    Friend WithEvents numPhuCapDacBiet As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "numPhuCapDacBiet")
    Friend WithEvents numPhuCapLuuDong As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "numPhuCapLuuDong")
    Friend WithEvents numPhuCapVuotKhung As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "numPhuCapVuotKhung")
    Friend WithEvents numSoThangTGL As C1.Win.C1Input.C1NumericEdit = Named(New C1.Win.C1Input.C1NumericEdit(), "numSoThangTGL")
    Friend WithEvents plSoYeU As System.Windows.Forms.Panel = Named(New System.Windows.Forms.Panel(), "plSoYeU")
    Friend WithEvents pnlHoanThanh As System.Windows.Forms.Panel = Named(New System.Windows.Forms.Panel(), "pnlHoanThanh")
    Friend WithEvents pnlSearchTK As System.Windows.Forms.Panel = Named(New System.Windows.Forms.Panel(), "pnlSearchTK")
    Friend WithEvents pnlSettingTK As System.Windows.Forms.Panel = Named(New System.Windows.Forms.Panel(), "pnlSettingTK")
    Friend WithEvents pnlXuLy As System.Windows.Forms.Panel = Named(New System.Windows.Forms.Panel(), "pnlXuLy")
    Friend WithEvents tmrReloadTab As New System.Windows.Forms.Timer
    Friend WithEvents txtBusinessField As SettingEdit = Named(New SettingEdit(), "txtBusinessField")
    Friend WithEvents txtCN As SettingEdit = Named(New SettingEdit(), "txtCN")
    Friend WithEvents txtCitizenType As SettingEdit = Named(New SettingEdit(), "txtCitizenType")
    Friend WithEvents txtComputerLevel As SettingEdit = Named(New SettingEdit(), "txtComputerLevel")
    Friend WithEvents txtDepartment As SettingEdit = Named(New SettingEdit(), "txtDepartment")
    Friend WithEvents txtDiplomaType As SettingEdit = Named(New SettingEdit(), "txtDiplomaType")
    Friend WithEvents txtFunctionType As SettingEdit = Named(New SettingEdit(), "txtFunctionType")
    Friend WithEvents txtFuturePlan As SettingEdit = Named(New SettingEdit(), "txtFuturePlan")
    Friend WithEvents txtGhiChuSucKhoe As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtGhiChuSucKhoe")
    Friend WithEvents txtKetLuanSucKhoe As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtKetLuanSucKhoe")
    Friend WithEvents txtKhamDinhKi As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtKhamDinhKi")
    Friend WithEvents txtLanguageCertificate As SettingEdit = Named(New SettingEdit(), "txtLanguageCertificate")
    Friend WithEvents txtLanguageLevel As SettingEdit = Named(New SettingEdit(), "txtLanguageLevel")
    Friend WithEvents txtLanguageQualification As SettingEdit = Named(New SettingEdit(), "txtLanguageQualification")
    Friend WithEvents txtLevel As SettingEdit = Named(New SettingEdit(), "txtLevel")
    Friend WithEvents txtManagerGroupMember As SettingEdit = Named(New SettingEdit(), "txtManagerGroupMember")
    Friend WithEvents txtMemberType As SettingEdit = Named(New SettingEdit(), "txtMemberType")
    Friend WithEvents txtNation As SettingEdit = Named(New SettingEdit(), "txtNation")
    Friend WithEvents txtNguoiGioiThieu As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtNguoiGioiThieu")
    Friend WithEvents txtNoiCapSo As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtNoiCapSo")
    Friend WithEvents txtPath As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtPath")
    Friend WithEvents txtQualification As SettingEdit = Named(New SettingEdit(), "txtQualification")
    Friend WithEvents txtQuanHam As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtQuanHam")
    Friend WithEvents txtRelationStatus As SettingEdit = Named(New SettingEdit(), "txtRelationStatus")
    Friend WithEvents txtSS_Category As SettingEdit = Named(New SettingEdit(), "txtSS_Category")
    Friend WithEvents txtSaleLevel As SettingEdit = Named(New SettingEdit(), "txtSaleLevel")
    Friend WithEvents txtSearchTK As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtSearchTK")
    Friend WithEvents txtSoQuyetDinh As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtSoQuyetDinh")
    Friend WithEvents txtSoThe_QHGD As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtSoThe_QHGD")
    Friend WithEvents txtSoThe_SoYeu As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtSoThe_SoYeu")
    Friend WithEvents txtStaffCircle As SettingEdit = Named(New SettingEdit(), "txtStaffCircle")
    Friend WithEvents txtStatus As SettingEdit = Named(New SettingEdit(), "txtStatus")
    Friend WithEvents txtSucKhoe As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtSucKhoe")
    Friend WithEvents txtTaiKhoan As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtTaiKhoan")
    Friend WithEvents txtTeam As SettingEdit = Named(New SettingEdit(), "txtTeam")
    Friend WithEvents txtTinhTrangSucKhoe As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtTinhTrangSucKhoe")
    Friend WithEvents txtUnionized As SettingEdit = Named(New SettingEdit(), "txtUnionized")
    Friend WithEvents txtWard As SettingEdit = Named(New SettingEdit(), "txtWard")
    Friend WithEvents txtZones As SettingEdit = Named(New SettingEdit(), "txtZones")
    Friend WithEvents txt_Business_type As SettingEdit = Named(New SettingEdit(), "txt_Business_type")
    Friend WithEvents txt_Contract_type As SettingEdit = Named(New SettingEdit(), "txt_Contract_type")
    Private WithEvents m_txt_Ngay_PV_KTu As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txt_Ngay_PV_KTu")
    Private WithEvents m_cmbNoi_GioiThieu As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cmbNoi_GioiThieu")
    Private WithEvents m_cmbLyDo_Nghi As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cmbLyDo_Nghi")
    ''' <summary>The report form opened from the record, when one is open.</summary>
    Private oHoSoReportVlb1 As Form

    Private ReadOnly Property txt_Ngay_PV_KTu As System.Windows.Forms.TextBox
        Get
            Return m_txt_Ngay_PV_KTu
        End Get
    End Property

    Private ReadOnly Property cmbNoi_GioiThieu As TELDARA.Controls.BitsComboBox
        Get
            Return m_cmbNoi_GioiThieu
        End Get
    End Property

    Private ReadOnly Property cmbLyDo_Nghi As TELDARA.Controls.BitsComboBox
        Get
            Return m_cmbLyDo_Nghi
        End Get
    End Property

    Private ReadOnly Property c1FG_QTrHDLD As TELDARA.Controls.GridControl
        Get
            Return Me.c1FgridQuanhe
        End Get
    End Property

    Private ReadOnly Property c1NumPhuCap As C1.Win.C1Input.C1NumericEdit
        Get
            Return Me.numPhuCapKhac
        End Get
    End Property

    Private ReadOnly Property c1TabHSN As C1.Win.C1Command.C1DockingTab
        Get
            Return Me.tabCtrlMain
        End Get
    End Property

    Private ReadOnly Property c1cboPHONG_BAN As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cmbBP
        End Get
    End Property

    Private ReadOnly Property c1tpgThongTinChung As C1.Win.C1Command.C1DockingTabPage
        Get
            Return Me.c1tpgDanhSach
        End Get
    End Property

    Private ReadOnly Property cboChinhTri As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cmbID_CTRI
        End Get
    End Property

    Private ReadOnly Property cboChuyenMon As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cboTrinhDoChuyenMon
        End Get
    End Property

    Private ReadOnly Property cboHocHam As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cmbID_HHAM
        End Get
    End Property

    Private ReadOnly Property cboHocVi As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cmbID_HVI
        End Get
    End Property

    Private ReadOnly Property cboLoaiHD As TELDARA.Controls.BitsComboBox
        Get
            Return Me.c1cboLOAI_HD
        End Get
    End Property

    Private ReadOnly Property cboLyLuanChinhTri As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cmbID_CTRI
        End Get
    End Property

    Private ReadOnly Property cboNgachLuong As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cmbID_CBAC
        End Get
    End Property

    Private ReadOnly Property cboQuanLyNhaNuoc As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cmbID_QLNN
        End Get
    End Property

    Private ReadOnly Property cboQuocGia As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cboQuocTich
        End Get
    End Property

    Private ReadOnly Property cboThanhPhanBanThan As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cmbID_TPBT
        End Get
    End Property

    Private ReadOnly Property cboThanhPhanGiaDinh As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cmbID_TPGD
        End Get
    End Property

    Private ReadOnly Property cboTrinhDoVanHoa As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cmbID_VHoa
        End Get
    End Property

    Private ReadOnly Property cboVanHoa As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cmbID_VHoa
        End Get
    End Property

    Private ReadOnly Property dtpNgayCap As C1.Win.C1Input.C1DateEdit
        Get
            Return Me.dpCapNgay
        End Get
    End Property

    Private ReadOnly Property dtpNgaySinh As C1.Win.C1Input.C1DateEdit
        Get
            Return Me.dpNgaySinh
        End Get
    End Property

    Private ReadOnly Property rbnKhongLaDangVien As System.Windows.Forms.RadioButton
        Get
            Return Me.optK_Dang
        End Get
    End Property

    Private ReadOnly Property rbnLaDangVien As System.Windows.Forms.RadioButton
        Get
            Return Me.optC_Dang
        End Get
    End Property

    Private ReadOnly Property rbnNam As System.Windows.Forms.RadioButton
        Get
            Return Me.optNam
        End Get
    End Property

    Private ReadOnly Property rbnNu As System.Windows.Forms.RadioButton
        Get
            Return Me.optNu
        End Get
    End Property

    Private ReadOnly Property tabMain As C1.Win.C1Command.C1DockingTab
        Get
            Return Me.tabCtrlMain
        End Get
    End Property

    Private ReadOnly Property tabThongKe As C1.Win.C1Command.C1DockingTabPage
        Get
            Return Me.c1tpgDanhSach
        End Get
    End Property

    Private ReadOnly Property tpgLyLich As C1.Win.C1Command.C1DockingTabPage
        Get
            Return Me.c1tpgLylich
        End Get
    End Property

    Private ReadOnly Property tpgQHGD As C1.Win.C1Command.C1DockingTabPage
        Get
            Return Me.c1tpgQHGD
        End Get
    End Property

    Private ReadOnly Property tpgSoYeu As C1.Win.C1Command.C1DockingTabPage
        Get
            Return Me.c1tpgSoyeu
        End Get
    End Property

    Private ReadOnly Property tpgThongTinKhac As C1.Win.C1Command.C1DockingTabPage
        Get
            Return Me.c1tpgThongtin_khac
        End Get
    End Property

    Private ReadOnly Property txtCanCuoc As System.Windows.Forms.TextBox
        Get
            Return Me.txtIDnumber
        End Get
    End Property

    Private ReadOnly Property txtChuyenNganh As System.Windows.Forms.TextBox
        Get
            Return Me.txtNAM_TN
        End Get
    End Property

    Private ReadOnly Property txtDiaChiTamTru As System.Windows.Forms.TextBox
        Get
            Return Me.txtNoi_o
        End Get
    End Property

    Private ReadOnly Property txtDiaChiThuongTru As System.Windows.Forms.TextBox
        Get
            Return Me.txtDiachi_hk
        End Get
    End Property

    Private ReadOnly Property txtDienThoaiDiDong As System.Windows.Forms.TextBox
        Get
            Return Me.txtSo_mobile
        End Get
    End Property

    Private ReadOnly Property txtMANV As System.Windows.Forms.TextBox
        Get
            Return Me.txtMaNhanVien
        End Get
    End Property

    Private ReadOnly Property txtMaHoSo As System.Windows.Forms.TextBox
        Get
            Return Me.txtSoHoSo
        End Get
    End Property

    Private ReadOnly Property txtMobiPhone As System.Windows.Forms.TextBox
        Get
            Return Me.txtSo_mobile
        End Get
    End Property

    Private ReadOnly Property txtNoiCapCMTHD As System.Windows.Forms.TextBox
        Get
            Return Me.txtNoicap_CMND
        End Get
    End Property

    Private ReadOnly Property txtNoiKetNap As System.Windows.Forms.TextBox
        Get
            Return Me.txtNoi_VDang
        End Get
    End Property

    Private ReadOnly Property txtNoiVaoDang As System.Windows.Forms.TextBox
        Get
            Return Me.txtNoi_VDang
        End Get
    End Property

    Private ReadOnly Property txtNoiVaoDoan As System.Windows.Forms.TextBox
        Get
            Return Me.txtNoi_Vdoan
        End Get
    End Property

    Private ReadOnly Property txtQUAN_HE_GIA_DINH As System.Windows.Forms.TextBox
        Get
            Return Me.txtHoTen
        End Get
    End Property

    Private ReadOnly Property txtSoCMTND As System.Windows.Forms.TextBox
        Get
            Return Me.txtIDnumber
        End Get
    End Property

    Private ReadOnly Property txtSoTaiKhoan As System.Windows.Forms.TextBox
        Get
            Return Me.txtTaiKhoan
        End Get
    End Property

    Private ReadOnly Property txtTEN_NV_BHXH As System.Windows.Forms.TextBox
        Get
            Return Me.txtHoTen
        End Get
    End Property

    Private ReadOnly Property ucBacLuong As TELDARA.Controls.BitsComboBox
        Get
            Return Me.cboBacLuong
        End Get
    End Property

    Private ReadOnly Property ucDSNhanVien As TELDARA.Controls.GridControl
        Get
            Return Me.grdThongKe
        End Get
    End Property

    ''' <summary>The form mode: 21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private m_FormMode As Integer

    Private Property Code As Integer
        Get
            Return m_FormMode
        End Get
        Set(ByVal value As Integer)
            m_FormMode = value
        End Set
    End Property

    Private Property FormStatus As Integer
        Get
            Return m_FormMode
        End Get
        Set(ByVal value As Integer)
            m_FormMode = value
        End Set
    End Property

    Private ReadOnly Property FormMode As Integer
        Get
            Return m_FormMode
        End Get
    End Property

    Private ReadOnly Property MaChucNang As Integer
        Get
            Return m_FormMode
        End Get
    End Property

    Private ReadOnly Property TinhTrang As Integer
        Get
            Return m_FormMode
        End Get
    End Property

    ''' <summary>Opens the record to add (21) or edit (31), as the staff list asks.</summary>
    Friend Sub OpenMode(ByVal mode As Integer)
        m_FormMode = mode
    End Sub

    ''' <summary>Which kind of record page the combo filler loads for (set by the caller).</summary>
    Public Property FuncCode As String = ""

    ''' <summary>The tab control read as a page holder.</summary>
    Private ReadOnly Property c1tsqtct As TabHolder
        Get
            Return New TabHolder(Me.tabCtrlMain)
        End Get
    End Property

    Private NotInheritable Class TabHolder
        Private ReadOnly m_Tab As TabControl

        Public Sub New(ByVal tab As TabControl)
            m_Tab = tab
        End Sub

        Public Property SelectedTabPage As TabPage
            Get
                Return m_Tab.SelectedTab
            End Get
            Set(ByVal value As TabPage)
                m_Tab.SelectedTab = value
            End Set
        End Property
    End Class

    Private Function GetID_BP() As Integer
        Return GetDefaultID_BP()
    End Function

    Private Sub Setup_EnableControls(ByVal enabled As Boolean, ByVal ParamArray controls() As Control)
        For Each c As Control In controls
            c.Enabled = enabled
        Next
    End Sub

    Private Overloads Function Msg(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
        Return Fx.ThongBao(text, buttons, icon, align, caption, defaultButton)
    End Function

    Private Overloads Sub Msg(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        Fx.Alert(text, seconds, icon, align)
    End Sub

    Private Sub MessageBoxC1(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        Fx.Alert(text, seconds, icon, align)
    End Sub

    Private Sub MsgBox(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        Fx.Alert(text, seconds, icon, align)
    End Sub

    Private Function GetErrorMessage(ByVal ex As Exception) As String
        Return ex.Message
    End Function

    Private NotInheritable Class Messenger
        Public Shared Function Show(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
            Return Fx.ThongBao(text, buttons, icon, align, caption, defaultButton)
        End Function

        Public Shared Sub ShowMessage(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
            Fx.Alert(text, seconds, icon, align)
        End Sub
    End Class

    Private NotInheritable Class FormText
        ''' <summary>The question asked before unsaved changes are dropped.</summary>
        Public Shared ReadOnly Property XacNhan As String
            Get
                Return GetConfirmCloseMessage()
            End Get
        End Property
    End Class

    Private NotInheritable Class CommonLib
        ''' <summary>Writes the changed rows of a list to its table (key column ID); returns the rows written.</summary>
        Public Shared Function ExecuteInsertSQL(ByVal tableName As String, ByVal table As DataTable, ByVal parameters As Object) As Integer
            Return Db.SaveTable(table, tableName, "ID")
        End Function

        Public Shared Sub SetErrorProvider(ByVal control As Control, ByVal provider As ErrorProvider, ByVal text As String, ByVal align As ErrorIconAlignment)
            provider.SetIconAlignment(control, align)
            provider.SetError(control, text)
        End Sub

        ''' <summary>A photo file must be a picture (jpg, jpeg, bmp, png, gif).</summary>
        Public Shared Sub CheckFileName(ByVal parts() As String)
            Dim ext As String = parts(parts.Length - 1).ToLowerInvariant()
            If Array.IndexOf(New String() {"jpg", "jpeg", "bmp", "png", "gif"}, ext) < 0 Then
                Throw New ArgumentException(ext)
            End If
        End Sub
    End Class

    ''' <summary>The folder the program runs from.</summary>
    Private NotInheritable Class STATE
        Public Shared ReadOnly Property CurrentDirWithoutName As String
            Get
                Return Application.StartupPath
            End Get
        End Property
    End Class

    Private NotInheritable Class CoreDB
        Public Shared Function RunStore(ByVal procName As String, ByVal showError As Boolean) As DataSet
            Dim ds As New DataSet()
            Dim dt As DataTable = Db.SelectTableSP(procName, showError)
            If dt IsNot Nothing Then ds.Tables.Add(dt)
            Return ds
        End Function

        Public Shared Function SQLException(ByVal ex As Exception) As String
            Return ex.Message
        End Function
    End Class

    Private Overloads Function ExecSp(ByVal procName As String, ByVal parameter As DbParameter, ByVal showError As Boolean) As DataTable
        Return Db.SelectTableSP(procName, New DbParameter() {parameter}, showError)
    End Function

    Private Overloads Function ExecSp(ByVal procName As String, ByVal showError As Boolean) As DataTable
        Return Db.SelectTableSP(procName, showError)
    End Function

    ''' <summary>The record's edit buttons: Save/Cancel while adding or editing (21, 31), Add/Edit/Delete otherwise.</summary>
    Private ReadOnly Property ToolBarMain As ButtonState
        Get
            Return New ButtonState(Me)
        End Get
    End Property

    Private NotInheritable Class ButtonState
        Private ReadOnly m_Form As HoSoForm

        Public Sub New(ByVal form As HoSoForm)
            m_Form = form
        End Sub

        Public Sub SetButtonState(ByVal state As Integer)
            Dim editing As Boolean = (state = enmFormState.fsAdd OrElse state = enmFormState.fsEdit)
            m_Form.btnSave.Enabled = editing
            m_Form.btnCancel.Enabled = editing
            m_Form.btnAdd.Enabled = Not editing
            m_Form.BtnEdit.Enabled = Not editing
            m_Form.btnDelete.Enabled = Not editing
        End Sub
    End Class

    Private Sub SetRibbonState()
        ToolBarMain.SetButtonState(Code)
    End Sub

    Private Sub ProcessKeyDown(ByVal form As Form, ByVal e As KeyEventArgs)
        Fx.HandleNextTAB(form, e)
    End Sub

    ''' <summary>Reloads the page that is shown.</summary>
    Private Sub tabCtrlMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabCtrlMain.SelectedIndexChanged
        tmrReloadTab_Tick(sender, e)
    End Sub

    ' The toolbar keys' commands, joined to the record's own handlers.
    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click, btnSave.Click
        c1DTInd_Save(sender, e)
    End Sub

    Private Sub btnHuy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        c1DTInd_Cancel(sender, e)
    End Sub

    Private Sub btnTop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTop.Click, btnClose.Click
        c1DTInd_Close(sender, e)
    End Sub

    Private Sub btnDieuChinhClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnDieuChinh.Click, BtnEdit.Click
        CmdChuyenXuLy_Click(sender, e)
    End Sub

    Private Sub btnReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReport.Click
        rptInbaoCaoTTinCTiet_Click(sender, e)
    End Sub

    Private Sub btnAttachFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAttachFile.Click, btnSelectPIC.Click
        CaptureToolStripMenuItem_Click(sender, e)
    End Sub

    ' The CV and other-information pages: their loaders and binders under the names the pages call.
    Private Sub BindLyLich()
        LoadValueToUI()
    End Sub

    Private Sub LayDuLieuForm()
        LoadValueToDataRecord()
    End Sub

    Private Sub BindSoYeu()
        LoadSoYeu()
    End Sub

    Private Sub LoadLyLichDetail(ByVal id As Integer)
        _1NV_bit2NhanSuSucKhoe(id)
    End Sub

    ''' <summary>The photo and tax code kept for the employee.</summary>
    Private Sub LoadLyLichHistory(ByVal id As Integer)
        LoadID(id)
    End Sub

    Private Sub GetDataSoYeu(ByVal id As Integer)
        _2NV_bit2NhanSuLyLich(id)
    End Sub

    Private Sub HienThi_BHXH(ByVal bhxh As bit2NhanSuBHXH)
        LoadBHXH(bhxh)
    End Sub

    Private Sub GetDataBHXH(ByVal id As Integer)
        BindToObjectNhanSuBHXH(id)
    End Sub

    Private Sub GetDataPhuCap(ByVal id As Integer)
        BindToObjectQuaTrinhPhuCap(id)
    End Sub

    Private Sub GetDataTangGiamLuong(ByVal id As Integer)
        BindToObjectQTrTangGiamLuong(id)
    End Sub

    Private Sub GetDataHDLD(ByVal id As Integer)
        BindToObjectQTrHDLD(id)
    End Sub

    ''' <summary>After a save the record shows again in view mode.</summary>
    Private Sub CapNhatTrangThai(ByVal id As Integer)
        m_ID_DT = id
        Code = 0
        SetTabState(tabCtrlMain.SelectedTab.Name)
    End Sub

    ''' <summary>The insurance book's end date may not come before its start.</summary>
    Private Function CheckBHXH() As Boolean
        If Not dtpNgayThamGia.ValueIsDbNull AndAlso Not dtpNgayKetThuc.ValueIsDbNull AndAlso CDate(dtpNgayKetThuc.Value) < CDate(dtpNgayThamGia.Value) Then
            CommonLib.SetErrorProvider(dtpNgayKetThuc, ErrorProvider1, "ERR_BHXH", ErrorIconAlignment.MiddleLeft)
            dtpNgayKetThuc.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>The contract needs a kind and a start date, and its end may not come before its start.</summary>
    Private Function CheckHDLD() As Boolean
        If C1Date_HD_BD.ValueIsDbNull OrElse Not IsNumeric(c1cboLOAI_HD.SelectedValue) Then
            CommonLib.SetErrorProvider(c1cboLOAI_HD, ErrorProvider1, "ERR_HDLD", ErrorIconAlignment.MiddleLeft)
            c1cboLOAI_HD.Focus()
            Return False
        End If
        If Not C1Date_HD_KT.ValueIsDbNull AndAlso CDate(C1Date_HD_KT.Value) < CDate(C1Date_HD_BD.Value) Then
            CommonLib.SetErrorProvider(C1Date_HD_KT, ErrorProvider1, "ERR_HDLD", ErrorIconAlignment.MiddleLeft)
            C1Date_HD_KT.Focus()
            Return False
        End If
        Return True
    End Function

    Private Function IsEmptyHDLD() As Boolean
        Return C1Date_HD_BD.ValueIsDbNull AndAlso C1Date_HD_KT.ValueIsDbNull AndAlso c1cboLOAI_HD.SelectedIndex < 0
    End Function

    Private Function IsEmptyTangGiamLuong() As Boolean
        Return dtpNgayTangGiamLuong.ValueIsDbNull AndAlso Trim(numLuongCuTGL.Text) = "" AndAlso Trim(numLuongMoiTGL.Text) = "" AndAlso Trim(numSoThangTGL.Text) = "" AndAlso Trim(numMucTangGiamTGL.Text) = ""
    End Function

    Private Function IsEmptyPhuCap() As Boolean
        For Each c As Control In New Control() {numPhuCapChucVu, numPhuCapTrachNhiem, numPhuCapDocHai, numPhuCapKhuVuc, numPhuCapThamNien, numPhuCapVuotKhung, numPhuCapUuDai, numPhuCapLuuDong, numPhuCapDacBiet, numPhuCapThuHut, numPhuCapKhac, numHeSoPC, numMucPhuCap}
            If Trim(c.Text) <> "" Then Return False
        Next
        Return dtpNgayHieuLucPC.ValueIsDbNull
    End Function

    ' The photo of the record page under the names its save reads.
    Private ReadOnly Property txtDuongDanAnh As System.Windows.Forms.TextBox
        Get
            Return Me.txtPath
        End Get
    End Property

    Private ReadOnly Property picHinhAnh As System.Windows.Forms.PictureBox
        Get
            Return Me.PicImage2
        End Get
    End Property

    ''' <summary>The photo file picked for the record (the picker keeps it in txtPath).</summary>
    Private ReadOnly Property m_FileHinhAnh As String
        Get
            Return Me.txtPath.Text.Trim
        End Get
    End Property

    Private Sub LuuHinhAnh(ByVal id As Integer)
        SaveAnhThe(id)
    End Sub

    ''' <summary>A picked photo file that exists is saved with the record.</summary>
    Private Function KiemTraHinhAnh(ByVal fileName As String) As Boolean
        Return Not String.IsNullOrEmpty(fileName) AndAlso IO.File.Exists(fileName)
    End Function

    ' The lists of the record pages that fillCombo fills, by FuncCode.
    Friend WithEvents CboTrinhDo As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "CboTrinhDo")
    Friend WithEvents cboLoaiNoiCap As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboLoaiNoiCap")
    Friend WithEvents cboBac As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboBac")
    Friend WithEvents cboBacLuong2 As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboBacLuong2")
    Friend WithEvents cboNhom As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboNhom")
    Friend WithEvents cboHopDongHV As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboHopDongHV")
    Friend WithEvents cboHinhThucDaoTaoHV As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboHinhThucDaoTaoHV")
    Friend WithEvents cboLoaiHV As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboLoaiHV")
    Friend WithEvents CboCoSoHoc As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "CboCoSoHoc")
    Friend WithEvents cboXepLoaiHV As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboXepLoaiHV")
    Friend WithEvents cboTrinhDoHV As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboTrinhDoHV")
    Friend WithEvents cboMonHoc As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboMonHoc")
    Friend WithEvents cboLoaiCongViec As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboLoaiCongViec")
    Friend WithEvents cboTrungTam As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboTrungTam")
    Friend WithEvents cboChucDanh As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboChucDanh")
    Friend WithEvents cboNghiepDoanh As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboNghiepDoanh")
    Friend WithEvents cboTrinhDoHT As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboTrinhDoHT")
    Friend WithEvents cboCapQuanLy As TELDARA.Controls.BitsComboBox = Named(New TELDARA.Controls.BitsComboBox(), "cboCapQuanLy")
    Friend WithEvents cboLuongHS As LuongHSComboBox = Named(New LuongHSComboBox(), "cboLuongHS")

    ''' <summary>The salary-coefficient list, which fills itself from the coefficient source.</summary>
    Friend Class LuongHSComboBox
        Inherits TELDARA.Controls.BitsComboBox

        Public Sub LoadcboLuongHS()
            Me.DataSource = ExecuteAssembly("LUONGHESO")
            Me.SelectedIndex = -1
        End Sub
    End Class

    ''' <summary>The rows of a named list source (the stored procedure of that name).</summary>
    Private Shared Function ExecuteAssembly(ByVal name As String) As DataTable
        Return Db.SelectTableSP(name, False)
    End Function

    Private Overloads Sub LoadCbo(ByVal combo As ComboBox, ByVal source As DataTable, ByVal valueMember As String, ByVal displayMember As String, ByVal nullText As String)
        LoadCbo(combo, source, valueMember, displayMember, nullText, -1)
    End Sub

    ''' <summary>Binds a list to its rows; nothing is picked (or the given index).</summary>
    Private Overloads Sub LoadCbo(ByVal combo As ComboBox, ByVal source As DataTable, ByVal valueMember As String, ByVal displayMember As String, ByVal nullText As String, ByVal selectedIndex As Integer)
        combo.DataSource = source
        If Trim(valueMember) <> "" Then combo.ValueMember = valueMember
        If Trim(displayMember) <> "" Then combo.DisplayMember = displayMember
        combo.SelectedIndex = selectedIndex
    End Sub

    ''' <summary>The contract kinds of the contract page.</summary>
    Private Sub FillComboHDLD()
        c1cboLOAI_HD.DataSource = bit2QTrHDLD.LoadHDONG()
        c1cboLOAI_HD.SelectedIndex = -1
    End Sub

    ''' <summary>The groups of the health-insurance card page.</summary>
    Private Sub fillcbogroup()
        LoadCbo(cboNhom, ExecuteAssembly("Group"), "nhom", "nhom", "", -1)
    End Sub
End Class
