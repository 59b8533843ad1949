Imports TELDARA.Controls
Imports C1.Win.C1Command
Imports C1.Win.TreeView

''' <summary>
''' What QuaTrinhLuongForm's pieces call and no piece writes. No piece holds its layout: here
''' InitializeComponent creates the controls its pieces declare (department tree, staff list, the
''' salary-history and concurrent-post tabs, toolbar); the names the pieces read in their other
''' namings are joined to them. The loading piece (.2) reads its texts through hidden-string lookups and
''' stays out, so the department tree, staff list and the employee's two tables are loaded here. Also:
''' the form status, messages, saving, contract dates, the app mode and the salary-change defaults.
''' </summary>
Partial Public Class QuaTrinhLuongForm

    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        ErrorProvider1 = New ErrorProvider(components) With {.ContainerControl = Me}
        LblQT_Daotao = New Label() With {.Name = "LblQT_Daotao", .Dock = DockStyle.Top, .Height = 30, .Text = "Quá trình lương", .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font(Me.Font, FontStyle.Bold)}
        Label1 = New Label() With {.Text = "Bộ phận", .Dock = DockStyle.Top, .Height = 16}
        C1TreeView1 = New C1TreeView() With {.Name = "C1TreeView1", .Dock = DockStyle.Top, .Height = 220}
        c1gDanhSach = New GridControl() With {.Name = "c1gDanhSach", .Dock = DockStyle.Fill, .AllowEditing = False}
        SplitContainer1 = New SplitContainer() With {.Name = "SplitContainer1", .Dock = DockStyle.Fill}
        SplitContainer1.Panel1.Controls.AddRange(New Control() {c1gDanhSach, C1TreeView1, Label1})

        lblNV = New Label() With {.Name = "lblNV", .Dock = DockStyle.Top, .Height = 22, .ForeColor = Color.DarkBlue}
        c1tpMain = New C1DockingTab() With {.Name = "c1tpMain", .Dock = DockStyle.Fill}
        C1TP_HSLC = New C1DockingTabPage() With {.Name = "C1TP_HSLC", .Text = "Quá trình lương"}
        C1TP_HSLTN = New C1DockingTabPage() With {.Name = "C1TP_HSLTN", .Text = "Kiêm nhiệm"}
        _GridMain = New GridControl() With {.Name = "_GridMain", .Dock = DockStyle.Fill, .AllowEditing = False}
        grdDetails2 = New GridControl() With {.Name = "grdDetails2", .Dock = DockStyle.Fill, .AllowEditing = False}
        C1TP_HSLC.Controls.Add(_GridMain)
        C1TP_HSLTN.Controls.Add(grdDetails2)
        c1tpMain.TabPages.Add(C1TP_HSLC)
        c1tpMain.TabPages.Add(C1TP_HSLTN)
        SplitContainer1.Panel2.Controls.AddRange(New Control() {c1tpMain, lblNV})

        btnThem = New ToolStripButton("Thêm")
        btnSua = New ToolStripButton("Sửa")
        btnDelete = New ToolStripButton("Xóa")
        tsSave = New ToolStripButton("Lưu")
        btnCancel = New ToolStripButton("Hủy")
        btnPrint = New ToolStripButton("In") With {.Visible = False}
        btnRefresh = New ToolStripButton("Nạp lại")
        btnHelp = New ToolStripButton("Trợ giúp")
        btnOption = New ToolStripButton("Tùy chọn") With {.Visible = False}
        btnThoat = New ToolStripButton("Đóng")
        lblCount = New ToolStripLabel("0")
        ToolStrip = New ToolStrip() With {.Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden}
        ToolStrip.Items.AddRange(New ToolStripItem() {btnThem, btnSua, btnDelete, tsSave, btnCancel, btnPrint, btnRefresh, btnHelp, btnOption, btnThoat, lblCount})

        Me.SuspendLayout()
        Me.ClientSize = New Size(960, 600)
        Me.Controls.Add(SplitContainer1)
        Me.Controls.Add(LblQT_Daotao)
        Me.Controls.Add(ToolStrip)
        SplitContainer1.Size = Me.ClientSize : SplitContainer1.SplitterDistance = 260 ' once it has the form's width
        SplitContainer1.BringToFront()
        Me.KeyPreview = True
        Me.Name = "QuaTrinhLuongForm"
        Me.Text = "Quá trình lương"
        Me.ResumeLayout(False)
    End Sub

#Region "Names joined to the controls"
    Private ReadOnly Property EmployeeTreeView As C1TreeView
        Get
            Return C1TreeView1
        End Get
    End Property

    Private ReadOnly Property grdFrom As GridControl
        Get
            Return c1gDanhSach
        End Get
    End Property

    Private ReadOnly Property UltraGridDanhMuc As GridControl
        Get
            Return c1gDanhSach
        End Get
    End Property

    Private ReadOnly Property grdGroupDisplay As GridControl
        Get
            Return _GridMain
        End Get
    End Property

    Private ReadOnly Property c1gLuong As GridControl
        Get
            Return _GridMain
        End Get
    End Property

    Private ReadOnly Property UltraGridChiTiet As GridControl
        Get
            Return _GridMain
        End Get
    End Property

    Private ReadOnly Property c1gLuongTN As GridControl
        Get
            Return grdDetails2
        End Get
    End Property

    Private ReadOnly Property grdPhuCap As GridControl
        Get
            Return grdDetails2
        End Get
    End Property

    Private ReadOnly Property c1TabMain As C1DockingTab
        Get
            Return c1tpMain
        End Get
    End Property

    Private ReadOnly Property ExThongTin As C1DockingTab
        Get
            Return c1tpMain
        End Get
    End Property

    Private ReadOnly Property tabLuong As C1DockingTabPage
        Get
            Return C1TP_HSLC
        End Get
    End Property

    Private ReadOnly Property Tab1 As C1DockingTabPage
        Get
            Return C1TP_HSLC
        End Get
    End Property

    Private ReadOnly Property tabLuongTN As C1DockingTabPage
        Get
            Return C1TP_HSLTN
        End Get
    End Property

    Private ReadOnly Property Tab4 As C1DockingTabPage
        Get
            Return C1TP_HSLTN
        End Get
    End Property

    Private ReadOnly Property txtHoTen As Label
        Get
            Return lblNV
        End Get
    End Property

    Private ReadOnly Property txtMaSoNhanVien As Label
        Get
            Return lblNV
        End Get
    End Property

    Private ReadOnly Property btnLuu As ToolStripButton
        Get
            Return tsSave
        End Get
    End Property

    Private ReadOnly Property btnXoa As ToolStripButton
        Get
            Return btnDelete
        End Get
    End Property

    Private ReadOnly Property tsXoa As ToolStripButton
        Get
            Return btnDelete
        End Get
    End Property

    Private ReadOnly Property btnHuy As ToolStripButton
        Get
            Return btnCancel
        End Get
    End Property

    Private ReadOnly Property tsHuy As ToolStripButton
        Get
            Return btnCancel
        End Get
    End Property
#End Region

#Region "State, user and messages"
    ''' <summary>21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property FormStatus As Integer

    Private Property IsLoading As Boolean

    Private Property mFlagLoadingForm As Boolean
        Get
            Return IsLoading
        End Get
        Set(ByVal value As Boolean)
            IsLoading = value
        End Set
    End Property

    Private Sub SetStatus(ByVal value As Integer)
        FormStatus = value
    End Sub

    Private Sub SetControlStatus(ByVal value As Integer)
        ChangeStatus(value)
    End Sub

    ''' <summary>SetVisible with the visibility first and no form (as the status piece calls it).</summary>
    Private Overloads Sub SetButtonsVisible(ByVal visible As Boolean, ByVal c1 As Object, ByVal c2 As Object, ByVal c3 As Object, ByVal c4 As Object, ByVal c5 As Object, ByVal c6 As Object, ByVal c7 As Object, ByVal c8 As Object, ByVal c9 As Object)
        SetVisible(visible, c1, c2, c3, c4, c5, c6, c7, c8, c9)
    End Sub

    Private Function CheckDataLuong() As Boolean
        Return CheckDataTable1()
    End Function

    Private Function CheckDataLuongTN() As Boolean
        Return CheckDataTable2()
    End Function

    Private Function isFormEnable(ByVal grid As GridControl) As Boolean
        Return grid.Enabled AndAlso grid.AllowEditing
    End Function

    Private Function isFormReadOnly(ByVal grid As GridControl) As Boolean
        Return Not grid.AllowEditing
    End Function

    Private Sub ImxMessageBox(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton)
        Fx.ThongBao(text, buttons, icon, align, caption, defaultButton)
    End Sub

    Private Sub writeException(ByVal source As String, ByVal ex As Exception)
        LogService.Error(source, ex)
    End Sub

    Private Const NotifyTitle As String = "Thông báo: "

    Private NotInheritable Class NotifyHelper
        Public Const ErrorPrefix As String = "Lỗi: "
        Public Shared Sub Show(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
            Fx.Alert(text, seconds, icon, align)
        End Sub
    End Class

    Private NotInheritable Class Globals
        Public Shared ReadOnly Property ID_BP As Integer
            Get
                Return GetDefaultID_BP()
            End Get
        End Property
    End Class

    ''' <summary>The program runs as the human-resources application.</summary>
    Private Enum AppMode
        HRM = 1
        Payroll = 2
    End Enum

    Private Function getAppMode() As AppMode
        Return AppMode.HRM
    End Function

    ''' <summary>Keeps the decision list for a grid column's editor (read back through the editor's Tag).</summary>
    Private Sub setStyleDataSource(ByVal style As C1.Win.C1FlexGrid.CellStyle, ByVal view As DataView)
        For Each col As C1.Win.C1FlexGrid.Column In _GridMain.Cols
            If col.Style Is style AndAlso col.Editor IsNot Nothing Then col.Editor.Tag = view
        Next
    End Sub

    ''' <summary>Writes the changed salary-change rows (both tabs hold rows of QD_TANGLUONG); returns the rows written.</summary>
    Private NotInheritable Class DataAccess
        Public Shared Function UpdateTable(ByVal name As String, ByVal table As DataTable, ByVal parameters As Object) As Integer
            Return Db.SaveTable(table, "QD_TANGLUONG", "ID_QTTGL")
        End Function
    End Class

    Private NotInheritable Class DataProvider
        Public Shared Function ExecuteNonQuery(ByVal procedure As String, ByVal args As List(Of DbParameter)) As Integer
            Return Db.ExecuteNonQuery(procedure, args)
        End Function
    End Class
#End Region

#Region "Loading (the loading piece reads hidden strings and stays out)"
    Public Overrides Function ActionLoadData() As Boolean
        c1gDanhSach_Load()
        Return True
    End Function

    ''' <summary>The departments of the user's unit as a tree (key ID_BP under ID_BP_ME).</summary>
    Private Sub trvBPInit()
        With C1TreeView1
            .Columns.Clear()
            .Columns.Add(New C1TreeColumn With {.DisplayFieldName = "TEN_BP", .HeaderText = "Bộ phận"})
            .BindingInfo.KeyField = "ID_BP"
            .BindingInfo.ParentKeyField = "ID_BP_ME"
            .BindingInfo.DataSource = BoPhan.LoadTableByDonVi(SessionHelper.ID_DV)
        End With
    End Sub

    Private ReadOnly Property ID_BP As Integer
        Get
            If C1TreeView1.SelectedNodes.Length = 0 Then Return m_ID_BP
            Dim row As DataRow = TryCast(C1TreeView1.SelectedNodes(0).Tag, DataRow)
            If row Is Nothing Then Return m_ID_BP
            m_ID_BP = CIntDef(row("ID_BP"), 0)
            Return m_ID_BP
        End Get
    End Property

    Private Sub c1gDanhSach_Load()
        Dim dt As DataTable = ThongTinNhanSu.LoadDanhSach(SessionHelper.ID_DV, ID_BP)
        c1gDanhSach.DataSource = dt
        InitGrid(c1gDanhSach, "")
        lblCount.Text = If(dt Is Nothing, 0, dt.Rows.Count).ToString()
        If m_ID_DT <> 0 AndAlso dt IsNot Nothing AndAlso c1gDanhSach.Cols.Contains("ID_DT") Then
            Dim r As Integer = c1gDanhSach.FindRow(m_ID_DT, c1gDanhSach.Rows.Fixed, c1gDanhSach.Cols("ID_DT").Index, False)
            If r >= 0 Then c1gDanhSach.Select(r, c1gDanhSach.Cols.Fixed)
        End If
        Update1RowFlexgrid()
    End Sub

    ''' <summary>Loads the picked employee's salary changes and concurrent-post rows.</summary>
    Private Sub Update1RowFlexgrid()
        m_ID_DT = 0
        lblNV.Text = ""
        If c1gDanhSach.Row >= c1gDanhSach.Rows.Fixed AndAlso c1gDanhSach.Cols.Contains("ID_DT") Then
            m_ID_DT = CIntDef(c1gDanhSach(c1gDanhSach.Row, "ID_DT"), 0)
            If c1gDanhSach.Cols.Contains("HO_TEN") Then lblNV.Text = CStrSafe(c1gDanhSach(c1gDanhSach.Row, "HO_TEN"))
        End If
        dtQuaTrinhLuong = HRM_QTTGL.LoadID_DT(m_ID_DT)
        dtQuaTrinhLuongTN = HRM_QTTGL.LoadID_DT_KN(m_ID_DT)
        m_QuaTrinhLuong = dtQuaTrinhLuong
        m_QuaTrinhLuongTN = dtQuaTrinhLuongTN
        _GridMain.DataSource = dtQuaTrinhLuong
        grdDetails2.DataSource = dtQuaTrinhLuongTN
        ' Each column's style carries its name, the tag the edit handler reads.
        For Each col As C1.Win.C1FlexGrid.Column In _GridMain.Cols
            col.StyleNew.UserData = col.Name
        Next
        SetEnabled(m_ID_DT <> 0, btnThem, btnSua)
        SetEnabled(dtQuaTrinhLuong IsNot Nothing AndAlso dtQuaTrinhLuong.Rows.Count > 0, btnDelete)
    End Sub

    Private Sub initgridQTTGL()
        _GridMain.AllowEditing = False
        _GridMain.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
    End Sub

    Private Sub initGridPhu()
        grdDetails2.AllowEditing = False
        grdDetails2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
    End Sub

    Private Function saveQuaTrinhLuong() As Boolean
        Return SaveBang(_GridMain, dtQuaTrinhLuong, AddressOf CheckDataTable1)
    End Function

    Private Function savePhuCap() As Boolean
        Return SaveBang(grdDetails2, dtQuaTrinhLuongTN, AddressOf CheckDataTable2)
    End Function

    ''' <summary>Checks and writes a tab's changed rows; False when the check fails or writing throws.</summary>
    Private Function SaveBang(ByVal grid As GridControl, ByVal table As DataTable, ByVal check As Func(Of Boolean)) As Boolean
        If table Is Nothing Then Return True
        grid.FinishEditing(False)
        If table.GetChanges() Is Nothing Then Return True
        If Not check() Then Return False
        Try
            For Each dr As DataRow In table.Rows
                If dr.RowState <> DataRowState.Deleted AndAlso IsDBNull(dr("ID_DT")) Then dr("ID_DT") = m_ID_DT
            Next
            DataAccess.UpdateTable("", table, Nothing)
            Return True
        Catch ex As Exception
            writeException("SaveBang", ex)
            Fx.Alert(NotifyTitle & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return False
        End Try
    End Function

    Private Sub changeTab(ByVal sender As Object, ByVal e As EventArgs)
        Update1RowFlexgrid()
    End Sub

    Private Sub loadLuongTheoThoiDiem()
        Update1RowFlexgrid()
    End Sub
#End Region

#Region "Commands"
    Private Sub btnSua_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSua.Click
        If m_ID_DT = 0 Then Exit Sub
        FormStatus = EActionState.actionStateUpdate
        SetControlStatus(FormStatus)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        c1gDanhSach_Load()
    End Sub

    Private Sub c1gDanhSach_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1gDanhSach.AfterRowColChange
        If Not IsLoading AndAlso FormStatus = 0 Then Update1RowFlexgrid()
    End Sub
#End Region
End Class
