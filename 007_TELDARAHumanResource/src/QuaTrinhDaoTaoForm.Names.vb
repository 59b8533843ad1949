Imports TELDARA.Controls

''' <summary>
''' What QuaTrinhDaoTaoForm's pieces call and no piece writes: the controls under the names the code
''' reads joined to the layout's (employee grid, training grid, department tree, unit combo, name
''' label, count label, error icon), the edit buttons the layout's toolbar lacks, the form state
''' (read as TypeAction, FormMode and EditMode), messages, saving the training rows, and the
''' commands (load, add, edit, delete, cancel, close) whose piece reads hidden strings and stays out.
''' </summary>
Partial Public Class QuaTrinhDaoTaoForm

    ''' <summary>Called at the end of InitializeComponent: the code's names for the layout's controls, and the edit buttons.</summary>
    Private Sub InitLayoutNames()
        c1gDanhSach = GridData
        c1gChiTiet = tbtxtNhom
        ctrBoPhan = richTextBox1
        ctrDonVi = tbddlTinhTrangNB
        lblNV = Label11
        LblQT_Daotao = lblTitle5
        Label1 = Label6
        ErrorProvider1 = tip1
        ToolStrip = ToolStrip1
        lblCount = lblTitle1
        btnAdd = New ToolStripButton("Thêm")
        btnEdit = New ToolStripButton("Sửa")
        btnDelete = New ToolStripButton("Xóa")
        btnSave = New ToolStripButton("Lưu")
        btnCancel = New ToolStripButton("Hủy")
        btnDong = New ToolStripButton("Đóng")
        ToolStrip1.Items.AddRange(New ToolStripItem() {btnAdd, btnEdit, btnDelete, btnSave, btnCancel, btnDong})
    End Sub

    Private Property c1gQTDT As GridControl
        Get
            Return c1gChiTiet
        End Get
        Set(ByVal value As GridControl)
            c1gChiTiet = value
        End Set
    End Property

    Private Property trvBP As TreeViewControl
        Get
            Return ctrBoPhan
        End Get
        Set(ByVal value As TreeViewControl)
            ctrBoPhan = value
        End Set
    End Property

    Private Property cmbID_DV As BitsComboBox
        Get
            Return ctrDonVi
        End Get
        Set(ByVal value As BitsComboBox)
            ctrDonVi = value
        End Set
    End Property

    Private Property btnClose As ToolStripButton
        Get
            Return btnDong
        End Get
        Set(ByVal value As ToolStripButton)
            btnDong = value
        End Set
    End Property

    Private ReadOnly Property lblTongSo As ToolStripLabel
        Get
            Return lblCount
        End Get
    End Property

    Private ReadOnly Property txtNoiDung As Label
        Get
            Return lblNV
        End Get
    End Property

    Private ReadOnly Property lblNhanVien As Label
        Get
            Return lblNV
        End Get
    End Property

    Private ReadOnly Property errThongBao As ErrorProvider
        Get
            Return ErrorProvider1
        End Get
    End Property

    Private NotInheritable Class NsMain
        Public Shared Function GetID_BP_DefaultLogin() As Integer
            Return GetDefaultID_BP()
        End Function
    End Class

    ''' <summary>The form states, with FormBase16's codes: 21 adding, 31 editing.</summary>
    Private Enum FormActionType
        View_Type = 0
        New_Type = 21
        Accept_Type = 31
    End Enum

    Private Property TypeAction As FormActionType

    Private Property EditMode As Integer
        Get
            Return CInt(TypeAction)
        End Get
        Set(ByVal value As Integer)
            TypeAction = CType(value, FormActionType)
        End Set
    End Property

    Private ReadOnly Property FormMode As Integer
        Get
            Return EditMode
        End Get
    End Property

    Private Sub SetFormStatus(ByVal trangThai As Integer)
        EditMode = trangThai
    End Sub

    Private Sub SetButtonState(ByVal mode As Integer)
        SetTrangThai(mode)
    End Sub

    Private Sub LockUnlockFields(ByVal enabled As Boolean, ByVal c1 As Object, ByVal c2 As Object, ByVal c3 As Object, ByVal c4 As Object, ByVal c5 As Object, ByVal c6 As Object, ByVal c7 As Object, ByVal c8 As Object, ByVal c9 As Object)
        SetEnabled(enabled, c1, c2, c3, c4, c5, c6, c7, c8, c9)
    End Sub

    Private Sub ShowHideFields(ByVal visible As Boolean, ByVal c1 As Object, ByVal c2 As Object, ByVal c3 As Object, ByVal c4 As Object, ByVal c5 As Object, ByVal c6 As Object, ByVal c7 As Object, ByVal c8 As Object, ByVal c9 As Object)
        SetVisible(visible, c1, c2, c3, c4, c5, c6, c7, c8, c9)
    End Sub

    Private Sub SetFormInfo(ByVal grid As GridControl, ByVal columns As String, ByVal mode As AutoSizeModeEnum)
        grid.AutoSizeColumns(columns, mode)
    End Sub

    Private Sub MessageBoxShow(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        Fx.Alert(text, seconds, icon, align)
    End Sub

    Private Function MessageBoxShow(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
        Return Fx.ThongBao(text, buttons, icon, align, caption, defaultButton)
    End Function

    ''' <summary>Asks before saving; True when the user answers Yes.</summary>
    Private Function IsFromConfirm() As Boolean
        Return Fx.ThongBao("Bạn có muốn lưu quá trình đào tạo của " & lblNV.Text & " không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes
    End Function

    Private Function mControlGotFocus(ByVal ctrl As Control) As Boolean
        Return ctrl.ContainsFocus
    End Function

    ''' <summary>Writes the changed training rows to their table (key ID_QTDT); returns the rows written.</summary>
    Private Function UpdateTable(ByVal name As String, ByVal table As DataTable, ByVal parameters As Object) As Integer
        Return Db.SaveTable(table, "DT_QuaTrinh", "ID_QTDT")
    End Function

    Private Function LaySoCot(ByVal dt As DataTable) As Integer
        Return GetColumnCount(dt)
    End Function

    Private Function LaySoDong(ByVal dt As DataTable) As Integer
        Return GetRowCount(dt)
    End Function

    ''' <summary>The employee picked in the list, read by column name ("" for a column the list lacks).</summary>
    Private ReadOnly Property CurrentEmployee As EmployeeRow
        Get
            Dim row As DataRow = Nothing
            If c1gDanhSach.Row >= c1gDanhSach.Rows.Fixed Then row = TryCast(c1gDanhSach.Rows(c1gDanhSach.Row).DataSource, DataRowView)?.Row
            Return New EmployeeRow(row)
        End Get
    End Property

    Private NotInheritable Class EmployeeRow
        Private ReadOnly m_Row As DataRow
        Public Sub New(ByVal row As DataRow)
            m_Row = row
        End Sub
        Public ReadOnly Property Data(ByVal column As String) As Object
            Get
                If m_Row Is Nothing OrElse Not m_Row.Table.Columns.Contains(column) Then Return ""
                Return m_Row(column)
            End Get
        End Property
    End Class

    ''' <summary>Opens the report designer on this form's print template (the report runner's).</summary>
    Private NotInheritable Class _UTILS
        Public NotInheritable Class ExportUtils
            Public Shared Sub OpenReportDesign(ByVal formName As String, ByVal id As Integer, ByVal kind As Integer, ByVal subId As Integer)
                Fx.Alert(formName, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End Sub
        End Class
    End Class

    Public Overrides Function ActionLoadData() As Boolean
        LoadChiTiet()
        Return True
    End Function

#Region "Training table columns"
    Private Const XML_QUATRINHDAOTAO As String = "QuaTrinhDaoTao"
    Private Const XML_HOCVIEN As String = "HocVien"
    Private Const COLUMN_KEY_DAOTAO As String = "ID_DT"
    Private Const COLUMN_KEY_DONVI As String = "ID_DV"
    Private Const COLUMN_TAILIEUDAOTAO_TEN As String = "ND_DT"
    Private Const CAPTION_TAILIEUDAOTAO_TEN As String = "Nội dung đào tạo"
    Private Const COLUMN_NGAYDAOTAO As String = "NGAYBD_DT"
    Private Const CAPTION_NGAYDAOTAO As String = "Ngày đào tạo"
    Private Const COLUMN_TENDONVI As String = "TEN_DV"
    Private Const CAPTION_TENDONVI As String = "Tên đơn vị"
    Private Const COLUMN_LOAIDAOTAO_TEN As String = "TEN_LHDT"
    Private Const CAPTION_LOAIDAOTAO_TEN As String = "Loại hình đào tạo"
    Private Const COLUMN_TUNGAY As String = "NGAYBD_DT"
    Private Const CAPTION_TUNGAY As String = "Từ ngày"
    Private Const COLUMN_DENNGAY As String = "NGAYKT_DT"
    Private Const CAPTION_DENNGAY As String = "Đến ngày"
    Private Const COLUMN_MANHANVIEN As String = "MA_DT"
    Private Const CAPTION_MANHANVIEN As String = "Mã nhân viên"
    Private Const COLUMN_HOTEN As String = "HO_TEN"
    Private Const CAPTION_HOTEN As String = "Họ tên"
    Private Const COLUMN_DIEM As String = "DIEM"
    Private Const CAPTION_DIEM As String = "Điểm"
    Private Const COLUMN_GIOITINH As String = "GIOI_TINH"
    Private Const CAPTION_GIOITINH As String = "Giới tính"
#End Region

#Region "Commands (their own piece reads hidden strings and stays out)"
    Private Sub QuaTrinhDaoTaoForm_Init(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        LoadDonVi()
        SetTrangThai(0)
    End Sub

    Private Sub ctrDonVi_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ctrDonVi.SelectedValueChanged
        If KiemTraDonVi() Then LoadBoPhan()
    End Sub

    Private Sub ctrBoPhan_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles ctrBoPhan.AfterSelect
        c1gDanhSach_Load()
    End Sub

    Private Sub c1gDanhSach_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1gDanhSach.AfterRowColChange
        LoadChiTiet()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        SetTrangThai(FormActionType.New_Type)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        SetTrangThai(FormActionType.Accept_Type)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If m_ID_DT = 0 Then Exit Sub
        If Fx.ThongBao("Bạn có chắc là sẽ xóa hết quá trình đào tạo của " & lblNV.Text & " không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
        Me.bit2QTrDaoTao.Delete_AllQTCT(m_ID_DT)
        LoadChiTiet()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        If moTraCuuTable IsNot Nothing Then moTraCuuTable.RejectChanges()
        SetTrangThai(FormActionType.View_Type)
    End Sub

    Private Sub btnDong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDong.Click
        Me.Close()
    End Sub
#End Region
End Class
