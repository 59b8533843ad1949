Imports TELDARA.Controls
Imports C1.Win.C1Command
Imports C1.Win.C1Input

''' <summary>
''' What QuaTrinhNghiPhepForm's pieces call and no piece writes. No piece holds its layout: here
''' InitializeComponent creates the controls its Designer pieces declare (unit combo, department tree,
''' staff list, the leave-history and leave-days tabs, the information labels, the toolbar) and the few
''' the code reads that no piece declares; the names the pieces read in their other namings are joined
''' to them. Also: the edit mode (Mode / iBotro), the user's unit, messages, saving the two tables, the
''' employee's extra information, and the leave-approval/annual-leave checks under the names the save
''' calls.
''' </summary>
Partial Public Class QuaTrinhNghiPhepForm

    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        ErrorProvider1 = New ErrorProvider(components) With {.ContainerControl = Me}
        LblQT_Daotao = New Label() With {.Name = "LblQT_Daotao", .Dock = DockStyle.Top, .Height = 30, .Text = "Quá trình nghỉ phép", .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font(Me.Font, FontStyle.Bold)}
        Label1 = New Label() With {.Text = "Đơn vị", .Dock = DockStyle.Top, .Height = 16}

        cboDonVi = New BitsComboBox() With {.Name = "cboDonVi", .Dock = DockStyle.Top}
        tvBoPhan = New TreeViewControl() With {.Name = "tvBoPhan", .Dock = DockStyle.Top, .Height = 220, .HideSelection = False}
        grdDanhSach = New GridControl() With {.Name = "grdDanhSach", .Dock = DockStyle.Fill, .AllowEditing = False}
        Dim pnlTrai As New Panel() With {.Dock = DockStyle.Left, .Width = 260}
        pnlTrai.Controls.AddRange(New Control() {grdDanhSach, tvBoPhan, cboDonVi, Label1})

        lblNV = New Label() With {.Name = "lblNV", .Location = New Point(8, 6), .Width = 260, .ForeColor = Color.DarkBlue}
        Label3 = New Label() With {.Text = "Ngày vào làm", .Location = New Point(8, 32), .AutoSize = True}
        Dte_NgayVaoLam = New C1DateEdit() With {.Name = "Dte_NgayVaoLam", .Location = New Point(110, 29), .Width = 110, .Enabled = False}
        Label4 = New Label() With {.Text = "Tổng số ngày phép", .Location = New Point(240, 32), .AutoSize = True}
        lblnam = New Label() With {.Name = "lblnam", .Location = New Point(360, 32), .Width = 50}
        Label5 = New Label() With {.Text = "Số tháng BHXH", .Location = New Point(420, 32), .AutoSize = True}
        lblSoBHXH = New Label() With {.Name = "lblSoBHXH", .Location = New Point(520, 32), .Width = 50}
        Label6 = New Label() With {.Text = "Hệ số lương", .Location = New Point(8, 58), .AutoSize = True}
        lblHeSoLuong = New Label() With {.Name = "lblHeSoLuong", .Location = New Point(110, 58), .Width = 80}
        Label7 = New Label() With {.Text = "Số lần nghỉ", .Location = New Point(240, 58), .AutoSize = True}
        lblthang = New Label() With {.Name = "lblthang", .Location = New Point(360, 58), .Width = 50}
        Label9 = New Label() With {.Name = "Label9", .Location = New Point(420, 58), .AutoSize = True}
        btnTongTGNghi = New Button() With {.Name = "btnTongTGNghi", .Text = "Tổng thời gian nghỉ", .Location = New Point(600, 27), .AutoSize = True}
        Tb_SoNgayPhepCongThem = New TextBox() With {.Name = "Tb_SoNgayPhepCongThem", .Location = New Point(110, 82), .Width = 60}
        Tb_GhiChu = New TextBox() With {.Name = "Tb_GhiChu", .Location = New Point(240, 82), .Width = 300}
        Tb_SoPhuLuc = New TextBox() With {.Name = "Tb_SoPhuLuc", .Visible = False}
        Tb_NgayHieuLucPL = New C1DateEdit() With {.Name = "Tb_NgayHieuLucPL", .Visible = False}
        Ddtb_CoDuyetDK = New CheckBox() With {.Name = "Ddtb_CoDuyetDK", .Visible = False}
        Dim pnlThongTin As New Panel() With {.Dock = DockStyle.Top, .Height = 110}
        pnlThongTin.Controls.AddRange(New Control() {lblNV, Label3, Dte_NgayVaoLam, Label4, lblnam, Label5, lblSoBHXH, Label6, lblHeSoLuong, Label7, lblthang, Label9, btnTongTGNghi,
                                                     New Label() With {.Text = "Phép cộng thêm", .Location = New Point(8, 85), .AutoSize = True}, Tb_SoNgayPhepCongThem, Tb_GhiChu, Tb_SoPhuLuc, Tb_NgayHieuLucPL, Ddtb_CoDuyetDK})

        tabMain = New C1DockingTab() With {.Name = "tabMain", .Dock = DockStyle.Fill}
        C1TP_QTNghiPhep = New C1DockingTabPage() With {.Name = "C1TP_QTNghiPhep", .Text = "Quá trình nghỉ phép"}
        c1TPQTNgayPhep = New C1DockingTabPage() With {.Name = "c1TPQTNgayPhep", .Text = "Số ngày phép năm"}
        C1NSNghiPhep = New GridControl() With {.Name = "C1NSNghiPhep", .Dock = DockStyle.Fill, .AllowEditing = False}
        C1NSNghiPhep.Styles.Add("LoaiNghiPhep")
        c1gNgayPhep = New GridControl() With {.Name = "c1gNgayPhep", .Dock = DockStyle.Fill, .AllowEditing = False}
        c1dVaoCty = New GridControl() With {.Name = "c1dVaoCty", .Visible = False}
        C1TP_QTNghiPhep.Controls.Add(C1NSNghiPhep)
        c1TPQTNgayPhep.Controls.Add(c1gNgayPhep)
        tabMain.TabPages.Add(C1TP_QTNghiPhep)
        tabMain.TabPages.Add(c1TPQTNgayPhep)
        MenuSub_NghiOm = New C1CommandLink()

        btnAdd = New ToolStripButton("Thêm")
        btnEdit = New ToolStripButton("Sửa")
        btnDelete = New ToolStripButton("Xóa")
        btnSave = New ToolStripButton("Lưu")
        btnCancel = New ToolStripButton("Hủy")
        btnPrint = New ToolStripButton("In")
        btnRefresh = New ToolStripButton("Nạp lại")
        btnHelp = New ToolStripButton("Trợ giúp")
        btnOption = New ToolStripButton("Tùy chọn") With {.Visible = False}
        btnClose = New ToolStripButton("Đóng")
        lblCount = New ToolStripLabel("0")
        TrungBToolStripMenuItem = New ToolStripMenuItem("Trung bình")
        Dim mnuTinh As New ToolStripDropDownButton("Tính")
        mnuTinh.DropDownItems.Add(TrungBToolStripMenuItem)
        ToolStrip = New ToolStrip() With {.Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden}
        ToolStrip.Items.AddRange(New ToolStripItem() {btnAdd, btnEdit, btnDelete, btnSave, btnCancel, btnPrint, mnuTinh, btnRefresh, btnHelp, btnOption, btnClose, lblCount})

        Dim pnlPhai As New Panel() With {.Dock = DockStyle.Fill}
        pnlPhai.Controls.Add(tabMain)
        pnlPhai.Controls.Add(pnlThongTin)
        Me.SuspendLayout()
        Me.ClientSize = New Size(960, 600)
        Me.Controls.Add(pnlPhai)
        Me.Controls.Add(pnlTrai)
        Me.Controls.Add(LblQT_Daotao)
        Me.Controls.Add(ToolStrip)
        pnlPhai.BringToFront()
        Me.KeyPreview = True
        Me.Name = "QuaTrinhNghiPhepForm"
        Me.Text = "Quá trình nghỉ phép"
        Me.ResumeLayout(False)
    End Sub

    Private WithEvents Dte_NgayVaoLam As C1DateEdit
    Private WithEvents Tb_SoNgayPhepCongThem As TextBox
    Private WithEvents Tb_GhiChu As TextBox
    Private WithEvents Tb_SoPhuLuc As TextBox
    Private WithEvents Tb_NgayHieuLucPL As C1DateEdit
    Private WithEvents Ddtb_CoDuyetDK As CheckBox
    Private frmChiTiet As Form

#Region "Names joined to the controls"
    Private ReadOnly Property lblTongSo As ToolStripLabel
        Get
            Return lblCount
        End Get
    End Property

    Private ReadOnly Property txtHoTen As Label
        Get
            Return lblNV
        End Get
    End Property

    Private ReadOnly Property lblHoTen As Label
        Get
            Return lblNV
        End Get
    End Property

    Private ReadOnly Property TITLE_FORM As Label
        Get
            Return LblQT_Daotao
        End Get
    End Property

    Private ReadOnly Property tabChiTiet As C1DockingTab
        Get
            Return tabMain
        End Get
    End Property

    Private ReadOnly Property tabNgayPhep As C1DockingTabPage
        Get
            Return c1TPQTNgayPhep
        End Get
    End Property

    Private ReadOnly Property tabQuaTrinh As C1DockingTabPage
        Get
            Return C1TP_QTNghiPhep
        End Get
    End Property

    Private ReadOnly Property tabNghiPhep As C1DockingTabPage
        Get
            Return C1TP_QTNghiPhep
        End Get
    End Property

    Private ReadOnly Property tpQuaTrinhNghiPhep As C1DockingTabPage
        Get
            Return C1TP_QTNghiPhep
        End Get
    End Property

    Private ReadOnly Property grdNgayPhep As GridControl
        Get
            Return c1gNgayPhep
        End Get
    End Property

    Private ReadOnly Property C1FlexChiTiet As GridControl
        Get
            Return c1gNgayPhep
        End Get
    End Property

    Private ReadOnly Property gdQuaTrinhNghiPhep As GridControl
        Get
            Return C1NSNghiPhep
        End Get
    End Property

    Private ReadOnly Property gdQuaTrinhNghiPhep1 As GridControl
        Get
            Return c1gNgayPhep
        End Get
    End Property

    Private ReadOnly Property btnXuatExcel As ToolStripButton
        Get
            Return btnPrint
        End Get
    End Property

    Private ReadOnly Property btnThemMoi As ToolStripButton
        Get
            Return btnAdd
        End Get
    End Property

    Private ReadOnly Property Btn_Them As ToolStripButton
        Get
            Return btnAdd
        End Get
    End Property

    Private ReadOnly Property cmdNhap As ToolStripButton
        Get
            Return btnAdd
        End Get
    End Property

    Private ReadOnly Property btnXemChiTiet As ToolStripButton
        Get
            Return btnEdit
        End Get
    End Property

    Private ReadOnly Property Btn_Xoa As ToolStripButton
        Get
            Return btnDelete
        End Get
    End Property

    Private ReadOnly Property cmdXoa As ToolStripButton
        Get
            Return btnDelete
        End Get
    End Property

    Private ReadOnly Property cmdAddthem As ToolStripButton
        Get
            Return btnSave
        End Get
    End Property

    Private ReadOnly Property cmdHuy As ToolStripButton
        Get
            Return btnCancel
        End Get
    End Property

    Private ReadOnly Property cmdThoat As ToolStripButton
        Get
            Return btnClose
        End Get
    End Property

    Private ReadOnly Property Tb_TongSoNgayPhep As Label
        Get
            Return lblnam
        End Get
    End Property

    Private ReadOnly Property Tb_SoThangBHXH As Label
        Get
            Return lblSoBHXH
        End Get
    End Property

    Private ReadOnly Property Tb_HeSoLuong As Label
        Get
            Return lblHeSoLuong
        End Get
    End Property

    Private ReadOnly Property txtSoLanNghi As Label
        Get
            Return lblthang
        End Get
    End Property
#End Region

#Region "State, user and messages"
    ''' <summary>21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property Mode As Integer

    Private Property iBotro As Integer
        Get
            Return Mode
        End Get
        Set(ByVal value As Integer)
            Mode = value
        End Set
    End Property

    Private Sub SetMode(ByVal value As Integer)
        ControlBase(value)
    End Sub

    Private Sub EnableButtons(ByVal value As Integer)
        ControlBase(value)
    End Sub

    Private Sub CapNhatHienThi()
        ControlBase(Mode)
    End Sub

    ''' <summary>Add/edit/delete/print while viewing; save/cancel while adding or editing.</summary>
    Private Sub ControlToolBar(ByVal value As Integer)
        Dim dangSua As Boolean = (value = 21 Or value = 31)
        SetVisible(Not dangSua, btnAdd, btnEdit, btnDelete, btnPrint, btnRefresh)
        SetVisible(dangSua, btnSave, btnCancel)
        tvBoPhan.Enabled = Not dangSua
        grdDanhSach.Enabled = Not dangSua
        cboDonVi.Enabled = Not dangSua
    End Sub

    ''' <summary>Delete needs rows in the shown tab.</summary>
    Private Sub SetTrangThaiNut()
        Dim bang As DataTable = If(tabMain.SelectedIndex = 0, dtQuaTrinh, dtNgayPhep)
        SetEnabled(bang IsNot Nothing AndAlso bang.Rows.Count > 0, btnDelete)
    End Sub

    Private Sub SetEnableControls(ByVal enabled As Boolean, ByVal c1 As Object, Optional ByVal c2 As Object = Nothing, Optional ByVal c3 As Object = Nothing)
        SetEnabled(enabled, c1, c2, c3)
    End Sub

    Private Function GetID_DV_MacDinh() As Integer
        Return GetID_DonViMacDinh()
    End Function

    ''' <summary>
    ''' While adding or editing, the leave-approval rows are checked before saving; otherwise the
    ''' chosen unit is checked against the user's (the unit combo's change).
    ''' </summary>
    Private Function KiemTraDuLieu() As Boolean
        If Mode = 21 Or Mode = 31 Then Return CheckInvalidData_PhieuDuyetNghiPhep()
        Return KiemTraDonVi()
    End Function

    Private Function KiemTraDuLieu1() As Boolean
        Return CheckInvalidData_SoNghiPhepNam()
    End Function

    Private Sub LoadThongTinBoSung()
        Load_InforNS()
        LoadHSLuong()
        NgayVaoLamd()
    End Sub

    Private Sub CapNhatNgayPhepConLai(ByVal soNgay As String)
        Label9.Text = "Phép còn lại: " & soNgay
    End Sub

    Private Sub LoadQuaTrinh()
        LoadChiTietNhanVien()
    End Sub

    Private NotInheritable Class CustomDBC
        Public Shared ReadOnly Property Get_Default_ID_BP As Integer
            Get
                Return GetDefaultID_BP()
            End Get
        End Property
    End Class

    Private NotInheritable Class NotifyBox
        Public Shared Sub Show(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
            Fx.Alert(text, seconds, icon, align)
        End Sub
    End Class

    Private NotInheritable Class frmMain
        Public Shared Sub WriteMessage(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
            Fx.Alert(text, seconds, icon, align)
        End Sub
    End Class

    Private NotInheritable Class MessageBox
        Public Shared Function Show(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
            Return Fx.ThongBao(text, buttons, icon, align, caption, defaultButton)
        End Function
    End Class

    ''' <summary>Messages by key: the two save results, otherwise the text itself.</summary>
    Private NotInheritable Class MessageBoxes
        Public Shared Sub ShowInformationEx(ByVal key As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
            Dim text As String = key
            If key = "MSG_UPDATE_SUCCESS" Then text = "Cập nhật dữ liệu thành công."
            If key = "MSG_UPDATE_FAILED" Then text = "Không có dữ liệu nào được cập nhật."
            Fx.Alert(text, seconds, icon, align)
        End Sub
    End Class

    Private NotInheritable Class Log
        Public Shared Sub [Error](ByVal source As String, ByVal ex As Exception)
            LogService.Error(source, ex)
        End Sub
    End Class

    Private NotInheritable Class Utilities
        Public NotInheritable Class Class_LogHelperEx
            Public Shared Function GetInFor() As Class_LogHelperEx
                Return New Class_LogHelperEx
            End Function
            Public ReadOnly Property Logger As Class_LogHelperEx
                Get
                    Return Me
                End Get
            End Property
            Public Sub [Error](ByVal ex As Exception)
                LogService.Error("QuaTrinhNghiPhepForm", ex)
            End Sub
        End Class
    End Class

    ''' <summary>Texts of the form's language; the form's own texts are Vietnamese, so a key reads as "".</summary>
    Private ReadOnly objNgonNgu As New NgonNgu

    Private NotInheritable Class NgonNgu
        Public ReadOnly Property Data(ByVal key As String) As String
            Get
                Return ""
            End Get
        End Property
    End Class

    ''' <summary>Writes the changed rows: the leave history (bit2QTrNghiPhep) or the yearly leave days (HRM_QTrNghiPhep); returns the rows written.</summary>
    Private Function UpdateDataTable(ByVal name As String, ByVal table As DataTable, ByVal parameters As Object) As Integer
        If name = "UPDATE_QUATRINHNGHIPHEP1" Then Return Db.SaveTable(table, "HRM_QTrNghiPhep", "ID_QTNP")
        Return Db.SaveTable(table, "bit2QTrNghiPhep_NhanVien", "ID_QTNP")
    End Function

    ''' <summary>Shows a report form.</summary>
    Private Sub CREATE_REPORT(ByVal frm As Form)
        frm.Show()
    End Sub
#End Region

#Region "Commands"
    Private Sub cmdNhap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        If m_ID_DT <= 0 Then Exit Sub
        Mode = 21
        SetMode(Mode)
    End Sub

    Private Sub cmdXoa_Click(ByVal sender As Object, ByVal e As EventArgs)
        btnxoa_Click(sender, e)
    End Sub

    Private Sub cmdHuy_Click(ByVal sender As Object, ByVal e As EventArgs)
        btnHuy_Click(sender, e)
    End Sub

    Private Sub cmdThoat_Click(ByVal sender As Object, ByVal e As EventArgs)
        btnDong_Click(sender, e)
    End Sub

    Public Overrides Function ActionLoadData() As Boolean
        LoadChiTietNhanVien()
        Return True
    End Function

    Private Sub tabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabMain.SelectedIndexChanged
        If m_bLoaded Then LoadChiTietNhanVien()
    End Sub
#End Region
End Class
