''' <summary>
''' The staff list's layout. No piece holds an InitializeComponent for the controls its Designer
''' pieces declare, so it is written here from them: the toolbar (add, edit, delete, save, cancel,
''' refresh, search, options, import, photo, print, the record-print menu, close, count), the
''' department tree on the left, the tabs of the list (staff list with its search box and the
''' department edit box, CV, other information, insurance, contract, work history links), the photo
''' panel on the right, and the hidden column-settings panel.
''' </summary>
Partial Public Class DanhSachForm

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.imgTree = New System.Windows.Forms.ImageList(Me.components)
        Me.btnQuaTrinhCongTac = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhCongTac.Name = "btnQuaTrinhCongTac"
        Me.btnQuaTrinhThuyenChuyen = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhThuyenChuyen.Name = "btnQuaTrinhThuyenChuyen"
        Me.btnQuaTrinhThangCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhThangCap.Name = "btnQuaTrinhThangCap"
        Me.btnQuaTrinhTangLuong = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhTangLuong.Name = "btnQuaTrinhTangLuong"
        Me.btnQuaTrinhNghiPhep = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhNghiPhep.Name = "btnQuaTrinhNghiPhep"
        Me.btnQuaTrinhBHXH = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhBHXH.Name = "btnQuaTrinhBHXH"
        Me.btnQuaTrinhKhenThuong = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhKhenThuong.Name = "btnQuaTrinhKhenThuong"
        Me.btnQuaTrinhKyLuat = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhKyLuat.Name = "btnQuaTrinhKyLuat"
        Me.btnQuaTrinhDaoTao = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhDaoTao.Name = "btnQuaTrinhDaoTao"
        Me.btnQuaTrinhPhuCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhPhuCap.Name = "btnQuaTrinhPhuCap"
        Me.btnQuaTrinhKhamSucKhoe = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhKhamSucKhoe.Name = "btnQuaTrinhKhamSucKhoe"
        Me.btnQuanHeMoRong = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuanHeMoRong.Name = "btnQuanHeMoRong"
        Me.tabMain = New C1.Win.C1Command.C1DockingTab()
        Me.tabMain.Name = "tabMain"
        Me.c1tpNhanSuHoSo = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpNhanSuHoSo.Name = "c1tpNhanSuHoSo"
        Me.c1tpNhanSuLyLich = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpNhanSuLyLich.Name = "c1tpNhanSuLyLich"
        Me.dgList = New TELDARA.Controls.GridControl()
        Me.dgList.Name = "dgList"
        Me.grpEdit = New System.Windows.Forms.GroupBox()
        Me.grpEdit.Name = "grpEdit"
        Me.cboBoPhan = New TELDARA.Controls.BitsComboBox()
        Me.cboBoPhan.Name = "cboBoPhan"
        Me.btnAdd2List = New System.Windows.Forms.Button()
        Me.btnAdd2List.Name = "btnAdd2List"
        Me.btnRemove1List = New System.Windows.Forms.Button()
        Me.btnRemove1List.Name = "btnRemove1List"
        Me.btnMove2BP = New System.Windows.Forms.Button()
        Me.btnMove2BP.Name = "btnMove2BP"
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label3.Name = "Label3"
        Me.pnlCot = New System.Windows.Forms.Panel()
        Me.pnlCot.Name = "pnlCot"
        Me.btnSaveOption = New System.Windows.Forms.Button()
        Me.btnSaveOption.Name = "btnSaveOption"
        Me.btnClosePanel = New System.Windows.Forms.Button()
        Me.btnClosePanel.Name = "btnClosePanel"
        Me.grdCot = New TELDARA.Controls.GridControl()
        Me.grdCot.Name = "grdCot"
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label1.Name = "Label1"
        Me.c1gNhanSuHoSo = New TELDARA.Controls.GridControl()
        Me.c1gNhanSuHoSo.Name = "c1gNhanSuHoSo"
        Me.btnHoSo = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHoSo.Name = "btnHoSo"
        Me.btnThem = New System.Windows.Forms.ToolStripButton()
        Me.btnThem.Name = "btnThem"
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete.Name = "btnDelete"
        Me.c1gNhanSuLyLich = New TELDARA.Controls.GridControl()
        Me.c1gNhanSuLyLich.Name = "c1gNhanSuLyLich"
        Me.c1tpNhanSuThongTinKhac = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpNhanSuThongTinKhac.Name = "c1tpNhanSuThongTinKhac"
        Me.c1gNhanSuThongTinKhac = New TELDARA.Controls.GridControl()
        Me.c1gNhanSuThongTinKhac.Name = "c1gNhanSuThongTinKhac"
        Me.picAnhThe = New System.Windows.Forms.PictureBox()
        Me.picAnhThe.Name = "picAnhThe"
        Me.panelImage = New System.Windows.Forms.Panel()
        Me.panelImage.Name = "panelImage"
        Me.btnSelectImage = New System.Windows.Forms.Button()
        Me.btnSelectImage.Name = "btnSelectImage"
        Me.btnSaveImage = New System.Windows.Forms.Button()
        Me.btnSaveImage.Name = "btnSaveImage"
        Me.chkQuickEdit = New System.Windows.Forms.CheckBox()
        Me.chkQuickEdit.Name = "chkQuickEdit"
        Me.lblMA_DT = New System.Windows.Forms.Label()
        Me.lblMA_DT.Name = "lblMA_DT"
        Me.btnDeleteImage = New System.Windows.Forms.Button()
        Me.btnDeleteImage.Name = "btnDeleteImage"
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label2.Name = "Label2"
        Me.picAnhTheLon = New System.Windows.Forms.PictureBox()
        Me.picAnhTheLon.Name = "picAnhTheLon"
        Me.btnPrintHoSo2QuaTrinh = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPrintHoSo2QuaTrinh.Name = "btnPrintHoSo2QuaTrinh"
        Me.btnViewImage = New System.Windows.Forms.ToolStripButton()
        Me.btnViewImage.Name = "btnViewImage"
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.btnImport.Name = "btnImport"
        Me.SearchPanel1 = New SearchPanel()
        Me.SearchPanel1.Name = "SearchPanel1"
        Me.c1tpBaoHiemXaHoi = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpBaoHiemXaHoi.Name = "c1tpBaoHiemXaHoi"
        Me.C1SplitContainer1 = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.C1SplitContainer1.Name = "C1SplitContainer1"
        Me.splPanelBoPhan = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.splPanelBoPhan.Name = "splPanelBoPhan"
        Me.splPanelThongTinChiTiet = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.splPanelThongTinChiTiet.Name = "splPanelThongTinChiTiet"
        Me.splPanelDanhSach = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.splPanelDanhSach.Name = "splPanelDanhSach"
        Me.Checkdongbh = New System.Windows.Forms.CheckBox()
        Me.Checkdongbh.Name = "Checkdongbh"
        Me.cmbID_TRAM = New TELDARA.Controls.BitsComboBox()
        Me.cmbID_TRAM.Name = "cmbID_TRAM"
        Me.lblMA_BHYT = New System.Windows.Forms.Label()
        Me.lblMA_BHYT.Name = "lblMA_BHYT"
        Me.lblNGAY_BATDAU = New System.Windows.Forms.Label()
        Me.lblNGAY_BATDAU.Name = "lblNGAY_BATDAU"
        Me.lblGHI_CHU = New System.Windows.Forms.Label()
        Me.lblGHI_CHU.Name = "lblGHI_CHU"
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label4.Name = "Label4"
        Me.lblNGAY_BHYT = New System.Windows.Forms.Label()
        Me.lblNGAY_BHYT.Name = "lblNGAY_BHYT"
        Me.lblNGAY_BHXH = New System.Windows.Forms.Label()
        Me.lblNGAY_BHXH.Name = "lblNGAY_BHXH"
        Me.lblMA_BHXH = New System.Windows.Forms.Label()
        Me.lblMA_BHXH.Name = "lblMA_BHXH"
        Me.C1DtNGAY_BATDAU = New C1.Win.C1Input.C1DateEdit()
        Me.C1DtNGAY_BATDAU.Name = "C1DtNGAY_BATDAU"
        Me.C1DtNGAY_BHYT = New C1.Win.C1Input.C1DateEdit()
        Me.C1DtNGAY_BHYT.Name = "C1DtNGAY_BHYT"
        Me.C1DtNGAY_BHXH = New C1.Win.C1Input.C1DateEdit()
        Me.C1DtNGAY_BHXH.Name = "C1DtNGAY_BHXH"
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtMA_BHYT = New System.Windows.Forms.TextBox()
        Me.txtMA_BHYT.Name = "txtMA_BHYT"
        Me.txtMA_BHXH = New System.Windows.Forms.TextBox()
        Me.txtMA_BHXH.Name = "txtMA_BHXH"
        Me.c1tpHopDongLaoDong = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpHopDongLaoDong.Name = "c1tpHopDongLaoDong"
        Me.c1tpQuaTrinhCongTac = New C1.Win.C1Command.C1DockingTabPage()
        Me.c1tpQuaTrinhCongTac.Name = "c1tpQuaTrinhCongTac"
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label12.Name = "Label12"
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1.Name = "CheckBox1"
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label11.Name = "Label11"
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label10.Name = "Label10"
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label9.Name = "Label9"
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label8.Name = "Label8"
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label7.Name = "Label7"
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label6.Name = "Label6"
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label5.Name = "Label5"
        Me.C1DateEdit1 = New C1.Win.C1Input.C1DateEdit()
        Me.C1DateEdit1.Name = "C1DateEdit1"
        Me.btnSaveList = New System.Windows.Forms.Button()
        Me.btnSaveList.Name = "btnSaveList"
        Me.tvDanhSach = New C1.Win.TreeView.C1TreeView()
        Me.tvDanhSach.Name = "tvDanhSach"
        Me.lnkSuc_khoe = New System.Windows.Forms.LinkLabel()
        Me.lnkSuc_khoe.Name = "lnkSuc_khoe"
        Me.lnkKy_luat = New System.Windows.Forms.LinkLabel()
        Me.lnkKy_luat.Name = "lnkKy_luat"
        Me.lnkKhen_thuong = New System.Windows.Forms.LinkLabel()
        Me.lnkKhen_thuong.Name = "lnkKhen_thuong"
        Me.TableLayoutPanelHistory = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanelHistory.Name = "TableLayoutPanelHistory"
        Me.lnkHDLD = New System.Windows.Forms.LinkLabel()
        Me.lnkHDLD.Name = "lnkHDLD"
        Me.lnkDao_tao = New System.Windows.Forms.LinkLabel()
        Me.lnkDao_tao.Name = "lnkDao_tao"
        Me.lnkTang_giam_luong = New System.Windows.Forms.LinkLabel()
        Me.lnkTang_giam_luong.Name = "lnkTang_giam_luong"
        Me.lnkNghi_phep = New System.Windows.Forms.LinkLabel()
        Me.lnkNghi_phep.Name = "lnkNghi_phep"
        Me.LnkCong_tac = New System.Windows.Forms.LinkLabel()
        Me.LnkCong_tac.Name = "LnkCong_tac"
        Me.lnkNhanSuHoSo_Print = New System.Windows.Forms.LinkLabel()
        Me.lnkNhanSuHoSo_Print.Name = "lnkNhanSuHoSo_Print"
        Me.lnkQTrHDLD_Print = New System.Windows.Forms.LinkLabel()
        Me.lnkQTrHDLD_Print.Name = "lnkQTrHDLD_Print"
        Me.C1FlexGridSearchPanel1 = New C1.Win.C1FlexGrid.C1FlexGridSearchPanel()
        Me.C1FlexGridSearchPanel1.Name = "C1FlexGridSearchPanel1"
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnClose.Name = "btnClose"
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel.Name = "btnCancel"
        Me.btnLuu = New System.Windows.Forms.ToolStripButton()
        Me.btnLuu.Name = "btnLuu"
        Me.btnSua = New System.Windows.Forms.ToolStripButton()
        Me.btnSua.Name = "btnSua"
        Me.btnPrintHRMInfo = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnPrintHRMInfo.Name = "btnPrintHRMInfo"
        Me.btnPrintQuanHeMoRong = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPrintQuanHeMoRong.Name = "btnPrintQuanHeMoRong"
        Me.btnPrintQuaTrinhPhuCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPrintQuaTrinhPhuCap.Name = "btnPrintQuaTrinhPhuCap"
        Me.btnPrintQuaTrinhBHXH = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPrintQuaTrinhBHXH.Name = "btnPrintQuaTrinhBHXH"
        Me.btnPrintQuaTrinhThangCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPrintQuaTrinhThangCap.Name = "btnPrintQuaTrinhThangCap"
        Me.btnPrintQuaTrinhThuyenChuyen = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPrintQuaTrinhThuyenChuyen.Name = "btnPrintQuaTrinhThuyenChuyen"
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh.Name = "btnRefresh"
        Me.lblCount = New System.Windows.Forms.ToolStripLabel()
        Me.lblCount.Name = "lblCount"
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnOption.Name = "btnOption"
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.btnSearch.Name = "btnSearch"
        Me.mnuCacQuaTrinh = New System.Windows.Forms.ContextMenuStrip()
        Me.mnuCacQuaTrinh.Name = "mnuCacQuaTrinh"
        Me.btnQuaTrinhHopDong = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuaTrinhHopDong.Name = "btnQuaTrinhHopDong"
        Me.teldaraC1DateEdit = New C1.Win.C1Input.C1DateEdit()
        Me.teldaraC1DateEdit.Name = "teldaraC1DateEdit"
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint.Name = "btnPrint"
        Me.SuspendLayout()
        '
        ' Toolbar
        '
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnDelete.Text = "Xóa"
        Me.btnLuu.Text = "Lưu (F12)"
        Me.btnCancel.Text = "Hủy"
        Me.btnRefresh.Text = "Nạp lại"
        Me.btnSearch.Text = "Tìm"
        Me.btnOption.Text = "Tùy chọn"
        Me.btnImport.Text = "Nhập Excel"
        Me.btnViewImage.Text = "Ảnh"
        Me.btnViewImage.CheckOnClick = True
        Me.btnViewImage.Checked = True
        Me.btnPrint.Text = "In (F8)"
        Me.btnPrintHRMInfo.Text = "In hồ sơ"
        Me.btnPrintQuanHeMoRong.Text = "Quan hệ gia đình"
        Me.btnPrintQuaTrinhPhuCap.Text = "Quá trình phụ cấp"
        Me.btnPrintQuaTrinhBHXH.Text = "Quá trình BHXH"
        Me.btnPrintQuaTrinhThangCap.Text = "Quá trình thăng cấp"
        Me.btnPrintQuaTrinhThuyenChuyen.Text = "Quá trình thuyên chuyển"
        Me.btnPrintHoSo2QuaTrinh.Text = "Hồ sơ và quá trình"
        Me.btnPrintHRMInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrintQuanHeMoRong, Me.btnPrintQuaTrinhPhuCap, Me.btnPrintQuaTrinhBHXH, Me.btnPrintQuaTrinhThangCap, Me.btnPrintQuaTrinhThuyenChuyen, Me.btnPrintHoSo2QuaTrinh})
        Me.btnClose.Text = "Đóng (F10)"
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblCount.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblCount.Text = "0"
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnThem, Me.btnSua, Me.btnDelete, Me.btnLuu, Me.btnCancel, Me.btnRefresh, Me.btnSearch, Me.btnOption, Me.btnImport, Me.btnViewImage, Me.btnPrint, Me.btnPrintHRMInfo, Me.btnClose, Me.lblCount})
        '
        ' History menu of the list
        '
        Me.btnHoSo.Text = "Hồ sơ"
        Me.btnQuaTrinhHopDong.Text = "Quá trình hợp đồng"
        Me.btnQuaTrinhCongTac.Text = "Quá trình công tác"
        Me.btnQuaTrinhThuyenChuyen.Text = "Quá trình thuyên chuyển"
        Me.btnQuaTrinhThangCap.Text = "Quá trình thăng cấp"
        Me.btnQuaTrinhTangLuong.Text = "Quá trình tăng lương"
        Me.btnQuaTrinhNghiPhep.Text = "Quá trình nghỉ phép"
        Me.btnQuaTrinhBHXH.Text = "Quá trình BHXH"
        Me.btnQuaTrinhKhenThuong.Text = "Quá trình khen thưởng"
        Me.btnQuaTrinhKyLuat.Text = "Quá trình kỷ luật"
        Me.btnQuaTrinhDaoTao.Text = "Quá trình đào tạo"
        Me.btnQuaTrinhPhuCap.Text = "Quá trình phụ cấp"
        Me.btnQuaTrinhKhamSucKhoe.Text = "Quá trình khám sức khỏe"
        Me.btnQuanHeMoRong.Text = "Quan hệ gia đình"
        Me.mnuCacQuaTrinh.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHoSo, Me.btnQuaTrinhHopDong, Me.btnQuaTrinhCongTac, Me.btnQuaTrinhThuyenChuyen, Me.btnQuaTrinhThangCap, Me.btnQuaTrinhTangLuong, Me.btnQuaTrinhNghiPhep, Me.btnQuaTrinhBHXH, Me.btnQuaTrinhKhenThuong, Me.btnQuaTrinhKyLuat, Me.btnQuaTrinhDaoTao, Me.btnQuaTrinhPhuCap, Me.btnQuaTrinhKhamSucKhoe, Me.btnQuanHeMoRong})
        '
        ' Department tree (left)
        '
        Me.tvDanhSach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splPanelBoPhan.Dock = System.Windows.Forms.DockStyle.Left
        Me.splPanelBoPhan.Width = 305
        Me.splPanelBoPhan.Controls.Add(Me.tvDanhSach)
        '
        ' Staff list tab: search box, list, department edit box
        '
        Me.SearchPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SearchPanel1.Height = 28
        Me.dgList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgList.ContextMenuStrip = Me.mnuCacQuaTrinh
        AddHandler Me.mnuCacQuaTrinh.ItemClicked, Sub(s, ev) ShowQuaTrinh(ev.ClickedItem.Name, If(dgList.Row < dgList.Rows.Fixed, 0, CInt(dgList(dgList.Row, MyNames.ID))))
        Me.Label3.Text = "Bộ phận"
        Me.Label3.Location = New System.Drawing.Point(8, 22)
        Me.Label3.AutoSize = True
        Me.cboBoPhan.Location = New System.Drawing.Point(70, 18)
        Me.cboBoPhan.Size = New System.Drawing.Size(260, 22)
        Me.btnAdd2List.Text = "Thêm vào"
        Me.btnAdd2List.Location = New System.Drawing.Point(340, 17)
        Me.btnRemove1List.Text = "Bỏ ra"
        Me.btnRemove1List.Location = New System.Drawing.Point(420, 17)
        Me.btnMove2BP.Text = "Chuyển bộ phận"
        Me.btnMove2BP.Location = New System.Drawing.Point(500, 17)
        Me.btnMove2BP.Width = 110
        Me.lblGHI_CHU.Text = "Ghi chú"
        Me.lblGHI_CHU.Location = New System.Drawing.Point(620, 22)
        Me.lblGHI_CHU.AutoSize = True
        Me.txtGhiChu.Location = New System.Drawing.Point(680, 18)
        Me.txtGhiChu.Width = 200
        Me.grpEdit.Text = "Chuyển bộ phận"
        Me.grpEdit.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpEdit.Height = 50
        Me.grpEdit.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.cboBoPhan, Me.btnAdd2List, Me.btnRemove1List, Me.btnMove2BP, Me.lblGHI_CHU, Me.txtGhiChu})
        Me.c1tpNhanSuHoSo.Text = "Danh sách"
        Me.c1tpNhanSuHoSo.Controls.Add(Me.dgList)
        Me.c1tpNhanSuHoSo.Controls.Add(Me.SearchPanel1)
        Me.c1tpNhanSuHoSo.Controls.Add(Me.grpEdit)
        '
        ' CV, other information
        '
        Me.c1gNhanSuLyLich.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1tpNhanSuLyLich.Text = "Lý lịch"
        Me.c1tpNhanSuLyLich.Controls.Add(Me.c1gNhanSuLyLich)
        Me.c1gNhanSuThongTinKhac.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1tpNhanSuThongTinKhac.Text = "Thông tin khác"
        Me.c1tpNhanSuThongTinKhac.Controls.Add(Me.c1gNhanSuThongTinKhac)
        '
        ' Social insurance
        '
        Me.lblMA_BHXH.Text = "Số sổ BHXH"
        Me.lblMA_BHXH.Location = New System.Drawing.Point(12, 18)
        Me.txtMA_BHXH.Location = New System.Drawing.Point(130, 15)
        Me.txtMA_BHXH.Width = 180
        Me.lblNGAY_BHXH.Text = "Ngày cấp sổ"
        Me.lblNGAY_BHXH.Location = New System.Drawing.Point(330, 18)
        Me.C1DtNGAY_BHXH.Location = New System.Drawing.Point(440, 15)
        Me.C1DtNGAY_BHXH.Width = 120
        Me.lblMA_BHYT.Text = "Số thẻ BHYT"
        Me.lblMA_BHYT.Location = New System.Drawing.Point(12, 48)
        Me.txtMA_BHYT.Location = New System.Drawing.Point(130, 45)
        Me.txtMA_BHYT.Width = 180
        Me.lblNGAY_BHYT.Text = "Ngày cấp thẻ"
        Me.lblNGAY_BHYT.Location = New System.Drawing.Point(330, 48)
        Me.C1DtNGAY_BHYT.Location = New System.Drawing.Point(440, 45)
        Me.C1DtNGAY_BHYT.Width = 120
        Me.lblNGAY_BATDAU.Text = "Ngày bắt đầu"
        Me.lblNGAY_BATDAU.Location = New System.Drawing.Point(12, 78)
        Me.C1DtNGAY_BATDAU.Location = New System.Drawing.Point(130, 75)
        Me.C1DtNGAY_BATDAU.Width = 120
        Me.Label4.Text = "Nơi khám chữa bệnh"
        Me.Label4.Location = New System.Drawing.Point(330, 78)
        Me.Label4.AutoSize = True
        Me.cmbID_TRAM.Location = New System.Drawing.Point(460, 75)
        Me.cmbID_TRAM.Width = 200
        Me.Checkdongbh.Text = "Đóng bảo hiểm"
        Me.Checkdongbh.Location = New System.Drawing.Point(130, 105)
        Me.c1tpBaoHiemXaHoi.Text = "Bảo hiểm xã hội"
        Me.c1tpBaoHiemXaHoi.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMA_BHXH, Me.txtMA_BHXH, Me.lblNGAY_BHXH, Me.C1DtNGAY_BHXH, Me.lblMA_BHYT, Me.txtMA_BHYT, Me.lblNGAY_BHYT, Me.C1DtNGAY_BHYT, Me.lblNGAY_BATDAU, Me.C1DtNGAY_BATDAU, Me.Label4, Me.cmbID_TRAM, Me.Checkdongbh})
        '
        ' Labour contract
        '
        Me.Label5.Text = "Ngày ký"
        Me.Label5.Location = New System.Drawing.Point(12, 18)
        Me.C1DateEdit1.Location = New System.Drawing.Point(130, 15)
        Me.C1DateEdit1.Width = 120
        Me.CheckBox1.Text = "Đã ký hợp đồng"
        Me.CheckBox1.Location = New System.Drawing.Point(12, 48)
        Me.CheckBox1.Width = 150
        Me.CheckBox2.Text = "Hợp đồng không thời hạn"
        Me.CheckBox2.Location = New System.Drawing.Point(170, 48)
        Me.CheckBox2.Width = 200
        Me.btnSaveList.Text = "Lưu"
        Me.btnSaveList.Location = New System.Drawing.Point(12, 80)
        Me.c1tpHopDongLaoDong.Text = "Hợp đồng lao động"
        Me.c1tpHopDongLaoDong.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label5, Me.C1DateEdit1, Me.CheckBox1, Me.CheckBox2, Me.btnSaveList})
        '
        ' Work history links
        '
        Me.TableLayoutPanelHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelHistory.ColumnCount = 2
        Me.lnkHDLD.Text = "Hợp đồng lao động"
        Me.LnkCong_tac.Text = "Công tác"
        Me.lnkDao_tao.Text = "Đào tạo"
        Me.lnkTang_giam_luong.Text = "Tăng giảm lương"
        Me.lnkNghi_phep.Text = "Nghỉ phép"
        Me.lnkKhen_thuong.Text = "Khen thưởng"
        Me.lnkKy_luat.Text = "Kỷ luật"
        Me.lnkSuc_khoe.Text = "Sức khỏe"
        Me.lnkNhanSuHoSo_Print.Text = "In hồ sơ"
        Me.lnkQTrHDLD_Print.Text = "In hợp đồng"
        Me.TableLayoutPanelHistory.Controls.AddRange(New System.Windows.Forms.Control() {Me.lnkHDLD, Me.LnkCong_tac, Me.lnkDao_tao, Me.lnkTang_giam_luong, Me.lnkNghi_phep, Me.lnkKhen_thuong, Me.lnkKy_luat, Me.lnkSuc_khoe, Me.lnkNhanSuHoSo_Print, Me.lnkQTrHDLD_Print})
        Me.c1tpQuaTrinhCongTac.Text = "Quá trình"
        Me.c1tpQuaTrinhCongTac.Controls.Add(Me.TableLayoutPanelHistory)
        '
        ' Tabs of the list
        '
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.c1tpNhanSuHoSo, Me.c1tpNhanSuLyLich, Me.c1tpNhanSuThongTinKhac, Me.c1tpBaoHiemXaHoi, Me.c1tpHopDongLaoDong, Me.c1tpQuaTrinhCongTac})
        Me.splPanelDanhSach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splPanelDanhSach.Controls.Add(Me.tabMain)
        '
        ' Photo panel (right)
        '
        Me.picAnhThe.Location = New System.Drawing.Point(40, 10)
        Me.picAnhThe.Size = New System.Drawing.Size(150, 190)
        Me.picAnhThe.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picAnhThe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMA_DT.Location = New System.Drawing.Point(10, 205)
        Me.lblMA_DT.Size = New System.Drawing.Size(220, 20)
        Me.lblMA_DT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSelectImage.Text = "Chọn ảnh"
        Me.btnSelectImage.Location = New System.Drawing.Point(10, 230)
        Me.btnSaveImage.Text = "Lưu ảnh"
        Me.btnSaveImage.Location = New System.Drawing.Point(90, 230)
        Me.btnDeleteImage.Text = "Xóa ảnh"
        Me.btnDeleteImage.Location = New System.Drawing.Point(170, 230)
        Me.btnDeleteImage.Width = 60
        Me.chkQuickEdit.Text = "Sửa nhanh"
        Me.chkQuickEdit.Location = New System.Drawing.Point(10, 262)
        Me.Label2.Text = "Ảnh thẻ"
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelImage.Controls.AddRange(New System.Windows.Forms.Control() {Me.picAnhThe, Me.lblMA_DT, Me.btnSelectImage, Me.btnSaveImage, Me.btnDeleteImage, Me.chkQuickEdit, Me.Label2})
        Me.picAnhTheLon.Visible = False
        Me.picAnhTheLon.Size = New System.Drawing.Size(300, 380)
        Me.picAnhTheLon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.splPanelThongTinChiTiet.Dock = System.Windows.Forms.DockStyle.Right
        Me.splPanelThongTinChiTiet.Width = 240
        Me.splPanelThongTinChiTiet.Controls.Add(Me.panelImage)
        '
        ' Column settings panel (hidden until asked for)
        '
        Me.Label1.Text = "Cột hiển thị"
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdCot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSaveOption.Text = "Lưu"
        Me.btnSaveOption.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnClosePanel.Text = "Đóng"
        Me.btnClosePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCot.Controls.AddRange(New System.Windows.Forms.Control() {Me.grdCot, Me.Label1, Me.btnSaveOption, Me.btnClosePanel})
        Me.pnlCot.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCot.Width = 260
        Me.pnlCot.Visible = False
        '
        ' Split container and form
        '
        Me.C1SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1SplitContainer1.Controls.Add(Me.splPanelDanhSach)
        Me.C1SplitContainer1.Controls.Add(Me.pnlCot)
        Me.C1SplitContainer1.Controls.Add(Me.splPanelThongTinChiTiet)
        Me.C1SplitContainer1.Controls.Add(Me.splPanelBoPhan)
        Me.C1SplitContainer1.Controls.Add(Me.picAnhTheLon)
        Me.ClientSize = New System.Drawing.Size(1180, 700)
        Me.Controls.Add(Me.C1SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.KeyPreview = True
        Me.Name = "DanhSachForm"
        Me.Text = "Danh sách nhân sự"
        AddHandler Me.btnSelectImage.Click, AddressOf Me.mnu_AnhThe_Browse
        AddHandler Me.btnViewImage.Click, AddressOf Me.mnu_AnhThe_Show
        AddHandler Me.btnSaveImage.Click, AddressOf Me.LuuAnhThe_Click
        AddHandler Me.btnDeleteImage.Click, AddressOf Me.XoaAnhThe_Click
        AddHandler Me.btnMove2BP.Click, AddressOf Me.btnChuyenBoPhan_Click
        AddHandler Me.btnAdd2List.Click, AddressOf Me.btnThemVaoBoPhan_Click
        AddHandler Me.btnRemove1List.Click, AddressOf Me.btnDeleteChucVuKiemNhiem_Click
        AddHandler Me.btnRefresh.Click, AddressOf Me.RefreshList
        AddHandler Me.tabMain.SelectedIndexChanging, AddressOf Me.Ctrl_DangCanCong
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
