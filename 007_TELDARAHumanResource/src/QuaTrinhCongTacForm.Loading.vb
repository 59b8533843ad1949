' Loads a hierarchy of unit, department, record and detail data into this form's combos, tree and
' grids, one stage after another. LoadDonVi fills the unit combo and calls LoadBoPhan, which fills
' the department combo and tree and calls c1gDanhSach_Load. That method binds the main grid and
' calls LoadChiTiet, which binds the detail grid and sets the edit and delete buttons. The shared
' m_CanLoad flag is cleared while a stage rebinds controls, so any call to these stages made
' during the rebinding returns at once; each stage sets it back to True before calling the next
' one.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhCongTacForm
    Inherits FormBase16

    Private m_ThongTinNhanSu As New ThongTinNhanSuClass

    Private m_BoPhan As New BoPhanClass

    Private m_CanLoad As Boolean
    Private dtQuaTrinh As DataTable

    ''' <summary>
    ''' Returns True whenever the combo's value differs from SystemInfo.ID_DV; only when they match
    ''' does the result depend on SystemInfo.Quyen being 64.
    ''' </summary>
    Private Function KiemTraDonVi() As Boolean
        Dim idDonVi As Integer = SystemInfo.ID_DV
        Dim quyen As Integer = SystemInfo.Quyen
        If idDonVi <> ComboBox_HinhThucQuyetDinh_Id.SelectedValue Then
            Return True
        End If
        ComboBox_HinhThucQuyetDinh_Id.SelectedValue = idDonVi
        Return quyen = 64
    End Function

    Public Sub LoadDonVi()
        m_CanLoad = False
        Me.ComboBox_HinhThucQuyetDinh_Id.DataSourceType = BitsComboBox.enmDataSourceType.Program
        Me.ComboBox_HinhThucQuyetDinh_Id.DictionaryForm = New String() {"TELDARA.Dictionary", "TELDARA.Dictionary.NhiemKyForm"}
        Me.ComboBox_HinhThucQuyetDinh_Id.ValueMember = "ID_DV"
        Me.ComboBox_HinhThucQuyetDinh_Id.DisplayMember = "Name"
        Me.ComboBox_HinhThucQuyetDinh_Id.DataSource = New DonViClass().LoadTable()

        ' The selection rules run in order. With m_ID_DV = 0 and m_ID_DT = 5, the index is first
        ' set to 0 and then to -1, so LoadBoPhan later reads the unit as 0.
        If Me.ComboBox_HinhThucQuyetDinh_Id.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                Me.ComboBox_HinhThucQuyetDinh_Id.SetID(m_ID_DV)
            End If

            If Me.ComboBox_HinhThucQuyetDinh_Id.SelectedIndex = -1 Then
                Me.ComboBox_HinhThucQuyetDinh_Id.SelectedIndex = 0
            End If

            If m_ID_DV = 0 Then
                If m_ID_DT <> 0 Then
                    Me.ComboBox_HinhThucQuyetDinh_Id.SelectedIndex = -1
                End If
            End If
        End If

        m_CanLoad = True
        LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        If Not m_CanLoad Then Exit Sub

        m_CanLoad = False
        ' m_ID_DV is reset before it is read, so no selection leads to loading departments for
        ' unit 0.
        m_ID_DV = 0
        If Me.ComboBox_HinhThucQuyetDinh_Id.SelectedIndex <> -1 Then
            m_ID_DV = CInt(Me.ComboBox_HinhThucQuyetDinh_Id.SelectedValue)
        End If

        ' The department combo and the tree are filled from the same table.
        Dim dt As DataTable = Me.m_BoPhan.LoadTableByDonVi(m_ID_DV) : Me.cboBoPhan.DataSource = dt

        Me.TreeView_Grid.Nodes.Clear()
        Me.TreeView_Grid.AddTreeNode(dt, "TEN_BP", "ID_BP", "ID_BP_ME")

        ' Restores the previously chosen department node when it still exists in the rebuilt tree.
        If m_ID_BP <> 0 Then
            Dim node As Object = Me.TreeView_Grid.SearchNode(m_ID_BP, Me.TreeView_Grid.Nodes, Nothing)
            If node IsNot Nothing Then
                Me.TreeView_Grid.SelectedNode = node
            End If
        End If

        m_CanLoad = True
        Me.TreeView_Grid.ExpandAll()
        Me.c1gDanhSach_Load()
    End Sub

    Public Property ID_DV() As Integer
        Get
            Return m_ID_DV
        End Get
        Set(value As Integer)
            m_ID_DV = value
        End Set
    End Property

    Public ReadOnly Property ID_BP() As Integer
        Get
            ' This getter overwrites m_ID_BP with the selected node's ID_BP value, or with 0
            ' when no node is selected.
            m_ID_BP = 0
            If Me.TreeView_Grid.SelectedNode IsNot Nothing Then
                m_ID_BP = CInt(Nz(Me.TreeView_Grid.SelectedRow("ID_BP"), 0))
            End If
            Return m_ID_BP
        End Get
    End Property

    ''' <summary>
    ''' Reading ID_BP here also updates m_ID_BP from the tree's current selection.
    ''' </summary>
    Public Sub c1gDanhSach_Load()
        If Not m_CanLoad Then Exit Sub

        m_CanLoad = False

        'Load du lieu
        '------------
        Dim dtDonVi As DataTable = Me.m_ThongTinNhanSu.LoadQuaTrinhCongTac(ID_DV, ID_BP)

        ' Drawing stays off while the grid is rebound and its columns are sized, and it is turned
        ' back on afterwards.
        Me.Grid_Grid_TreeView.Redraw = False
        Me.Grid_Grid_TreeView.DataSource = dtDonVi
        Me.Grid_Grid_TreeView.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        Me.Grid_Grid_TreeView.Redraw = True
        Me.Grid_Grid_TreeView.SelectionMode = SelectionModeEnum.Default

        m_CanLoad = True

        ' Reselects the row whose ID_DT matches the remembered record, searching from the first
        ' non-fixed row, and places the cursor in the first data column.
        If m_ID_DT <> 0 Then
            Me.Grid_Grid_TreeView.Select(Me.Grid_Grid_TreeView.FindRow(m_ID_DT, Me.Grid_Grid_TreeView.Rows.Fixed, Me.Grid_Grid_TreeView.Cols("ID_DT").SafeIndex, False), Me.Grid_Grid_TreeView.Cols.Fixed + 1)
        End If

        ' A failure here is logged and the load continues, so LoadChiTiet still runs.
        Try
            Me.Label1.Text = dtDonVi.Rows.Count.ToString()
        Catch ex As Exception
            LogService.GetInstance().Logger.WriteException(ex)
        End Try

        Me.LoadChiTiet()
    End Sub

    Private Sub LoadChiTiet()
        If Not m_CanLoad Then Exit Sub

        m_CanLoad = False
        m_ID_DT = 0

        ' Grid rows are offset by one fixed row, so grid row 3 maps to DataTable row 2.
        If Me.Grid_Grid_TreeView.Row <> -1 AndAlso Me.Grid_Grid_TreeView.Rows.Count - Me.Grid_Grid_TreeView.Rows.Fixed > 0 Then
            'Neu chon dong thi Sua
            m_ID_DT = CInt(CType(Me.Grid_Grid_TreeView.DataSource, DataTable).Rows(Me.Grid_Grid_TreeView.Row - 1)("ID_DT"))
            Me.cboBoPhan.SelID = CStr(CType(Me.Grid_Grid_TreeView.DataSource, DataTable).Rows(Me.Grid_Grid_TreeView.Row - 1)("ID_BP"))
        Else
            Me.cboBoPhan.SelID = ""
        End If

        ' The same detail table is shared by m_Table, the binding source and SGrid_Grid.
        dtQuaTrinh = Me.bit2QTrCongTac.LoadID_DT(m_ID_DT) : m_Table = dtQuaTrinh : bsQuaTrinh.DataSource = dtQuaTrinh
        Me.SGrid_Grid.DataSource = dtQuaTrinh

        ' A non-null Tag is taken to mean the grid has already been set up, so only the column
        ' widths are refreshed.
        If Me.SGrid_Grid.Tag IsNot Nothing Then
            Me.SGrid_Grid.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        Else
            Me.InitGrid(Me.SGrid_Grid, "")
        End If

        m_CanLoad = True

        If m_ID_DT = 0 Or Me.IsLocked(m_ID_DT) Then
            Me.EnableControls(False, Me.btnSua, Me.ToolStripButton_Delete)
        Else
            Me.EnableControls(True, Me.btnSua, Me.ToolStripButton_Delete)
        End If

        ' This block runs after the previous one, so the final state of the delete button depends
        ' only on whether the detail table has any rows.
        If dtQuaTrinh.Rows.Count > 0 Then
            Me.EnableControls(True, Me.ToolStripButton_Delete)
        Else
            Me.EnableControls(False, Me.ToolStripButton_Delete)
        End If
    End Sub

    Public Sub Clear()
        ' The loop starts at row 1 so row 0 is skipped; each later row is made visible again and
        ' its style is cleared.
        For cRow As Integer = 1 To Me.SGrid_Grid.Rows.Count - 1
            If Not Me.SGrid_Grid.Rows(cRow).Visible Then
                Me.SGrid_Grid.Rows(cRow).Visible = True
            End If
            Me.SGrid_Grid.Rows(cRow).Clear(ClearFlags.Style)
        Next
    End Sub
End Class
