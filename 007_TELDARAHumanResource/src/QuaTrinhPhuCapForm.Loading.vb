' Loads units into a combo box, the chosen unit's departments into a tree, the staff of that unit
' and department into the master grid, and the selected person's allowance records into the detail
' grid. Each loader finishes by calling the next: LoadDonVi, LoadBoPhan, c1gDanhSach_Load, then
' LoadChiTiet. The shared flag m_bIsChuaChon guards the chain. Each loader exits when the flag is
' False, clears it while rebinding controls so that re-entrant calls exit at once, and sets it
' again before handing on. LoadControl switches the form between browsing and editing.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Partial Public Class QuaTrinhPhuCapForm
    Inherits FormBase16

    Private m_thongtinnhansu As New ThongTinNhanSuClass
    Private m_BoPhan As New Dictionary.BoPhanClass
    ''' <summary>
    ''' Re-entrancy guard for the loaders. True means no load is in progress.
    ''' </summary>
    Private m_bIsChuaChon As Boolean
    Private dtSet As DataTable

    ''' <summary>
    ''' Returns True when the combo's unit differs from G_ID_DONVI. Otherwise it puts the combo back
    ''' on that unit and returns True only when G_QUYEN equals 64.
    ''' </summary>
    Private Function ValidData() As Boolean
        Dim iID_DV As Integer = G_ID_DONVI
        Dim iQuyen As Integer = G_QUYEN
        Dim bChon As Boolean = False
        If Not iID_DV = cmbDonVi.SelectedValue Then
            Return True
        End If
        If bChon Then Return True
        cmbDonVi.SelectedValue = iID_DV
        Return iQuyen = 64
    End Function
    Public Sub LoadDonVi()
        m_bIsChuaChon = False
        cmbDonVi.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        cmbDonVi.ColumnHeaders = New String() {"Mã", "Tên đơn vị"}
        cmbDonVi.ColumnwidthDefault = "75;150"
        cmbDonVi.ValueMember = "ID_DV"
        cmbDonVi.DataSource = New Dictionary.DonViClass().LoadTable()
        ' If the remembered unit id is not in the list, SelectedIndex stays -1 and the first unit
        ' is chosen instead.
        If cmbDonVi.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                cmbDonVi.Value = m_ID_DV
            End If
            If cmbDonVi.SelectedIndex = -1 Then
                cmbDonVi.SelectedIndex = 0
            End If
        End If
        m_bIsChuaChon = True
        LoadBoPhan()
    End Sub
    Public Sub LoadBoPhan()
        If m_bIsChuaChon = False Then Exit Sub
        m_bIsChuaChon = False
        ' Reset so that with no unit selected the departments are loaded for id 0.
        m_ID_DV = 0
        If cmbDonVi.SelectedIndex <> -1 Then
            m_ID_DV = CInt(cmbDonVi.SelectedValue)
        End If
        Dim dt As DataTable = m_BoPhan.LoadTableByDonVi(m_ID_DV)
        trvBP.Nodes.Clear()
        trvBP.AddTreeNode(dt, "TEN_BP", "ID_BP", "ID_BP_ME")
        ' Rebuilding the tree drops the selection, so the previously chosen department is searched
        ' for and reselected.
        If m_ID_BP <> 0 Then
            Dim selectNode As Object = trvBP.SearchNode(m_ID_BP, Me.trvBP.Nodes, Nothing)
            If Not selectNode Is Nothing Then
                trvBP.SelectedNode = CType(selectNode, TreeNode)
            End If
        End If
        m_bIsChuaChon = True
        trvBP.ExpandAll()
        c1gDanhSach_Load()
    End Sub
    Public Property ID_DV As Integer
        Get
            Return m_ID_DV
        End Get
        Set(ByVal value As Integer)
            m_ID_DV = value
        End Set
    End Property
    Public ReadOnly Property ID_BP As Integer
        Get
            ' Reads the tree on every call and overwrites m_ID_BP, so the stored value follows the
            ' current selection. It is 0 when no node is selected, or CIntDef's default of 0 is
            ' used.
            m_ID_BP = 0
            If Not Me.trvBP.SelectedNode Is Nothing Then
                m_ID_BP = CIntDef(Me.trvBP.SelectedRow("ID_BP"), 0)
            End If

            Return m_ID_BP
        End Get
    End Property
    Public Sub c1gDanhSach_Load()
        If Not m_bIsChuaChon Then Exit Sub
        m_bIsChuaChon = False
        Dim dt As DataTable
        dt = m_thongtinnhansu.LoadDanhSach(ID_DV, ID_BP)
        c1gDanhSach.Redraw = False
        c1gDanhSach.DataSource = dt
        G_SET_SIZE_COLUMN(c1gDanhSach, Nothing, AutoSizeModeEnum.AllCells)
        c1gDanhSach.Redraw = True
        c1gDanhSach.SelectionMode = SelectionModeEnum.Default
        m_bIsChuaChon = True
        ' Restores the previously shown person by searching the ID_DT column from the first data
        ' row, then selects the first non-fixed column.
        If m_ID_DT <> 0 Then
            c1gDanhSach.Select(c1gDanhSach.FindRow(m_ID_DT, c1gDanhSach.Rows.Fixed, c1gDanhSach.Cols("ID_DT").Index, False), c1gDanhSach.Cols.Fixed + 1)
        End If
        lblCount.Text = dt.Rows.Count.ToString
        LoadChiTiet()
    End Sub
    Private Sub LoadChiTiet()
        If Not m_bIsChuaChon Then Exit Sub
        m_bIsChuaChon = False
        m_ID_DT = 0
        ' Requires at least one data row besides the fixed ones. For example, 2 rows with 1 fixed
        ' gives 2 - 1 = 1.
        If c1gDanhSach.Row <> -1 AndAlso c1gDanhSach.Rows.Count - c1gDanhSach.Rows.Fixed > 0 Then
            m_ID_DT = CInt(c1gDanhSach(c1gDanhSach.Row, "ID_DT"))
            lblNV.Text = CStr(c1gDanhSach(c1gDanhSach.Row, "HO_TEN"))
        Else
            lblNV.Text = ""
        End If
        ' The same DataTable is stored in three references, so the detail grid and the other
        ' members work on one table.
        dtSet = Me.bit2QTrPhuCap.LoadID_DT(m_ID_DT) : dtQuaTrinhPhuCap = dtSet : m_dtDetail = dtSet
        c1gDanhSach1.DataSource = dtSet
        G_SET_SIZE_COLUMN(c1gDanhSach1, Nothing, AutoSizeModeEnum.AllCells)
        ' New and Edit need a selected person. Drop needs at least one allowance row.
        If m_ID_DT = 0 Or IsNothing(m_ID_DT) Then
            SetEnabled(False, tbbNew, btnEdit, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            SetEnabled(True, tbbNew, btnEdit, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
        If dtSet.Rows.Count > 0 Then
            SetEnabled(True, tbbDrop, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            SetEnabled(False, tbbDrop, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
        m_bIsChuaChon = True
    End Sub
    Public Sub Clear()
        Dim i As Integer
        ' Starts at row 1, so row 0 is skipped. Rows are unhidden and emptied but not removed, so
        ' the row count stays the same.
        For i = 1 To c1gDanhSach1.Rows.Count - 1
            If Not c1gDanhSach1.Rows(i).Visible Then
                c1gDanhSach1.Rows(i).Visible = True
            End If
            c1gDanhSach1.Rows(i).Clear(ClearFlags.Content)
        Next
    End Sub
    ''' <summary>
    ''' Replaces bit2QTrPhuCap with a new instance keyed by the person and the ID_PHUCAP of the
    ''' detail grid's current row.
    ''' </summary>
    Private Sub GanDuLieu(ByVal iRow As Integer, ByVal iID_DT As Integer)
        Me.bit2QTrPhuCap = New bit2QTrPhuCap()
        With Me.bit2QTrPhuCap
            .ID_DT = iID_DT
            .ID = CLng(c1gDanhSach1(c1gDanhSach1.Row, "ID_PHUCAP"))
        End With
    End Sub
    Private Sub LoadControl(ByVal stateControl As Integer)
        FormState = stateControl
        ' States 21 and 31 lock the tree and master grid, open the detail grid for editing and
        ' adding, and show Save/Undo. Any other state restores browsing.
        If FormState = 21 Or FormState = 31 Then
            trvBP.Enabled = False
            c1gDanhSach.Enabled = False
            c1gDanhSach1.AllowEditing = True
            c1gDanhSach1.AllowAddNew = True
            c1gDanhSach1.Focus()
            c1gDanhSach1.Select(c1gDanhSach1.Row, c1gDanhSach1.Cols.Fixed + 2)
            SetVisible(False, tbbNew, tbbDrop, btnEdit, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetVisible(True, tbbSave, tbbUndo, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            trvBP.Enabled = True
            c1gDanhSach.Enabled = True
            c1gDanhSach1.AllowEditing = False
            c1gDanhSach1.AllowAddNew = False
            c1gDanhSach.Select()
            SetVisible(True, tbbNew, tbbDrop, btnEdit, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetVisible(False, tbbSave, tbbUndo, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

End Class
