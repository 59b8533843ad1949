''' <summary>
''' The staff record's tabs. The form's InitializeComponent holds only the search-filter part of
''' its layout; the controls its Designer pieces declare for the list, CV, relatives, background and
''' other-information tabs and the edit buttons are created and placed here, each group's fields in
''' rows of caption and box.
''' </summary>
Partial Public Class HoSoForm

    Private Sub InitializeRecordTabs()
        Me.BtnEdit = New System.Windows.Forms.Button()
        Me.BtnEdit.Name = "BtnEdit"
        Me.BtnMa_cb = New System.Windows.Forms.Button()
        Me.BtnMa_cb.Name = "BtnMa_cb"
        Me.C1DateNgay_XN = New C1.Win.C1Input.C1DateEdit()
        Me.C1DateNgay_XN.Name = "C1DateNgay_XN"
        Me.C1Date_BD_BHYT = New C1.Win.C1Input.C1DateEdit()
        Me.C1Date_BD_BHYT.Name = "C1Date_BD_BHYT"
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8.Name = "GroupBox8"
        Me.GrpAnh_CHI_EM = New System.Windows.Forms.GroupBox()
        Me.GrpAnh_CHI_EM.Name = "GrpAnh_CHI_EM"
        Me.GrpBHXH = New System.Windows.Forms.GroupBox()
        Me.GrpBHXH.Name = "GrpBHXH"
        Me.GrpBo_ME_VCH = New System.Windows.Forms.GroupBox()
        Me.GrpBo_ME_VCH.Name = "GrpBo_ME_VCH"
        Me.GrpGtinh = New System.Windows.Forms.GroupBox()
        Me.GrpGtinh.Name = "GrpGtinh"
        Me.GrpLien_lac = New System.Windows.Forms.GroupBox()
        Me.GrpLien_lac.Name = "GrpLien_lac"
        Me.GrpLy_Lich = New System.Windows.Forms.GroupBox()
        Me.GrpLy_Lich.Name = "GrpLy_Lich"
        Me.GrpPhu_Cap = New System.Windows.Forms.GroupBox()
        Me.GrpPhu_Cap.Name = "GrpPhu_Cap"
        Me.GrpQHGD = New System.Windows.Forms.GroupBox()
        Me.GrpQHGD.Name = "GrpQHGD"
        Me.GrpQue_quan = New System.Windows.Forms.GroupBox()
        Me.GrpQue_quan.Name = "GrpQue_quan"
        Me.GrpSo_Yeu = New System.Windows.Forms.GroupBox()
        Me.GrpSo_Yeu.Name = "GrpSo_Yeu"
        Me.GrpTGL = New System.Windows.Forms.GroupBox()
        Me.GrpTGL.Name = "GrpTGL"
        Me.GrpThuong_tru = New System.Windows.Forms.GroupBox()
        Me.GrpThuong_tru.Name = "GrpThuong_tru"
        Me.GrpTt_bt = New System.Windows.Forms.GroupBox()
        Me.GrpTt_bt.Name = "GrpTt_bt"
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label1.Name = "Label1"
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label10.Name = "Label10"
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label100.Name = "Label100"
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label101.Name = "Label101"
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label102.Name = "Label102"
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label103.Name = "Label103"
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label104.Name = "Label104"
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label105.Name = "Label105"
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label107.Name = "Label107"
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label11.Name = "Label11"
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label12.Name = "Label12"
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label13.Name = "Label13"
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label14.Name = "Label14"
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label15.Name = "Label15"
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label16.Name = "Label16"
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label17.Name = "Label17"
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label18.Name = "Label18"
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label2.Name = "Label2"
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label20.Name = "Label20"
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label21.Name = "Label21"
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label22.Name = "Label22"
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label23.Name = "Label23"
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label24.Name = "Label24"
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label25.Name = "Label25"
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label26.Name = "Label26"
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label27.Name = "Label27"
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label28.Name = "Label28"
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label29.Name = "Label29"
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label3.Name = "Label3"
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label31.Name = "Label31"
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label34.Name = "Label34"
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label35.Name = "Label35"
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label38.Name = "Label38"
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label39.Name = "Label39"
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label4.Name = "Label4"
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label40.Name = "Label40"
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label41.Name = "Label41"
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label42.Name = "Label42"
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label43.Name = "Label43"
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label44.Name = "Label44"
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label45.Name = "Label45"
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label46.Name = "Label46"
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label47.Name = "Label47"
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label48.Name = "Label48"
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label49.Name = "Label49"
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label5.Name = "Label5"
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label50.Name = "Label50"
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label51.Name = "Label51"
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label52.Name = "Label52"
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label54.Name = "Label54"
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label55.Name = "Label55"
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label56.Name = "Label56"
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label57.Name = "Label57"
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label58.Name = "Label58"
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label59.Name = "Label59"
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label60.Name = "Label60"
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label61.Name = "Label61"
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label62.Name = "Label62"
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label63.Name = "Label63"
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label64.Name = "Label64"
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label65.Name = "Label65"
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label66.Name = "Label66"
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label67.Name = "Label67"
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label68.Name = "Label68"
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label69.Name = "Label69"
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label7.Name = "Label7"
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label70.Name = "Label70"
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label71.Name = "Label71"
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label72.Name = "Label72"
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label73.Name = "Label73"
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label74.Name = "Label74"
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label75.Name = "Label75"
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label76.Name = "Label76"
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label77.Name = "Label77"
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label78.Name = "Label78"
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label79.Name = "Label79"
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label8.Name = "Label8"
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label80.Name = "Label80"
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label81.Name = "Label81"
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label82.Name = "Label82"
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label83.Name = "Label83"
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label84.Name = "Label84"
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label85.Name = "Label85"
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label86.Name = "Label86"
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label87.Name = "Label87"
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label88.Name = "Label88"
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label89.Name = "Label89"
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label9.Name = "Label9"
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label90.Name = "Label90"
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label91.Name = "Label91"
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label92.Name = "Label92"
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label93.Name = "Label93"
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label94.Name = "Label94"
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label95.Name = "Label95"
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label96.Name = "Label96"
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label97.Name = "Label97"
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label98.Name = "Label98"
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label99.Name = "Label99"
        Me.OpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PicImage2 = New System.Windows.Forms.PictureBox()
        Me.PicImage2.Name = "PicImage2"
        Me.RptUSD = New System.Windows.Forms.RadioButton()
        Me.RptUSD.Name = "RptUSD"
        Me.RptVND = New System.Windows.Forms.RadioButton()
        Me.RptVND.Name = "RptVND"
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnAdd.Name = "btnAdd"
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnCancel.Name = "btnCancel"
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnClose.Name = "btnClose"
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnDelete.Name = "btnDelete"
        Me.btnEditSetting = New System.Windows.Forms.Button()
        Me.btnEditSetting.Name = "btnEditSetting"
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnSave.Name = "btnSave"
        Me.btnSaveSetting = New System.Windows.Forms.Button()
        Me.btnSaveSetting.Name = "btnSaveSetting"
        Me.btnSelectPIC = New System.Windows.Forms.Button()
        Me.btnSelectPIC.Name = "btnSelectPIC"
        Me.btnSettingDefault = New System.Windows.Forms.Button()
        Me.btnSettingDefault.Name = "btnSettingDefault"
        Me.c1FgridQuanhe = New TELDARA.Controls.GridControl()
        Me.c1FgridQuanhe.Name = "c1FgridQuanhe"
        Me.c1NumHeSoLuong = New C1.Win.C1Input.C1NumericEdit()
        Me.c1NumHeSoLuong.Name = "c1NumHeSoLuong"
        Me.c1cboLOAI_HD = New TELDARA.Controls.BitsComboBox()
        Me.c1cboLOAI_HD.Name = "c1cboLOAI_HD"
        Me.c1nNLL = New C1.Win.C1Input.C1NumericEdit()
        Me.c1nNLL.Name = "c1nNLL"
        Me.c1nPhan_Tram_hl = New C1.Win.C1Input.C1NumericEdit()
        Me.c1nPhan_Tram_hl.Name = "c1nPhan_Tram_hl"
        Me.c1tpgDanhSach = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpgDanhSach.Name = "c1tpgDanhSach"
        Me.c1tpgLylich = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpgLylich.Name = "c1tpgLylich"
        Me.c1tpgQHGD = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpgQHGD.Name = "c1tpgQHGD"
        Me.c1tpgSoyeu = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpgSoyeu.Name = "c1tpgSoyeu"
        Me.c1tpgThongtin_khac = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpgThongtin_khac.Name = "c1tpgThongtin_khac"
        Me.cboBacLuong = New TELDARA.Controls.BitsComboBox()
        Me.cboBacLuong.Name = "cboBacLuong"
        Me.cboDanToc = New TELDARA.Controls.BitsComboBox()
        Me.cboDanToc.Name = "cboDanToc"
        Me.cboHomeDistrictTK = New TELDARA.Controls.BitsComboBox()
        Me.cboHomeDistrictTK.Name = "cboHomeDistrictTK"
        Me.cboHomeProvinceTK = New TELDARA.Controls.BitsComboBox()
        Me.cboHomeProvinceTK.Name = "cboHomeProvinceTK"
        Me.cboHomeWardTK = New TELDARA.Controls.BitsComboBox()
        Me.cboHomeWardTK.Name = "cboHomeWardTK"
        Me.cboLiveDistrictTK = New TELDARA.Controls.BitsComboBox()
        Me.cboLiveDistrictTK.Name = "cboLiveDistrictTK"
        Me.cboLiveProvinceTK = New TELDARA.Controls.BitsComboBox()
        Me.cboLiveProvinceTK.Name = "cboLiveProvinceTK"
        Me.cboLiveWardTK = New TELDARA.Controls.BitsComboBox()
        Me.cboLiveWardTK.Name = "cboLiveWardTK"
        Me.cboNgoaiNgu = New TELDARA.Controls.BitsComboBox()
        Me.cboNgoaiNgu.Name = "cboNgoaiNgu"
        Me.cboNoiSinh = New TELDARA.Controls.BitsComboBox()
        Me.cboNoiSinh.Name = "cboNoiSinh"
        Me.cboQueQuan = New TELDARA.Controls.BitsComboBox()
        Me.cboQueQuan.Name = "cboQueQuan"
        Me.cboQuocTich = New TELDARA.Controls.BitsComboBox()
        Me.cboQuocTich.Name = "cboQuocTich"
        Me.cboTinHoc = New TELDARA.Controls.BitsComboBox()
        Me.cboTinHoc.Name = "cboTinHoc"
        Me.cboTonGiao = New TELDARA.Controls.BitsComboBox()
        Me.cboTonGiao.Name = "cboTonGiao"
        Me.cboTrinhDoChuyenMon = New TELDARA.Controls.BitsComboBox()
        Me.cboTrinhDoChuyenMon.Name = "cboTrinhDoChuyenMon"
        Me.cboTrinhDoHocVan = New TELDARA.Controls.BitsComboBox()
        Me.cboTrinhDoHocVan.Name = "cboTrinhDoHocVan"
        Me.chkMacDinh = New System.Windows.Forms.CheckBox()
        Me.chkMacDinh.Name = "chkMacDinh"
        Me.cmbCheDo = New TELDARA.Controls.BitsComboBox()
        Me.cmbCheDo.Name = "cmbCheDo"
        Me.cmbFChuyen_mon = New TELDARA.Controls.BitsComboBox()
        Me.cmbFChuyen_mon.Name = "cmbFChuyen_mon"
        Me.cmbFNgoai_ngu = New TELDARA.Controls.BitsComboBox()
        Me.cmbFNgoai_ngu.Name = "cmbFNgoai_ngu"
        Me.cmbFVan_hoa = New TELDARA.Controls.BitsComboBox()
        Me.cmbFVan_hoa.Name = "cmbFVan_hoa"
        Me.cmbID_CBAC = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_CBAC.Name = "cmbID_CBAC"
        Me.cmbID_CTRI = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_CTRI.Name = "cmbID_CTRI"
        Me.cmbID_DDUC = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_DDUC.Name = "cmbID_DDUC"
        Me.cmbID_HDT = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_HDT.Name = "cmbID_HDT"
        Me.cmbID_HHAM = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_HHAM.Name = "cmbID_HHAM"
        Me.cmbID_HVI = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_HVI.Name = "cmbID_HVI"
        Me.cmbID_KLUAT = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_KLUAT.Name = "cmbID_KLUAT"
        Me.cmbID_LHDT = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_LHDT.Name = "cmbID_LHDT"
        Me.cmbID_Phuong_qq = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_Phuong_qq.Name = "cmbID_Phuong_qq"
        Me.cmbID_QLNN = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_QLNN.Name = "cmbID_QLNN"
        Me.cmbID_TDTAO = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_TDTAO.Name = "cmbID_TDTAO"
        Me.cmbID_TPBT = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_TPBT.Name = "cmbID_TPBT"
        Me.cmbID_TPGD = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_TPGD.Name = "cmbID_TPGD"
        Me.cmbID_VHoa = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_VHoa.Name = "cmbID_VHoa"
        Me.cmbID_huyen_qq = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_huyen_qq.Name = "cmbID_huyen_qq"
        Me.cmbID_huyen_tt = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_huyen_tt.Name = "cmbID_huyen_tt"
        Me.cmbID_phuong_tt = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_phuong_tt.Name = "cmbID_phuong_tt"
        Me.cmbID_tinh_tt = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_tinh_tt.Name = "cmbID_tinh_tt"
        Me.cmbQHE = New TELDARA.Controls.BitsComboBox()
        Me.cmbQHE.Name = "cmbQHE"
        Me.dpCapNgay = New C1.Win.C1Input.C1DateEdit()
        Me.dpCapNgay.Name = "dpCapNgay"
        Me.dpNgaySinh = New C1.Win.C1Input.C1DateEdit()
        Me.dpNgaySinh.Name = "dpNgaySinh"
        Me.dtpFromDateTK = New C1.Win.C1Input.C1DateEdit()
        Me.dtpFromDateTK.Name = "dtpFromDateTK"
        Me.dtpNgayChinhThuc = New C1.Win.C1Input.C1DateEdit()
        Me.dtpNgayChinhThuc.Name = "dtpNgayChinhThuc"
        Me.dtpNgayHieuLucPC = New C1.Win.C1Input.C1DateEdit()
        Me.dtpNgayHieuLucPC.Name = "dtpNgayHieuLucPC"
        Me.dtpNgayNhapNgu = New C1.Win.C1Input.C1DateEdit()
        Me.dtpNgayNhapNgu.Name = "dtpNgayNhapNgu"
        Me.dtpNgayTangGiamLuong = New C1.Win.C1Input.C1DateEdit()
        Me.dtpNgayTangGiamLuong.Name = "dtpNgayTangGiamLuong"
        Me.dtpNgayThamGia = New C1.Win.C1Input.C1DateEdit()
        Me.dtpNgayThamGia.Name = "dtpNgayThamGia"
        Me.dtpNgayVaoDang = New C1.Win.C1Input.C1DateEdit()
        Me.dtpNgayVaoDang.Name = "dtpNgayVaoDang"
        Me.dtpNgayVaoDoan = New C1.Win.C1Input.C1DateEdit()
        Me.dtpNgayVaoDoan.Name = "dtpNgayVaoDoan"
        Me.dtpToDateTK = New C1.Win.C1Input.C1DateEdit()
        Me.dtpToDateTK.Name = "dtpToDateTK"
        Me.grdThongKe = New TELDARA.Controls.GridControl()
        Me.grdThongKe.Name = "grdThongKe"
        Me.grpF1 = New System.Windows.Forms.GroupBox()
        Me.grpF1.Name = "grpF1"
        Me.grpF2 = New System.Windows.Forms.GroupBox()
        Me.grpF2.Name = "grpF2"
        Me.grpF3 = New System.Windows.Forms.GroupBox()
        Me.grpF3.Name = "grpF3"
        Me.grpF4 = New System.Windows.Forms.GroupBox()
        Me.grpF4.Name = "grpF4"
        Me.grpFilter = New System.Windows.Forms.GroupBox()
        Me.grpFilter.Name = "grpFilter"
        Me.grpSuc_khoe = New System.Windows.Forms.GroupBox()
        Me.grpSuc_khoe.Name = "grpSuc_khoe"
        Me.lbDan_toc = New System.Windows.Forms.Label()
        Me.lbDan_toc.Name = "lbDan_toc"
        Me.lbDiachi_quequan = New System.Windows.Forms.Label()
        Me.lbDiachi_quequan.Name = "lbDiachi_quequan"
        Me.lbDiachi_thuongtru = New System.Windows.Forms.Label()
        Me.lbDiachi_thuongtru.Name = "lbDiachi_thuongtru"
        Me.lbDien_thoai = New System.Windows.Forms.Label()
        Me.lbDien_thoai.Name = "lbDien_thoai"
        Me.lbHo_ten = New System.Windows.Forms.Label()
        Me.lbHo_ten.Name = "lbHo_ten"
        Me.lbMa_so = New System.Windows.Forms.Label()
        Me.lbMa_so.Name = "lbMa_so"
        Me.lbNgay_sinh = New System.Windows.Forms.Label()
        Me.lbNgay_sinh.Name = "lbNgay_sinh"
        Me.lbNgaycap_CMND = New System.Windows.Forms.Label()
        Me.lbNgaycap_CMND.Name = "lbNgaycap_CMND"
        Me.lbNoi_sinh = New System.Windows.Forms.Label()
        Me.lbNoi_sinh.Name = "lbNoi_sinh"
        Me.lbNoicap_CMND = New System.Windows.Forms.Label()
        Me.lbNoicap_CMND.Name = "lbNoicap_CMND"
        Me.lbQuanhuyen_quequan = New System.Windows.Forms.Label()
        Me.lbQuanhuyen_quequan.Name = "lbQuanhuyen_quequan"
        Me.lbQuanhuyen_thuongtru = New System.Windows.Forms.Label()
        Me.lbQuanhuyen_thuongtru.Name = "lbQuanhuyen_thuongtru"
        Me.lbQuoc_tich = New System.Windows.Forms.Label()
        Me.lbQuoc_tich.Name = "lbQuoc_tich"
        Me.lbSo_CMND = New System.Windows.Forms.Label()
        Me.lbSo_CMND.Name = "lbSo_CMND"
        Me.lbSo_mobile = New System.Windows.Forms.Label()
        Me.lbSo_mobile.Name = "lbSo_mobile"
        Me.lbTen_thuonggoi = New System.Windows.Forms.Label()
        Me.lbTen_thuonggoi.Name = "lbTen_thuonggoi"
        Me.lbTinh_TP_quequan = New System.Windows.Forms.Label()
        Me.lbTinh_TP_quequan.Name = "lbTinh_TP_quequan"
        Me.lbTinh_TP_thuongtru = New System.Windows.Forms.Label()
        Me.lbTinh_TP_thuongtru.Name = "lbTinh_TP_thuongtru"
        Me.lbTon_giao = New System.Windows.Forms.Label()
        Me.lbTon_giao.Name = "lbTon_giao"
        Me.lblFilePath = New System.Windows.Forms.Label()
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblHo_ten_Khac = New System.Windows.Forms.Label()
        Me.lblHo_ten_Khac.Name = "lblHo_ten_Khac"
        Me.lblTD_chuyen_mon = New System.Windows.Forms.Label()
        Me.lblTD_chuyen_mon.Name = "lblTD_chuyen_mon"
        Me.lblTen_QH = New System.Windows.Forms.Label()
        Me.lblTen_QH.Name = "lblTen_QH"
        Me.lblTen_sy = New System.Windows.Forms.Label()
        Me.lblTen_sy.Name = "lblTen_sy"
        Me.lnkDefaultSetting = New System.Windows.Forms.LinkLabel()
        Me.lnkDefaultSetting.Name = "lnkDefaultSetting"
        Me.mnuDanhSach = New System.Windows.Forms.ContextMenu()
        Me.numPhuCapChucVu = New C1.Win.C1Input.C1NumericEdit()
        Me.numPhuCapChucVu.Name = "numPhuCapChucVu"
        Me.numPhuCapDocHai = New C1.Win.C1Input.C1NumericEdit()
        Me.numPhuCapDocHai.Name = "numPhuCapDocHai"
        Me.numPhuCapKhac = New C1.Win.C1Input.C1NumericEdit()
        Me.numPhuCapKhac.Name = "numPhuCapKhac"
        Me.numPhuCapKhuVuc = New C1.Win.C1Input.C1NumericEdit()
        Me.numPhuCapKhuVuc.Name = "numPhuCapKhuVuc"
        Me.numPhuCapThamNien = New C1.Win.C1Input.C1NumericEdit()
        Me.numPhuCapThamNien.Name = "numPhuCapThamNien"
        Me.numPhuCapThuHut = New C1.Win.C1Input.C1NumericEdit()
        Me.numPhuCapThuHut.Name = "numPhuCapThuHut"
        Me.numPhuCapTrachNhiem = New C1.Win.C1Input.C1NumericEdit()
        Me.numPhuCapTrachNhiem.Name = "numPhuCapTrachNhiem"
        Me.numPhuCapUuDai = New C1.Win.C1Input.C1NumericEdit()
        Me.numPhuCapUuDai.Name = "numPhuCapUuDai"
        Me.optC_Dang = New System.Windows.Forms.RadioButton()
        Me.optC_Dang.Name = "optC_Dang"
        Me.optC_Doan = New System.Windows.Forms.RadioButton()
        Me.optC_Doan.Name = "optC_Doan"
        Me.optCo_gd = New System.Windows.Forms.RadioButton()
        Me.optCo_gd.Name = "optCo_gd"
        Me.optDocthan = New System.Windows.Forms.RadioButton()
        Me.optDocthan.Name = "optDocthan"
        Me.optK_Dang = New System.Windows.Forms.RadioButton()
        Me.optK_Dang.Name = "optK_Dang"
        Me.optK_Doan = New System.Windows.Forms.RadioButton()
        Me.optK_Doan.Name = "optK_Doan"
        Me.optNam = New System.Windows.Forms.RadioButton()
        Me.optNam.Name = "optNam"
        Me.optNu = New System.Windows.Forms.RadioButton()
        Me.optNu.Name = "optNu"
        Me.tabCtrlMain = New C1.Win.C1Command.C1DockingTab()
        Me.tabCtrlMain.Name = "tabCtrlMain"
        Me.txtBi_danh = New System.Windows.Forms.TextBox()
        Me.txtBi_danh.Name = "txtBi_danh"
        Me.txtC3 = New C1.Win.C1Input.C1NumericEdit()
        Me.txtC3.Name = "txtC3"
        Me.txtCC = New C1.Win.C1Input.C1NumericEdit()
        Me.txtCC.Name = "txtCC"
        Me.txtCTP = New C1.Win.C1Input.C1NumericEdit()
        Me.txtCTP.Name = "txtCTP"
        Me.txtChiBo = New System.Windows.Forms.TextBox()
        Me.txtChiBo.Name = "txtChiBo"
        Me.txtDac_Thu = New C1.Win.C1Input.C1NumericEdit()
        Me.txtDac_Thu.Name = "txtDac_Thu"
        Me.txtDia_chi_bo = New System.Windows.Forms.TextBox()
        Me.txtDia_chi_bo.Name = "txtDia_chi_bo"
        Me.txtDia_chi_me = New System.Windows.Forms.TextBox()
        Me.txtDia_chi_me.Name = "txtDia_chi_me"
        Me.txtDia_chi_vo_chong = New System.Windows.Forms.TextBox()
        Me.txtDia_chi_vo_chong.Name = "txtDia_chi_vo_chong"
        Me.txtDiachi_hk = New System.Windows.Forms.TextBox()
        Me.txtDiachi_hk.Name = "txtDiachi_hk"
        Me.txtDiachi_qq = New System.Windows.Forms.TextBox()
        Me.txtDiachi_qq.Name = "txtDiachi_qq"
        Me.txtDien_thoai = New System.Windows.Forms.TextBox()
        Me.txtDien_thoai.Name = "txtDien_thoai"
        Me.txtDieu_Chinh = New C1.Win.C1Input.C1NumericEdit()
        Me.txtDieu_Chinh.Name = "txtDieu_Chinh"
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtEmail.Name = "txtEmail"
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu_CheDo = New System.Windows.Forms.TextBox()
        Me.txtGhiChu_CheDo.Name = "txtGhiChu_CheDo"
        Me.txtHoTen = New System.Windows.Forms.TextBox()
        Me.txtHoTen.Name = "txtHoTen"
        Me.txtHo_ten_bo = New System.Windows.Forms.TextBox()
        Me.txtHo_ten_bo.Name = "txtHo_ten_bo"
        Me.txtHo_ten_me = New System.Windows.Forms.TextBox()
        Me.txtHo_ten_me.Name = "txtHo_ten_me"
        Me.txtHo_ten_vo_chong = New System.Windows.Forms.TextBox()
        Me.txtHo_ten_vo_chong.Name = "txtHo_ten_vo_chong"
        Me.txtIDnumber = New System.Windows.Forms.TextBox()
        Me.txtIDnumber.Name = "txtIDnumber"
        Me.txtLy_do_XNgu = New System.Windows.Forms.TextBox()
        Me.txtLy_do_XNgu.Name = "txtLy_do_XNgu"
        Me.txtMaNhanVien = New System.Windows.Forms.TextBox()
        Me.txtMaNhanVien.Name = "txtMaNhanVien"
        Me.txtMa_BHYT = New System.Windows.Forms.TextBox()
        Me.txtMa_BHYT.Name = "txtMa_BHYT"
        Me.txtMuc_Luong = New C1.Win.C1Input.C1NumericEdit()
        Me.txtMuc_Luong.Name = "txtMuc_Luong"
        Me.txtNAM_TN = New System.Windows.Forms.TextBox()
        Me.txtNAM_TN.Name = "txtNAM_TN"
        Me.txtNG = New C1.Win.C1Input.C1NumericEdit()
        Me.txtNG.Name = "txtNG"
        Me.txtNam_mat_bo = New System.Windows.Forms.TextBox()
        Me.txtNam_mat_bo.Name = "txtNam_mat_bo"
        Me.txtNam_mat_me = New System.Windows.Forms.TextBox()
        Me.txtNam_mat_me.Name = "txtNam_mat_me"
        Me.txtNam_mat_vo_chong = New System.Windows.Forms.TextBox()
        Me.txtNam_mat_vo_chong.Name = "txtNam_mat_vo_chong"
        Me.txtNam_sinh_bo = New System.Windows.Forms.TextBox()
        Me.txtNam_sinh_bo.Name = "txtNam_sinh_bo"
        Me.txtNam_sinh_me = New System.Windows.Forms.TextBox()
        Me.txtNam_sinh_me.Name = "txtNam_sinh_me"
        Me.txtNam_sinh_vo_chong = New System.Windows.Forms.TextBox()
        Me.txtNam_sinh_vo_chong.Name = "txtNam_sinh_vo_chong"
        Me.txtNgayVaoLam = New C1.Win.C1Input.C1DateEdit()
        Me.txtNgayVaoLam.Name = "txtNgayVaoLam"
        Me.txtNghe_nghiep_bo = New System.Windows.Forms.TextBox()
        Me.txtNghe_nghiep_bo.Name = "txtNghe_nghiep_bo"
        Me.txtNghe_nghiep_me = New System.Windows.Forms.TextBox()
        Me.txtNghe_nghiep_me.Name = "txtNghe_nghiep_me"
        Me.txtNghe_nghiep_vo_chong = New System.Windows.Forms.TextBox()
        Me.txtNghe_nghiep_vo_chong.Name = "txtNghe_nghiep_vo_chong"
        Me.txtNoi_VDang = New System.Windows.Forms.TextBox()
        Me.txtNoi_VDang.Name = "txtNoi_VDang"
        Me.txtNoi_Vdoan = New System.Windows.Forms.TextBox()
        Me.txtNoi_Vdoan.Name = "txtNoi_Vdoan"
        Me.txtNoi_o = New System.Windows.Forms.TextBox()
        Me.txtNoi_o.Name = "txtNoi_o"
        Me.txtNoicap_CMND = New System.Windows.Forms.TextBox()
        Me.txtNoicap_CMND.Name = "txtNoicap_CMND"
        Me.txtSoHoSo = New System.Windows.Forms.TextBox()
        Me.txtSoHoSo.Name = "txtSoHoSo"
        Me.txtSoLyLich = New System.Windows.Forms.TextBox()
        Me.txtSoLyLich.Name = "txtSoLyLich"
        Me.txtSoSoBHXH = New System.Windows.Forms.TextBox()
        Me.txtSoSoBHXH.Name = "txtSoSoBHXH"
        Me.txtSoTheDang = New System.Windows.Forms.TextBox()
        Me.txtSoTheDang.Name = "txtSoTheDang"
        Me.txtSo_mobile = New System.Windows.Forms.TextBox()
        Me.txtSo_mobile.Name = "txtSo_mobile"
        Me.txtTC = New C1.Win.C1Input.C1NumericEdit()
        Me.txtTC.Name = "txtTC"
        Me.txtTG = New C1.Win.C1Input.C1NumericEdit()
        Me.txtTG.Name = "txtTG"
        Me.txtTX = New C1.Win.C1Input.C1NumericEdit()
        Me.txtTX.Name = "txtTX"
        Me.txtcannang = New System.Windows.Forms.TextBox()
        Me.txtcannang.Name = "txtcannang"
        Me.txtchieucao = New System.Windows.Forms.TextBox()
        Me.txtchieucao.Name = "txtchieucao"
        Me.txtghichuSK = New System.Windows.Forms.TextBox()
        Me.txtghichuSK.Name = "txtghichuSK"
        Me.txtnhommau = New System.Windows.Forms.TextBox()
        Me.txtnhommau.Name = "txtnhommau"
        Me.SuspendLayout()
        '
        ' List tab: filters above the staff grid
        '
        Me.grpF1.Text = "Ngày vào làm"
        Me.AddFields(Me.grpF1, "Từ ngày", Me.dtpFromDateTK, "Đến ngày", Me.dtpToDateTK)
        Me.grpF2.Text = "Quê quán"
        Me.AddFields(Me.grpF2, "Tỉnh/TP", Me.cboHomeProvinceTK, "Quận/Huyện", Me.cboHomeDistrictTK, "Phường/Xã", Me.cboHomeWardTK)
        Me.grpF3.Text = "Nơi ở"
        Me.AddFields(Me.grpF3, "Tỉnh/TP", Me.cboLiveProvinceTK, "Quận/Huyện", Me.cboLiveDistrictTK, "Phường/Xã", Me.cboLiveWardTK)
        Me.grpF4.Text = "Trình độ"
        Me.AddFields(Me.grpF4, "Văn hóa", Me.cmbFVan_hoa, "Chuyên môn", Me.cmbFChuyen_mon, "Ngoại ngữ", Me.cmbFNgoai_ngu)
        Me.grpFilter.Text = "Lọc"
        Me.grpFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpFilter.Height = 260
        Me.grpFilter.Controls.Add(Me.NewPageFlow(Me.GroupBox1, Me.grpF1, Me.grpF2, Me.grpF3, Me.grpF4, Me.DockingTab1))
        Me.DockingTab1.Size = New System.Drawing.Size(300, 80)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNhan.Location = New System.Drawing.Point(5, 5)
        Me.btnHuy.Location = New System.Drawing.Point(85, 5)
        Me.btnRefresh.Location = New System.Drawing.Point(165, 5)
        Me.btnRefresh.Width = 100
        Me.grdThongKe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdThongKe.Rows.Count = 1 ' the list holds no rows until a search fills it
        Me.c1tpgDanhSach.Text = "Danh sách"
        Me.c1tpgDanhSach.Controls.Add(Me.grdThongKe)
        Me.c1tpgDanhSach.Controls.Add(Me.grpFilter)
        '
        ' Record tabs
        '
        Me.c1tpgLylich.Text = "Lý lịch"
        Me.c1tpgLylich.Controls.Add(Me.NewPageFlow(Me.GrpLy_Lich, Me.GrpGtinh, Me.GrpTt_bt, Me.GroupBox5, Me.GrpQue_quan, Me.GrpThuong_tru, Me.GrpLien_lac, Me.grpSuc_khoe, Me.GroupBox6))
        Me.GrpLy_Lich.Text = "Thông tin chung"
        Me.AddFields(Me.GrpLy_Lich, "Số hồ sơ", Me.txtSoHoSo, "Mã nhân viên", Me.txtMaNhanVien, "Họ và tên", Me.txtHoTen, "Tên thường gọi", Me.txtBi_danh, "Ngày sinh", Me.dpNgaySinh, "Nơi sinh", Me.cboNoiSinh, "Dân tộc", Me.cboDanToc, "Tôn giáo", Me.cboTonGiao, "Quốc tịch", Me.cboQuocTich, "Bộ phận", Me.cmbBP, "Chức vụ", Me.cboChucVu, "Ngày vào làm", Me.txtNgayVaoLam, "Bậc lương", Me.cboBacLuong)
        Me.GrpGtinh.Text = "Giới tính / Đảng"
        Me.optNam.Text = "Nam"
        Me.optNu.Text = "Nữ"
        Me.optC_Dang.Text = "Đảng viên"
        Me.optK_Dang.Text = "Không là Đảng viên"
        ' The party pair sits in its own panel, so choosing a gender does not clear it.
        Dim dang As New System.Windows.Forms.FlowLayoutPanel() With {.AutoSize = True, .FlowDirection = System.Windows.Forms.FlowDirection.TopDown, .Margin = New System.Windows.Forms.Padding(0)}
        dang.Controls.AddRange(New System.Windows.Forms.Control() {Me.optC_Dang, Me.optK_Dang})
        Me.AddFields(Me.GrpGtinh, "", Me.optNam, "", Me.optNu, "", dang)
        Me.GrpTt_bt.Text = "Tình trạng hôn nhân"
        Me.optDocthan.Text = "Độc thân"
        Me.optCo_gd.Text = "Có gia đình"
        Me.AddFields(Me.GrpTt_bt, "", Me.optDocthan, "", Me.optCo_gd)
        Me.GroupBox5.Text = "Giấy tờ"
        Me.AddFields(Me.GroupBox5, "Số CMND/CCCD", Me.txtIDnumber, "Ngày cấp", Me.dpCapNgay, "Nơi cấp", Me.txtNoicap_CMND, "Mã số thuế", Me.TxtMaSoThue, "Số tài khoản", Me.txtTaiKhoan, "Số sổ BHXH", Me.txtSoSoBHXH)
        Me.GrpQue_quan.Text = "Quê quán"
        Me.AddFields(Me.GrpQue_quan, "Tỉnh/TP", Me.cboQueQuan, "Quận/Huyện", Me.cmbID_huyen_qq, "Phường/Xã", Me.cmbID_Phuong_qq, "Địa chỉ", Me.txtDiachi_qq)
        Me.GrpThuong_tru.Text = "Thường trú"
        Me.AddFields(Me.GrpThuong_tru, "Tỉnh/TP", Me.cmbID_tinh_tt, "Quận/Huyện", Me.cmbID_huyen_tt, "Phường/Xã", Me.cmbID_phuong_tt, "Địa chỉ", Me.txtDiachi_hk)
        Me.GrpLien_lac.Text = "Liên lạc"
        Me.AddFields(Me.GrpLien_lac, "Chỗ ở hiện nay", Me.txtNoi_o, "Điện thoại", Me.txtDien_thoai, "Di động", Me.txtSo_mobile, "Email", Me.txtEmail, "Ghi chú", Me.txtGhiChu)
        Me.grpSuc_khoe.Text = "Sức khỏe"
        Me.AddFields(Me.grpSuc_khoe, "Chiều cao", Me.txtchieucao, "Cân nặng", Me.txtcannang, "Nhóm máu", Me.txtnhommau, "Ghi chú", Me.txtghichuSK)
        Me.GroupBox6.Text = "Ảnh"
        Me.btnSelectPIC.Text = "Chọn ảnh"
        Me.AddFields(Me.GroupBox6, "", Me.PicImage2, "", Me.btnSelectPIC)
        Me.c1tpgQHGD.Text = "Quan hệ gia đình"
        Me.c1tpgQHGD.Controls.Add(Me.NewPageFlow(Me.GrpBo_ME_VCH, Me.GrpQHGD))
        Me.GrpBo_ME_VCH.Text = "Bố, mẹ, vợ/chồng"
        Me.AddFields(Me.GrpBo_ME_VCH, "Họ tên bố", Me.txtHo_ten_bo, "Năm sinh", Me.txtNam_sinh_bo, "Nghề nghiệp", Me.txtNghe_nghiep_bo, "Năm mất", Me.txtNam_mat_bo, "Địa chỉ", Me.txtDia_chi_bo, "Họ tên mẹ", Me.txtHo_ten_me, "Năm sinh", Me.txtNam_sinh_me, "Nghề nghiệp", Me.txtNghe_nghiep_me, "Năm mất", Me.txtNam_mat_me, "Địa chỉ", Me.txtDia_chi_me, "Họ tên vợ/chồng", Me.txtHo_ten_vo_chong, "Năm sinh", Me.txtNam_sinh_vo_chong, "Nghề nghiệp", Me.txtNghe_nghiep_vo_chong, "Năm mất", Me.txtNam_mat_vo_chong, "Địa chỉ", Me.txtDia_chi_vo_chong)
        Me.GrpQHGD.Text = "Quan hệ"
        Me.AddFields(Me.GrpQHGD, "Quan hệ", Me.cmbQHE)
        Me.c1tpgSoyeu.Text = "Sơ yếu"
        Me.c1tpgSoyeu.Controls.Add(Me.NewPageFlow(Me.GrpSo_Yeu, Me.GroupBox7, Me.GroupBox8))
        Me.GrpSo_Yeu.Text = "Sơ yếu lý lịch"
        Me.AddFields(Me.GrpSo_Yeu, "Thành phần gia đình", Me.cmbID_TPGD, "Thành phần bản thân", Me.cmbID_TPBT, "Trình độ văn hóa", Me.cmbID_VHoa, "Học vấn", Me.cboTrinhDoHocVan, "Chuyên môn", Me.cboTrinhDoChuyenMon, "Hệ đào tạo", Me.cmbID_HDT, "Trường đào tạo", Me.cmbID_TDTAO, "Năm tốt nghiệp", Me.txtNAM_TN, "Loại hình đào tạo", Me.cmbID_LHDT, "Ngoại ngữ", Me.cboNgoaiNgu, "Tin học", Me.cboTinHoc, "Cấp bậc", Me.cmbID_CBAC, "Đạo đức", Me.cmbID_DDUC, "Kỷ luật", Me.cmbID_KLUAT, "Lý luận chính trị", Me.cmbID_CTRI, "Quản lý nhà nước", Me.cmbID_QLNN, "Học hàm", Me.cmbID_HHAM, "Học vị", Me.cmbID_HVI)
        Me.GroupBox7.Text = "Đoàn, Đảng, quân ngũ"
        Me.optC_Doan.Text = "Có"
        Me.optK_Doan.Text = "Không"
        Me.AddFields(Me.GroupBox7, "Đoàn viên", Me.optC_Doan, "", Me.optK_Doan, "Ngày vào Đoàn", Me.dtpNgayVaoDoan, "Nơi vào Đoàn", Me.txtNoi_Vdoan, "Ngày vào Đảng", Me.dtpNgayVaoDang, "Ngày chính thức", Me.dtpNgayChinhThuc, "Nơi vào Đảng", Me.txtNoi_VDang, "Chi bộ", Me.txtChiBo, "Số lý lịch", Me.txtSoLyLich, "Số thẻ Đảng", Me.txtSoTheDang, "Ngày nhập ngũ", Me.dtpNgayNhapNgu, "Ngày xuất ngũ", Me.C1DateNgay_XN, "Lý do xuất ngũ", Me.txtLy_do_XNgu)
        Me.GroupBox8.Text = "Chế độ"
        Me.AddFields(Me.GroupBox8, "Chế độ", Me.cmbCheDo, "Ghi chú", Me.txtGhiChu_CheDo)
        Me.c1tpgThongtin_khac.Text = "Thông tin khác"
        Me.c1tpgThongtin_khac.Controls.Add(Me.NewPageFlow(Me.GrpBHXH, Me.GrpHDLD, Me.GrpTGL, Me.GrpPhu_Cap))
        Me.GrpBHXH.Text = "Bảo hiểm xã hội"
        Me.AddFields(Me.GrpBHXH, "Ngày cấp sổ", Me.C1Date_BD_BHXH, "Nơi cấp sổ", Me.txtNoiCapSo, "Ngày tham gia", Me.dtpNgayThamGia, "Ngày kết thúc", Me.dtpNgayKetThuc, "Số thẻ BHYT", Me.txtMa_BHYT, "Ngày cấp thẻ", Me.C1Date_BD_BHYT)
        Me.GrpHDLD.Text = "Hợp đồng lao động"
        Me.AddFields(Me.GrpHDLD, "Loại hợp đồng", Me.c1cboLOAI_HD, "Từ ngày", Me.C1Date_HD_BD, "Đến ngày", Me.C1Date_HD_KT)
        Me.GrpTGL.Text = "Tăng giảm lương"
        Me.AddFields(Me.GrpTGL, "Ngày hiệu lực", Me.dtpNgayTangGiamLuong, "Hệ số lương", Me.c1NumHeSoLuong, "Lương cũ", Me.numLuongCuTGL, "Lương mới", Me.numLuongMoiTGL, "Số tháng", Me.numSoThangTGL, "Mức tăng giảm", Me.numMucTangGiamTGL, "Mức lương", Me.txtMuc_Luong, "Năm lên lương", Me.c1nNLL, "% hưởng lương", Me.c1nPhan_Tram_hl)
        Me.GrpPhu_Cap.Text = "Phụ cấp"
        Me.AddFields(Me.GrpPhu_Cap, "Ngày hiệu lực", Me.dtpNgayHieuLucPC, "Loại phụ cấp", Me.cboLoaiPhuCap, "Hình thức", Me.cboHinhThucPC, "Ngạch", Me.cboNgachPC, "Bậc", Me.cboBacPC, "Hệ số", Me.numHeSoPC, "Mức phụ cấp", Me.numMucPhuCap, "Chức vụ", Me.numPhuCapChucVu, "Trách nhiệm", Me.numPhuCapTrachNhiem, "Độc hại", Me.numPhuCapDocHai, "Khu vực", Me.numPhuCapKhuVuc, "Thâm niên", Me.numPhuCapThamNien, "Vượt khung", Me.numPhuCapVuotKhung, "Ưu đãi", Me.numPhuCapUuDai, "Lưu động", Me.numPhuCapLuuDong, "Đặc biệt", Me.numPhuCapDacBiet, "Thu hút", Me.numPhuCapThuHut, "Khác", Me.numPhuCapKhac, "Chuyên cần", Me.txtCC, "Trách nhiệm công việc", Me.txtTC, "Công tác phí", Me.txtCTP, "Thường xuyên", Me.txtTX, "Tăng giờ", Me.txtTG, "Ngoài giờ", Me.txtNG, "Ca 3", Me.txtC3, "Đặc thù", Me.txtDac_Thu, "Điều chỉnh", Me.txtDieu_Chinh)
        Me.PicImage2.Size = New System.Drawing.Size(120, 150)
        Me.PicImage2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicImage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1FgridQuanhe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1FgridQuanhe.Height = 220
        Me.c1tpgQHGD.Controls.Add(Me.c1FgridQuanhe)
        Me.c1FgridQuanhe.BringToFront()
        Me.tabCtrlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCtrlMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.c1tpgDanhSach, Me.c1tpgLylich, Me.c1tpgQHGD, Me.c1tpgSoyeu, Me.c1tpgThongtin_khac})
        '
        ' Edit buttons and the default-setting box
        '
        Me.btnAdd.Text = "Thêm"
        Me.BtnEdit.Text = "Sửa (F8)"
        Me.btnDelete.Text = "Xóa"
        Me.btnSave.Text = "Lưu (F12)"
        Me.btnCancel.Text = "Hủy"
        Me.btnClose.Text = "Đóng (F10)"
        Me.chkMacDinh.Text = "Mặc định"
        Me.chkMacDinh.AutoSize = True
        Dim buttons As New System.Windows.Forms.FlowLayoutPanel()
        buttons.Dock = System.Windows.Forms.DockStyle.Bottom
        buttons.Height = 34
        buttons.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnAdd, Me.BtnEdit, Me.btnDelete, Me.btnSave, Me.btnCancel, Me.btnClose, Me.chkMacDinh, Me.grpDefaultSetting})
        Me.grpDefaultSetting.Size = New System.Drawing.Size(300, 28)
        Me.ClientSize = New System.Drawing.Size(1100, 720)
        Me.Controls.Add(Me.tabCtrlMain)
        Me.Controls.Add(buttons)
        Me.KeyPreview = True
        Me.Text = "Hồ sơ nhân sự"
        AddHandler Me.btnAdd.Click, AddressOf Me.CmdTiepNhan_Click
        AddHandler Me.btnDelete.Click, AddressOf Me.cmdXoa_Click
        AddHandler Me.grdThongKe.AfterRowColChange, AddressOf Me.TDBG_RowColChange
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>A scrolling page that lays its groups out left to right, wrapping.</summary>
    Private Function NewPageFlow(ByVal ParamArray groups() As System.Windows.Forms.Control) As System.Windows.Forms.FlowLayoutPanel
        Dim flow As New System.Windows.Forms.FlowLayoutPanel()
        flow.Dock = System.Windows.Forms.DockStyle.Fill
        flow.AutoScroll = True
        flow.Controls.AddRange(groups)
        Return flow
    End Function

    ''' <summary>
    ''' Puts a group's boxes in rows of caption and box (a box with no caption fills its row), each in
    ''' its own cell: Mono's error icon joins the table beside its box and would take the next cell.
    ''' </summary>
    Private Sub AddFields(ByVal group As System.Windows.Forms.Control, ByVal ParamArray captionsAndBoxes() As Object)
        Dim table As New System.Windows.Forms.TableLayoutPanel()
        table.ColumnCount = 2
        table.AutoSize = True
        table.Location = New System.Drawing.Point(6, 18)
        For i As Integer = 0 To captionsAndBoxes.Length - 1 Step 2
            Dim box As System.Windows.Forms.Control = CType(captionsAndBoxes(i + 1), System.Windows.Forms.Control)
            Dim caption As String = CStr(captionsAndBoxes(i))
            If TypeOf box Is System.Windows.Forms.TextBox OrElse TypeOf box Is System.Windows.Forms.ComboBox Then box.Width = 200
            If caption = "" Then
                table.Controls.Add(box, 0, i \ 2)
                table.SetColumnSpan(box, 2)
            Else
                table.Controls.Add(New System.Windows.Forms.Label() With {.Text = caption, .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, i \ 2)
                table.Controls.Add(box, 1, i \ 2)
            End If
        Next
        group.Controls.Add(table)
        group.Padding = New System.Windows.Forms.Padding(3, 3, 6, 6)
        Dim frame As System.Windows.Forms.GroupBox = TryCast(group, System.Windows.Forms.GroupBox)
        If frame IsNot Nothing Then
            frame.AutoSize = True
            frame.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        End If
    End Sub
End Class
