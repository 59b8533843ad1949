Imports TELDARA.Controls
Imports C1.Win.C1Command
Imports C1.Win.C1Input

''' <summary>
''' What QuaTrinhBHXHForm's pieces call and no piece writes. Its layout piece (the tree, unit combo,
''' employee list, insurance-book fields, history grid and toolbar declared in the Designer pieces)
''' was built by a piece written in obfuscated calls that stays out; here those declared controls are
''' created and laid out beside the card panel that InitializeComponent builds, and the names the
''' pieces read are joined to them. Also: the user's unit and rights, the edit state (EditMode /
''' CurrentAction), messages, the history-table column names, the insurance amount of a period, the
''' print data handed to ToExcel, and the add/edit/delete/save/cancel/close commands whose piece is
''' obfuscated.
''' </summary>
Partial Public Class QuaTrinhBHXHForm

    ''' <summary>Called at the end of InitializeComponent: creates the form's own controls.</summary>
    Private Sub InitLayoutNames()
        ErrorProvider1 = New ErrorProvider() With {.ContainerControl = Me}
        cboDonVi = New BitsComboBox() With {.Name = "cboDonVi", .Dock = DockStyle.Top}
        BoPhanMainControl = New TreeViewControl() With {.Name = "BoPhanMainControl", .Dock = DockStyle.Top, .Height = 220, .HideSelection = False}
        c1gDanhSach = New GridControl() With {.Name = "c1gDanhSach", .Dock = DockStyle.Fill, .AllowEditing = False}
        Dim pnlTrai As New Panel() With {.Dock = DockStyle.Left, .Width = 260}
        pnlTrai.Controls.Add(c1gDanhSach)
        pnlTrai.Controls.Add(BoPhanMainControl)
        pnlTrai.Controls.Add(cboDonVi)

        lblNV = New Label() With {.Name = "lblNV", .Dock = DockStyle.Top, .Height = 22, .ForeColor = Color.DarkBlue}
        tabFormCT = New C1DockingTab() With {.Name = "tabFormCT", .Dock = DockStyle.Fill}
        C1TP_BHXH_Info = New C1DockingTabPage() With {.Name = "C1TP_BHXH_Info", .Text = "Thông tin BHXH"}
        tabQuaTrinhBHXH = New C1DockingTabPage() With {.Name = "tabQuaTrinhBHXH", .Text = "Quá trình BHXH"}
        tabFormCT.TabPages.Add(C1TP_BHXH_Info)
        tabFormCT.TabPages.Add(tabQuaTrinhBHXH)

        lblMA_BHXH = New Label() With {.Text = "Số sổ BHXH", .Location = New Point(8, 12), .AutoSize = True}
        txtMA_BHXH = New TextBox() With {.Name = "txtMA_BHXH", .Location = New Point(130, 9), .Width = 160}
        lblNGAY_BHXH = New Label() With {.Text = "Ngày điền vào sổ", .Location = New Point(310, 12), .AutoSize = True}
        C1DtNGAY_BHXH = New C1DateEdit() With {.Name = "C1DtNGAY_BHXH", .Location = New Point(430, 9), .Width = 120}
        lblMA_BHYT = New Label() With {.Text = "Số thẻ BHYT", .Location = New Point(8, 40), .AutoSize = True}
        txtMA_BHYT = New TextBox() With {.Name = "txtMA_BHYT", .Location = New Point(130, 37), .Width = 160}
        lblNGAY_BHYT = New Label() With {.Text = "BHYT đề nghị ngày", .Location = New Point(310, 40), .AutoSize = True}
        C1DtNGAY_BHYT = New C1DateEdit() With {.Name = "C1DtNGAY_BHYT", .Location = New Point(430, 37), .Width = 120}
        lblNGAY_BATDAU = New Label() With {.Text = "BHXH đề nghị ngày", .Location = New Point(310, 68), .AutoSize = True}
        C1DtNGAY_BATDAU = New C1DateEdit() With {.Name = "C1DtNGAY_BATDAU", .Location = New Point(430, 65), .Width = 120}
        cmbID_TRAM = New BitsComboBox() With {.Name = "cmbID_TRAM", .Location = New Point(130, 65), .Width = 160}
        Checkdongbh = New CheckBox() With {.Name = "Checkdongbh", .Text = "Đã cấp sổ BHXH", .Location = New Point(130, 93), .AutoSize = True}
        lblGHI_CHU = New Label() With {.Text = "Ghi chú", .Location = New Point(8, 124), .AutoSize = True}
        txtGhiChu = New TextBox() With {.Name = "txtGhiChu", .Location = New Point(130, 121), .Width = 420}
        C1TP_BHXH_Info.Controls.AddRange(New Control() {lblMA_BHXH, txtMA_BHXH, lblNGAY_BHXH, C1DtNGAY_BHXH, lblMA_BHYT, txtMA_BHYT, lblNGAY_BHYT, C1DtNGAY_BHYT,
                                                        lblNGAY_BATDAU, C1DtNGAY_BATDAU, New Label() With {.Text = "Nơi đăng ký KCB", .Location = New Point(8, 68), .AutoSize = True}, cmbID_TRAM, Checkdongbh, lblGHI_CHU, txtGhiChu})
        grvQuaTrinhBHXH = New GridControl() With {.Name = "grvQuaTrinhBHXH", .Dock = DockStyle.Fill, .AllowEditing = False}
        tabQuaTrinhBHXH.Controls.Add(grvQuaTrinhBHXH)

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
        ToolStrip = New ToolStrip() With {.Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden}
        ToolStrip.Items.AddRange(New ToolStripItem() {btnAdd, btnEdit, btnDelete, btnSave, btnCancel, btnPrint, btnRefresh, btnHelp, btnOption, btnClose, lblCount})

        Dim pnlPhai As New Panel() With {.Dock = DockStyle.Fill}
        pnlPhai.Controls.Add(tabFormCT)
        pnlPhai.Controls.Add(lblNV)
        Me.Controls.Add(pnlPhai)
        Me.Controls.Add(pnlTrai)
        Me.Controls.Add(ToolStrip)
        pnlPhai.BringToFront()
        ' The designer piece's own panels (another screen's tabs and header, used by no code) would cover these.
        For Each c As Control In New Control() {tabDuLieuChung, tabDuLieuDetail, pnViewInfo, pnViewHeader}
            c.Visible = False
        Next
    End Sub

#Region "Names joined to the controls"
    Private ReadOnly Property lblTongSo As ToolStripLabel
        Get
            Return lblCount
        End Get
    End Property

    Private ReadOnly Property lblHoTen As Label
        Get
            Return lblNV
        End Get
    End Property

    Private ReadOnly Property gQTBHXH_BH As GridControl
        Get
            Return grvQuaTrinhBHXH
        End Get
    End Property

    Private ReadOnly Property tabThongTinBHXH As C1DockingTabPage
        Get
            Return C1TP_BHXH_Info
        End Get
    End Property

    Private ReadOnly Property txtSoSoBH As TextBox
        Get
            Return txtMA_BHXH
        End Get
    End Property

    Private ReadOnly Property txtSoTheBHYT As TextBox
        Get
            Return txtMA_BHYT
        End Get
    End Property

    Private ReadOnly Property dtpBHXH_NgayDienVaoSo As C1DateEdit
        Get
            Return C1DtNGAY_BHXH
        End Get
    End Property

    Private ReadOnly Property dtpBHXH_DeNghiNgay As C1DateEdit
        Get
            Return C1DtNGAY_BATDAU
        End Get
    End Property

    Private ReadOnly Property dtpBHYT_DeNghiNgay As C1DateEdit
        Get
            Return C1DtNGAY_BHYT
        End Get
    End Property

    Private ReadOnly Property cboNoiDangKyKCB As BitsComboBox
        Get
            Return cmbID_TRAM
        End Get
    End Property

    Private ReadOnly Property chkCoCapSoBHXH As CheckBox
        Get
            Return Checkdongbh
        End Get
    End Property

    Private ReadOnly Property txtDienGiaiVN As TextBox
        Get
            Return txtGhiChu
        End Get
    End Property

    ' The save's required-field check (KiemTraDuLieuBatBuoc) under its names for the book page's fields: the
    ' book number, the date it was filled in and the BHXH date. The page has no separate book-number list and
    ' no decrease date, so those two names read the number and the BHXH date checked before them.
    Private ReadOnly Property txtInsuranceBookNo As TextBox
        Get
            Return txtMA_BHXH
        End Get
    End Property

    Private ReadOnly Property DateLoSo As C1DateEdit
        Get
            Return C1DtNGAY_BHXH
        End Get
    End Property

    Private ReadOnly Property cboFBookNo As TextBox
        Get
            Return txtMA_BHXH
        End Get
    End Property

    Private ReadOnly Property DateGhiTang As C1DateEdit
        Get
            Return C1DtNGAY_BATDAU
        End Get
    End Property

    Private ReadOnly Property DateGhiGiam As C1DateEdit
        Get
            Return C1DtNGAY_BATDAU
        End Get
    End Property
#End Region

#Region "User, state and messages"
    Private ReadOnly Property ID_DonViHienTai As Integer
        Get
            Return SessionHelper.ID_DV
        End Get
    End Property

    Private ReadOnly Property QuyenNguoiDung As Integer
        Get
            Return GetQuyenNguoiDung()
        End Get
    End Property

    ''' <summary>21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property EditMode As Integer

    Private ReadOnly Property CurrentAction As Integer
        Get
            Return EditMode
        End Get
    End Property

    Private Function LNum(ByVal value As Object, ByVal defaultValue As Integer) As Integer
        Return CIntDef(value, defaultValue)
    End Function

    ''' <summary>A date as stored: Date.MinValue for an empty editor.</summary>
    Private Function NPrep(ByVal value As Object) As Date
        If value Is Nothing OrElse IsDBNull(value) OrElse Not IsDate(value) Then Return Date.MinValue
        Return CDate(value)
    End Function

    Private Function Language(ByVal text As String) As String
        Return text
    End Function

    Private Sub HandelException(ByVal ex As Exception)
        LogService.Error(Me.Name, ex)
    End Sub

    Private NotInheritable Class LanguageManager
        Public Shared ReadOnly Property Dictionary(ByVal key As String) As String
            Get
                If key = "XacNhanXoa" Then Return "Xác nhận xóa."
                Return ""
            End Get
        End Property
    End Class

    ''' <summary>Shows an error's message and details.</summary>
    Private NotInheritable Class frmExceptionMessage
        Private ReadOnly m_Caption As String
        Public Sub New(ByVal caption As Object)
            m_Caption = CStr(IsNull(caption, ""))
        End Sub
        Public Sub ShowWithException(ByVal ex As Exception)
            Fx.ThongBao(ex.Message & vbCrLf & ex.StackTrace, MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, m_Caption, eDefaultButton.Button1)
        End Sub
    End Class

    Private Delegate Sub KiemTraDK()

    ''' <summary>The caption of the error dialog.</summary>
    Private Const ExceptionMessage As String = "Lỗi"

    ''' <summary>Buttons by state: add/edit/delete while viewing an employee; save/cancel while editing.</summary>
    Private Sub SetUpEdittingToolBar(ByVal bar As ToolStrip)
        Dim dangSua As Boolean = (EditMode = EActionState.actionStateNew Or EditMode = EActionState.actionStateUpdate)
        SetVisible(Not dangSua, btnAdd, btnEdit, btnDelete, btnPrint, btnRefresh)
        SetVisible(dangSua, btnSave, btnCancel)
        SetEnabled(m_ID_DT <> 0, btnAdd, btnEdit)
        SetEnabled(m_QuaTrinhBHXHTable IsNot Nothing AndAlso m_QuaTrinhBHXHTable.Rows.Count > 0, btnDelete)
        BoPhanMainControl.Enabled = Not dangSua
        c1gDanhSach.Enabled = Not dangSua
        cboDonVi.Enabled = Not dangSua
        grvQuaTrinhBHXH.AllowEditing = dangSua
        grvQuaTrinhBHXH.AllowAddNew = (EditMode = EActionState.actionStateNew)
        txtMA_BHXH.ReadOnly = Not dangSua
        txtMA_BHYT.ReadOnly = Not dangSua
        txtGhiChu.ReadOnly = Not dangSua
    End Sub

    Private Sub CapNhatTrangThai()
        SetUpEdittingToolBar(ToolStrip)
    End Sub
#End Region

#Region "Lists and combos"
    Private Sub LoadTree(ByVal tree As TreeViewControl, Optional ByVal idDV As Object = Nothing, Optional ByVal expand As Boolean = False)
        LoadBoPhan()
    End Sub

    Private Sub LoadCombo(ByVal cbo As BitsComboBox)
        SetComboBox()
    End Sub

    Private Sub LoadCombo_DV()
        LoadDonVi()
    End Sub

    ''' <summary>The history grid's columns, shown before an employee is picked (an empty history).</summary>
    Private Sub LoadCombo_QTBHXH()
        grvQuaTrinhBHXH.DataSource = bit2QtrBHXH.Load_QTBHXH(0)
    End Sub

    Private Function ComboDanhMuc(ByVal tableName As String, ByVal showAll As Boolean) As DataTable
        Return Db.LoadTable("SELECT * FROM " & tableName)
    End Function

    Private Sub SetDataSourceForCombo(ByVal cbo As BitsComboBox, ByVal source As DataTable)
        cbo.DataSource = source
    End Sub

    Private Sub ResetErrorProvider(ByVal provider As ErrorProvider, ByVal clearAll As Boolean)
        provider.Clear()
    End Sub

    Private Sub SetFocusControl(ByVal ctrl As Control)
        ctrl.Focus()
    End Sub

    Private Function GetColCount(ByVal table As DataTable) As Integer
        If table Is Nothing Then Return 0
        Return table.Columns.Count
    End Function

    ''' <summary>A column's display name: its caption, which the tables already give in Vietnamese.</summary>
    Private Function GetDBVietName(ByVal caption As String) As String
        Return caption
    End Function
#End Region

#Region "Insurance history columns and amounts"
    Private Const ID_QT_BH As String = "ID_QTBHXH"
    Private Const TU_NGAY As String = "TU_NGAY"
    Private Const DEN_NGAY As String = "DEN_NGAY"
    Private Const TOTAL_TH_DONG_BH_NEW As String = "TIEN_BHXH"
    Private Const TY_LE_DONG_BH As String = "PTR_NLD"
    Private Const THU_MOI_DONG_BH As String = "TIEN_BHYT"

    ''' <summary>
    ''' Adds to soTien the insurance paid for the months listed in sThang (space-separated month
    ''' numbers, 0 for a month outside the period) of year sNam: the employee's insurance salary
    ''' (the latest coefficient × base pay row of Load_HSLuong) times the rate tyLe (the employee's
    ''' share in percent, read from the latest history row when not yet known).
    ''' </summary>
    Private Sub TrichGiaTriLuong(ByVal sNam As String, ByVal sThang As String, ByRef soTien As Double, ByRef tyLe As Double)
        Dim soThang As Integer = 0
        For Each t As String In sThang.Split(" "c)
            If Val(t) > 0 Then soThang += 1
        Next
        If soThang = 0 Then Return
        If tyLe = 0 AndAlso m_QuaTrinhBHXHTable IsNot Nothing AndAlso m_QuaTrinhBHXHTable.Rows.Count > 0 Then
            tyLe = CDbl(IsNull(m_QuaTrinhBHXHTable.Rows(m_QuaTrinhBHXHTable.Rows.Count - 1)("PTR_NLD"), 0))
        End If
        Dim luong As Double = 0
        Dim dtLuong As DataTable = bit2NhanSuBHXH.Load_HSLuong(m_ID_DT)
        If dtLuong IsNot Nothing AndAlso dtLuong.Rows.Count > 0 Then
            For Each col As DataColumn In dtLuong.Columns
                If col.ColumnName.ToUpper().Contains("LUONG") AndAlso IsNumeric(dtLuong.Rows(0)(col)) Then
                    luong = CDbl(dtLuong.Rows(0)(col))
                    Exit For
                End If
            Next
        End If
        soTien += luong * soThang * tyLe / 100
    End Sub
#End Region

#Region "Print data"
    Private flCtlMain2 As New BindingSource
    Private flTblCtlMain2 As New BindingSource
    Private m_InKetQua As DataTable
    Private m_InMoTa As DataTable
    Private m_InTieuDe As String = ""
    Private m_InGhiChu As String = ""

    ''' <summary>The history rows of the employee in row (the detail table filtered by ID_DT).</summary>
    Private Function LoadDataToForm2(ByVal main As DataTable, ByVal detail As DataTable, ByVal extra As DataTable, ByVal row As DataRow) As DataTable
        If detail Is Nothing Then Return Nothing
        If row Is Nothing OrElse Not detail.Columns.Contains("ID_DT") Then Return detail
        Dim dv As New DataView(detail, "ID_DT = " & CInt(IsNull(row("ID_DT"), 0)), "", DataViewRowState.CurrentRows)
        Return dv.ToTable()
    End Function

    ''' <summary>Keeps what the print button hands to ToExcel: rows, their description table, title and note.</summary>
    Private Sub CapNhatLenForm(ByVal ketQua As DataTable, ByVal moTa As DataTable, ByVal subTitle1 As String, ByVal subTitle2 As String, ByVal title As String, ByVal widths As String, ByVal ratios As String, ByVal note As String)
        m_InKetQua = ketQua
        m_InMoTa = moTa
        m_InTieuDe = title
        m_InGhiChu = note
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        m_InMoTa = TaoTblExportExcel(dataEditDMNV)
        ToExcel(m_QuaTrinhBHXHTable, If(m_InMoTa, m_QuaTrinhBHXHTable), m_InTieuDe, lblNV.Text, "", "", "", m_InGhiChu)
    End Sub
#End Region

#Region "Commands (their own piece is obfuscated and stays out)"
    Private Sub cboDonVi_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboDonVi.SelectedValueChanged
        If Not m_OnLoad Then Exit Sub
        If KiemTraDonViHienTai() Then LoadBoPhan()
    End Sub

    Private Sub BoPhanMainControl_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles BoPhanMainControl.AfterSelect
        c1gDanhSach_Load()
    End Sub

    Private Sub c1gDanhSach_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1gDanhSach.AfterRowColChange
        flCtlMain2.DataSource = m_DanhSachTable
        flTblCtlMain2.DataSource = m_QuaTrinhBHXHTable
        LoadThongTinBHXH()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        EditMode = EActionState.actionStateNew
        CapNhatTrangThai()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        EditMode = EActionState.actionStateUpdate
        m_IsEditMode = True
        CapNhatTrangThai()
    End Sub

    Private Sub btnXoa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If m_ID_DT = 0 OrElse m_ID_BHXH = 0 Then Exit Sub
        If ShowMessage("Bạn có chắc là sẽ xóa hết quá trình BHXH của " & lblNV.Text & " không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
        bit2QtrBHXH.Delete_QTBHXH(m_ID_BHXH)
        LoadThongTinBHXH()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            grvQuaTrinhBHXH.FinishEditing(False)
            If Not KiemTraDuLieuBatBuoc() Then Exit Sub
            LayThongTinBHXH()
            bit2NhanSuBHXH.ID_DT = m_ID_DT
            If m_ID_BHXH = 0 Then
                bit2NhanSuBHXH.Insert()
                m_ID_BHXH = bit2NhanSuBHXH.ID_BHXH
            Else
                bit2NhanSuBHXH.ID_BHXH = m_ID_BHXH
                bit2NhanSuBHXH.Update()
            End If
            If m_QuaTrinhBHXHTable IsNot Nothing Then
                For Each dr As DataRow In m_QuaTrinhBHXHTable.Rows
                    If dr.RowState = DataRowState.Added Then
                        If m_QuaTrinhBHXHTable.Columns.Contains("ID_DT") Then dr("ID_DT") = m_ID_DT
                        If m_QuaTrinhBHXHTable.Columns.Contains("ID_BHXH") Then dr("ID_BHXH") = m_ID_BHXH
                    End If
                Next
                Db.SaveTable(m_QuaTrinhBHXHTable, "bit2QTrBHXH", "ID_QTBHXH")
            End If
            For Each id As String In If(m_ListID_QT_BH, New ArrayList)
                bit2QtrBHXH.Delete(CInt(id))
            Next
            EditMode = 0
            m_IsEditMode = False
            LoadThongTinBHXH()
        Catch ex As Exception
            LogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        If m_QuaTrinhBHXHTable IsNot Nothing Then m_QuaTrinhBHXHTable.RejectChanges()
        EditMode = 0
        m_IsEditMode = False
        LoadThongTinBHXH()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        c1gDanhSach_Load()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region
End Class
