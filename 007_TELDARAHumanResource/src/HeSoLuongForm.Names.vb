''' <summary>
''' What HeSoLuongForm's pieces call and no piece writes: the form state, showing and taking
''' back the current coefficient, its check, the grid helpers, and the unsaved-data question.
''' </summary>
Partial Public Class HeSoLuongForm
    ''' <summary>The form state: 21 adding, 31 editing (FormBase16's codes), anything else viewing.</summary>
    Private Action As Integer

    Private Enum eSTATE As Integer
        Viewing = 0
        Adding = 21
        Editing = 31
    End Enum

    Private ReadOnly Property State As eSTATE
        Get
            Return CType(If(Action = 21 OrElse Action = 31, Action, 0), eSTATE)
        End Get
    End Property

    ''' <summary>An export window opened from the list; none is open unless one was assigned.</summary>
    Private ExcelReportControl As Object

    Private ReadOnly Property ErrProvider As ErrorProvider
        Get
            Return erHoSo
        End Get
    End Property

    Private Function MsgUnsavedData() As String
        Return "Dữ liệu đang sửa chưa được lưu. Bạn có muốn bỏ qua các thay đổi?"
    End Function

    ''' <summary>Shows the current coefficient; the fields are editable only while adding or editing.</summary>
    Private Sub ShowData()
        cmbNgach.SelectedValue = HeSoLuong.ID_NGACH_LUONG
        cmbID_BAC_LUONG.SelectedValue = HeSoLuong.ID_BAC_LUONG
        txtHE_SO_LUONG.Value = HeSoLuong.HE_SO_LUONG
        Dim editing As Boolean = (Action = 21 OrElse Action = 31)
        cmbNgach.Enabled = editing
        cmbID_BAC_LUONG.Enabled = editing
        txtHE_SO_LUONG.Enabled = editing
    End Sub

    ''' <summary>Takes the edited values back into the current coefficient.</summary>
    Private Sub SyncData()
        DTNGACHLUONG = HeSoLuong
        LoadHSL()
    End Sub

    Private Function ValidateData() As Boolean
        DTNGACHLUONG = HeSoLuong
        Return Load_Data_To_DevelopSystem()
    End Function

    Private Sub SetRowData(ByVal row As C1.Win.C1FlexGrid.Row, ByVal item As bit1HeSoLuong)
        Dim grid As C1.Win.C1FlexGrid.C1FlexGridBase = grdDetail
        If grid.Cols.Contains("ID_HE_SO_LUONG") Then row("ID_HE_SO_LUONG") = item.ID_HE_SO_LUONG
        If grid.Cols.Contains("ID_NGACH_LUONG") Then row("ID_NGACH_LUONG") = item.ID_NGACH_LUONG
        If grid.Cols.Contains("ID_BAC_LUONG") Then row("ID_BAC_LUONG") = item.ID_BAC_LUONG
        If grid.Cols.Contains("HE_SO_LUONG") Then row("HE_SO_LUONG") = item.HE_SO_LUONG
    End Sub

    Private Sub SetupC1FlexGrid(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid)
        grid.AllowEditing = False
        grid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
    End Sub

    Private Sub FillDataToGrid(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal table As DataTable)
        grid.DataSource = table
        If lblCount IsNot Nothing AndAlso table IsNot Nothing Then lblCount.Text = table.Rows.Count.ToString()
    End Sub

    Private Sub InitC1FlexGrid(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal columns As String, ByVal mode As AutoSizeModeEnum)
        grid.AutoSizeColumns(columns, mode)
    End Sub

    ''' <summary>
    ''' The layout's controls under the names the pieces use: its two combos and number box hold the pay scale,
    ''' the grade step and the coefficient (labelled so), its error provider and Close button are the form's;
    ''' add, edit, delete, save and cancel (which the layout lacks) join its toolbar, whose other buttons have no
    ''' command here and are hidden.
    ''' </summary>
    Private Sub NoiDieuKhien()
        cmbNgach = cboDonVi
        cmbID_BAC_LUONG = txtMaCB
        txtHE_SO_LUONG = txtFilter
        erHoSo = ErrorProvider1
        btnClose = cmdClose
        Label2.Text = "Ngạch lương"
        Label1.Text = "Bậc lương"
        lblHoDem.Text = "Hệ số lương"
        Me.Text = "Hệ số lương"
        For Each b As ToolStripItem In New ToolStripItem() {cmdFilter, cmdChot, cmdPrintThongBao, cmdCustomized, cmdOpen, cmdExportTemplates, cmdImport, cmdExport, lbPageIndex}
            b.Visible = False
        Next
        btnAdd = New ToolStripButton("Thêm") : btnEdit = New ToolStripButton("Sửa") : btnDelete = New ToolStripButton("Xóa")
        btnSave = New ToolStripButton("Lưu") : btnCancel = New ToolStripButton("Hủy")
        For Each b As ToolStripItem In New ToolStripItem() {btnCancel, btnSave, btnDelete, btnEdit, btnAdd}
            ToolStrip1.Items.Insert(0, b)
        Next
    End Sub

    ''' <summary>Enter moves to the next field, as in the other forms.</summary>
    Private Sub Handled_EscapeControl(ByVal frm As Form, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            frm.SelectNextControl(frm.ActiveControl, True, True, True, True)
            e.Handled = True
        End If
    End Sub
End Class
