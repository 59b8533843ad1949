' Drives a cascading browse of health-check history: LoadDonVi fills the unit combo, LoadBoPhan
' builds the department tree for that unit, c1gDanhSach_Load lists people for the unit and
' department, and LoadQuaTrinh shows the selected person's check history in GridChiTiet. Each
' loader returns at once while m_ready is False, clears it while it works, and sets it back to
' True before calling the next step. The remembered IDs m_ID_DV, m_ID_BP and m_ID_DT let each
' reload select the previous unit, department and person again. SetFormMode switches the screen
' between browsing and editing the history grid.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary

Partial Public Class QuaTrinhKhamSucKhoeForm
    Inherits FormBase16

    ''' <summary>
    ''' Supplies the people list for a unit and department pair.
    ''' </summary>
    Private thongTin As New ThongTinNhanSuClass

    ''' <summary>
    ''' Supplies the department rows for a unit.
    ''' </summary>
    Private boPhanBUS As New BoPhanClass
    ''' <summary>
    ''' Guards against re-entry. A loader that runs while another is still binding controls does
    ''' nothing.
    ''' </summary>
    Private m_ready As Boolean
    ''' <summary>
    ''' Holds the history rows bound to GridChiTiet. LoadQuaTrinh also assigns the same table to
    ''' dtKhamSucKhoe.
    ''' </summary>
    Private dtQuaTrinh As DataTable

    ''' <summary>
    ''' Returns True at once when the chosen unit is the user's own unit or the user type is 64;
    ''' otherwise the combo is reset to the user's unit and the result is False.
    ''' </summary>
    Private Function validateSave() As Boolean
        Dim idDonVi As Integer = GetID_DonViNguoiDung()
        Dim loaiNguoiDung As Integer = GetLoaiNguoiDung()
        If idDonVi = cboCorporationID.SelectedValue OrElse loaiNguoiDung = 64 Then
            Return True
        End If
        cboCorporationID.Value = idDonVi
        Return False
    End Function

    Public Sub LoadDonVi()
        ' Cleared so that any loader reached while the combo is rebound returns early.
        Me.m_ready = False
        cboCorporationID.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        cboCorporationID.VisibleColumns = New String() {"", ""}
        cboCorporationID.DisplayMember = "TEN_DV"
        cboCorporationID.ValueMember = "ID_DV"
        cboCorporationID.DataSource = New DonViClass().LoadTable()
        If cboCorporationID.Items.Count > 0 Then
            ' Restores a previously set unit. If that ID is not in the list, the index stays -1
            ' and the first unit is used instead.
            If m_ID_DV <> 0 Then
                cboCorporationID.SelectedValue = m_ID_DV
            End If
            If cboCorporationID.SelectedIndex = -1 Then
                cboCorporationID.SelectedIndex = 0
            End If
        End If
        ' Must be True before LoadBoPhan, or it would return without loading.
        Me.m_ready = True
        LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        Dim dtbBoPhan As DataTable
        Dim node As Object
        If Not Me.m_ready Then
            Return
        End If
        Me.m_ready = False
        ' With no unit selected, departments are loaded for ID 0.
        m_ID_DV = 0
        If cboCorporationID.SelectedIndex <> -1 Then
            m_ID_DV = CInt(cboCorporationID.SelectedValue)
        End If
        dtbBoPhan = boPhanBUS.LoadTableByDonVi(m_ID_DV)
        Me.TreeViewMaDonVi.Nodes.Clear()
        Me.TreeViewMaDonVi.AddTreeNode(dtbBoPhan, LanguageKey.TenDonVi, LanguageKey.ID_BP, LanguageKey.MaDonVi)
        ' Uses the stored m_ID_BP before the ID_BP getter overwrites it, so the earlier department
        ' is selected again in the rebuilt tree.
        If m_ID_BP <> 0 Then
            node = TreeViewMaDonVi.SearchNode(m_ID_BP, TreeViewMaDonVi.Nodes, Nothing)
            If Not node Is Nothing Then
                TreeViewMaDonVi.SelectedNode = CType(node, TreeNode)
            End If
        End If
        ' Set before the grid load, which checks the same flag.
        Me.m_ready = True
        TreeViewMaDonVi.ExpandAll()
        c1gDanhSach_Load()
    End Sub

    Public Property ID_DV() As Integer
        Get
            Return m_ID_DV
        End Get
        Set(ByVal value As Integer)
            m_ID_DV = value
        End Set
    End Property

    Public ReadOnly Property ID_BP() As Integer
        Get
            ' The getter has a side effect: it replaces m_ID_BP with the selected node's ID_BP,
            ' and with 0 when no node is selected or the value is null.
            m_ID_BP = 0
            If Not Me.TreeViewMaDonVi.SelectedNode Is Nothing Then
                m_ID_BP = CInt(IsNull(Me.TreeViewMaDonVi.SelectedRow("ID_BP"), 0))
            End If
            Return m_ID_BP
        End Get
    End Property

    Public Sub c1gDanhSach_Load()
        Dim dtb As DataTable
        If Not Me.m_ready Then
            Return
        End If
        Me.m_ready = False
        ' Calling ID_BP here also refreshes m_ID_BP from the current tree selection.
        dtb = thongTin.LoadGrid(ID_DV, ID_BP)
        ' Drawing is suspended while the grid is rebound and auto-sized.
        GridControl.Redraw = False
        GridControl.DataSource = dtb
        FormatGrid(GridControl, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
        GridControl.Redraw = True
        GridControl.SelectionMode = SelectionModeEnum.Default
        Me.m_ready = True
        ' Selects the previously chosen record again by its ID_DT; LoadQuaTrinh
        ' then replaces m_ID_DT with the current row's ID.
        If m_ID_DT <> 0 Then
            GridControl.Select(GridControl.FindRow(m_ID_DT, GridControl.Rows.Fixed, GridControl.Cols(LanguageKey.ID_DT).Index, False), GridControl.Cols.Fixed + 1)
        End If
        ' The label shows the number of people returned, not counting the grid's fixed rows.
        lblCalcResult.Text = dtb.Rows.Count.ToString()
        LoadQuaTrinh()
    End Sub

    Private Sub LoadQuaTrinh()
        If Not m_ready Then
            Return
        End If
        m_ready = False
        m_ID_DT = 0
        ' Example: with Rows.Count 1 and one fixed row there are 0 data rows, so the name box is
        ' blanked and m_ID_DT stays 0.
        If Me.GridControl.Row = -1 OrElse GridControl.Rows.Count - GridControl.Rows.Fixed <= 0 Then
            Me.txtKetQua.Text = ""
        Else
            ' The ID is read from Row while the name is read from RowSel.
            m_ID_DT = CInt(GridControl.GetData(GridControl.Row, LanguageKey.ID_DT))
            Me.txtKetQua.Text = CStr(GridControl.GetData(GridControl.RowSel, LanguageKey.TEN_DT))
        End If
        dtQuaTrinh = HRM_QTrTTSK.LoadID_DT(m_ID_DT) : dtKhamSucKhoe = dtQuaTrinh
        GridChiTiet.DataSource = dtQuaTrinh
        FormatGrid(GridChiTiet, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
        ' Buttons 6 and 4 are enabled only when a person is selected. Button 5 is enabled only
        ' when that person has at least one history row.
        If m_ID_DT = 0 Or IsDBNull(m_ID_DT) Then
            UpdateSubFormControl(False, ToolStripButton6, ToolStripButton4, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            UpdateSubFormControl(True, ToolStripButton6, ToolStripButton4, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
        If dtQuaTrinh.Rows.Count > 0 Then
            UpdateSubFormControl(True, ToolStripButton5, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            UpdateSubFormControl(False, ToolStripButton5, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
        m_ready = True
    End Sub

    Public Sub Clear()
        Dim key, number As Integer
        number = GridChiTiet.Rows.Count - 1
        ' Starts at row 1, so the first row is treated as the fixed header. Rows are unhidden and
        ' emptied, not removed; with a row count of 1 the loop does not run.
        For key = 1 To number
            If Not GridChiTiet.Rows(key).Visible Then
                GridChiTiet.Rows(key).Visible = True
            End If
            GridChiTiet.Rows(key).Clear(ClearFlags.Content)
        Next
    End Sub

    Private Sub GanDuLieu(ByVal key As Integer, ByVal value As Integer)
        ' Creates a new record object whose ID is value, taking ID_DT and ID_NV from the current
        ' GridChiTiet row.
        HRM_QTrTTSK = New bit2QtrKhamSucKhoe
        With HRM_QTrTTSK
            .IDQtrKhamSucKhoe = value
            .ID_DT = CLng(GridChiTiet.GetData(GridChiTiet.Row, LanguageKey.ID_DT))
            .ID_NV = CStr(GridChiTiet.GetData(GridChiTiet.Row, LanguageKey.ID_NV))
        End With
    End Sub

    Private Sub SetFormMode(ByVal key As Integer)
        SetMode(key)
        ' While a record is being added or updated, the tree and person grid are locked so the
        ' selection cannot change. The history grid becomes editable and focuses its third
        ' non-fixed column.
        If GetMode = EActionState.actionStateNew Or GetMode = EActionState.actionStateUpdate Then
            Me.TreeViewMaDonVi.Enabled = False
            Me.GridControl.Enabled = False
            Me.GridChiTiet.AllowEditing = True
            Me.GridChiTiet.AllowAddNew = True
            Me.GridChiTiet.Focus()
            Me.GridChiTiet.Select(GridChiTiet.Row, GridChiTiet.Cols.Fixed + 2)
            SetControlsVisible(False, ToolStripButton6, ToolStripButton5, ToolStripButton4, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(True, ToolStripButton3, ToolStripButton2, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            Me.TreeViewMaDonVi.Enabled = True
            Me.GridControl.Enabled = True
            Me.GridChiTiet.AllowEditing = False
            Me.GridChiTiet.AllowAddNew = False
            ' Leaving edit mode clears validation marks and restores the browse buttons.
            Me.ErrorProvider1.Clear()
            SetControlsVisible(True, ToolStripButton6, ToolStripButton5, ToolStripButton4, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(False, ToolStripButton3, ToolStripButton2, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub
End Class
