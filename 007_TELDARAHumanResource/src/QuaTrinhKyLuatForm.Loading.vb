' Loads a unit combo, a department tree, a staff grid and a disciplinary-history grid as a
' cascade, and switches the form between browsing and editing. LoadDonVi fills the units and calls
' LoadBoPhan, which rebuilds the tree and calls c1gDanhSach_Load, which binds the staff and calls
' LoadQuaTrinhKyLuat. The shared flag m_AllowAutoLoad guards each step: a step returns at once
' while the flag is False, clears it while it works, and sets it again before calling the next
' step. Reloading restores the selections kept in m_ID_DV, m_ID_BP and m_ID_DT.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhKyLuatForm
    Inherits FormBase16

    Private m_ThongTinNhanSuClass As New ThongTinNhanSuClass

    Private m_BoPhanClass As New BoPhanClass
    ''' <summary>
    ''' While False, any reentry into the load methods returns immediately, so selection changes
    ''' made during a reload cannot start a second cascade.
    ''' </summary>
    Private m_AllowAutoLoad As Boolean

    ''' <summary>
    ''' Holds the history table for the current employee; the same table is also assigned to dtTo
    ''' and bound to c1QuaTrinhKyLuat.
    ''' </summary>
    Private qtkl As DataTable

    ''' <summary>
    ''' Returns True whenever the selected unit is the login unit or Quyen is 64. For another unit
    ''' it records the login's own unit in the combo's Tag and returns False.
    ''' </summary>
    Private Function KiemTraDonVi() As Boolean
        Dim idDonVi As Integer = ThongTinDangNhap.ID_DV
        Dim quyen As Integer = ThongTinDangNhap.Quyen

        If idDonVi = cboDonVi.SelectedValue OrElse quyen = 64 Then
            Return True
        End If

        cboDonVi.Tag = idDonVi
        Return False
    End Function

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
            ' Each read overwrites m_ID_BP and resets it to 0 when no tree row is selected;
            ' LoadBoPhan later relies on this last-read value to reselect the node.
            m_ID_BP = 0
            If trvBP.SelectedRow IsNot Nothing Then
                m_ID_BP = CInt(IsNull(trvBP.SelectedRow("ID_BP"), 0))
            End If
            Return m_ID_BP
        End Get
    End Property

#Region "Load Informationl"
    Public Sub LoadDonVi()
        ' The flag is cleared so that binding and selecting the combo cannot trigger LoadBoPhan
        ' early; it is set again just before the explicit call.
        m_AllowAutoLoad = False

        cboDonVi.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        cboDonVi.ColumnsVisible = New String() {"STT", "TenDV"}
        cboDonVi.DisplayMember = "TEN_DV"
        cboDonVi.ValueMember = "ID_DV"
        cboDonVi.DataSource = (New DonViClass).LoadTable()

        If cboDonVi.Items.Count > 0 Then
            ' This restores the previous unit, and if no unit ends up selected, the check below
            ' falls back to the first one.
            If m_ID_DV <> 0 Then
                cboDonVi.SelectedValue = m_ID_DV
            End If

            If cboDonVi.SelectedIndex = -1 Then
                cboDonVi.SelectedIndex = 0
            End If
        End If

        m_AllowAutoLoad = True

        LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        If Not m_AllowAutoLoad Then Exit Sub

        m_AllowAutoLoad = False

        ' With no unit selected, the departments are loaded for unit 0.
        m_ID_DV = 0
        If cboDonVi.SelectedIndex <> -1 Then
            m_ID_DV = CInt(cboDonVi.SelectedValue)
        End If

        Dim dtBP As DataTable = m_BoPhanClass.LoadTableByDonVi(m_ID_DV)
        Dim BoPhanNode As Object = Nothing

        trvBP.Nodes.Clear()
        trvBP.AddTreeNode(dtBP, "TEN_BP", "ID_BP", "ID_BP_ME")

        ' This reselects the department remembered from the last ID_BP read, because clearing the
        ' nodes dropped the old selection.
        If m_ID_BP <> 0 Then
            BoPhanNode = trvBP.SearchNode(m_ID_BP, trvBP.Nodes)
            If BoPhanNode IsNot Nothing Then
                trvBP.SelectedNode = CType(BoPhanNode, TreeNode)
            End If
        End If

        m_AllowAutoLoad = True

        trvBP.ExpandAll()
        c1gDanhSach_Load()
    End Sub

    Public Sub c1gDanhSach_Load()
        If Not m_AllowAutoLoad Then Exit Sub

        m_AllowAutoLoad = False

        ' ID_BP is read here, so it reflects the tree selection just restored.
        Dim dtTTNS As Data.DataTable = m_ThongTinNhanSuClass.ThongTinNhanSu_ID(ID_DV, ID_BP)

        ' Painting is suspended while binding and auto-sizing to avoid repeated redraws.
        c1gDanhSach.Redraw = False
        c1gDanhSach.DataSource = dtTTNS
        c1gDanhSach.AutoSizeGrid(Nothing, AutoSizeModeEnum.All)
        c1gDanhSach.Redraw = True

        c1gDanhSach.SelectionMode = SelectionModeEnum.Default

        m_AllowAutoLoad = True

        ' This reselects the employee whose history was shown before the reload, and
        ' LoadQuaTrinhKyLuat then reads that row.
        If m_ID_DT <> 0 Then
            c1gDanhSach.Select(c1gDanhSach.FindRow(m_ID_DT, c1gDanhSach.Rows.Fixed, c1gDanhSach.Cols("ID_DT").Index, False), c1gDanhSach.Cols.Fixed + 1)
        End If

        lblCount.Text = dtTTNS.Rows.Count.ToString()

        LoadQuaTrinhKyLuat()
    End Sub

    Private Sub LoadQuaTrinhKyLuat()
        If Not m_AllowAutoLoad Then Exit Sub

        m_AllowAutoLoad = False

        m_ID_DT = 0
        ' With no selected row, or only fixed rows (for example Rows.Count 1 and Fixed 1 gives 0),
        ' m_ID_DT stays 0 and the name label is blanked.
        If c1gDanhSach.Row = -1 OrElse c1gDanhSach.Rows.Count - c1gDanhSach.Rows.Fixed <= 0 Then
            lblNV.Text = ""
        Else
            m_ID_DT = CInt(c1gDanhSach(c1gDanhSach.Row, "ID_DT"))
            lblNV.Text = CStr(c1gDanhSach(c1gDanhSach.RowSel, "HoTen"))
        End If

        qtkl = Me.bit2QTrKyLuat.LoadID_DT(m_ID_DT) : dtTo = qtkl
        c1QuaTrinhKyLuat.DataSource = qtkl
        c1QuaTrinhKyLuat.AutoSizeGrid(Nothing, AutoSizeModeEnum.All)

        ' Add and Delete are enabled only when an employee is chosen, and Edit only when that
        ' employee has history rows.
        If m_ID_DT = 0 Or IsDBNull(m_ID_DT) Then
            SetEnabled(False, bThem, bXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            SetEnabled(True, bThem, bXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If

        If qtkl.Rows.Count > 0 Then
            SetEnabled(True, bSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            SetEnabled(False, bSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If

        m_AllowAutoLoad = True
    End Sub
#End Region

#Region "RESET"
    Public Sub Clear()
        Dim i, count As Integer

        ' Row 0 is skipped, so with 4 rows the loop visits rows 1 to 3: each is made visible and
        ' its content cleared, but no rows are removed.
        count = c1QuaTrinhKyLuat.Rows.Count - 1
        For i = 1 To count
            If Not c1QuaTrinhKyLuat.Rows(i).Visible Then
                c1QuaTrinhKyLuat.Rows(i).Visible = True
            End If
            c1QuaTrinhKyLuat.Rows(i).Clear(ClearFlags.Content)
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Replaces the form's bit2QTrKyLuat with a new instance and fills ID_DT and the decision date
    ''' from the current history row; SoQuyetDinh is set only when the cell is neither DBNull nor
    ''' blank.
    ''' </summary>
    Private Sub GanQuaTrinhKyLuat(ByVal QD As Integer, ByVal IDDT As Integer)
        Dim b2n As bit2QTrKyLuat

        Me.bit2QTrKyLuat = New bit2QTrKyLuat
        b2n = Me.bit2QTrKyLuat

        b2n.ID_DT = IDDT
        b2n.NgayQuyetDinh = CDate(c1QuaTrinhKyLuat(c1QuaTrinhKyLuat.Row, "NgayQuyetDinh"))

        If Not IsDBNull(c1QuaTrinhKyLuat(c1QuaTrinhKyLuat.Row, "SoQuyetDinh")) Then
            If Trim(CStr(c1QuaTrinhKyLuat(c1QuaTrinhKyLuat.Row, "SoQuyetDinh"))) <> "" Then
                b2n.SoQuyetDinh = CStr(c1QuaTrinhKyLuat(c1QuaTrinhKyLuat.Row, "SoQuyetDinh"))
            End If
        End If

        b2n = Nothing
    End Sub

#Region "SaveData"
    Private Sub CapNhatTrangThai(ByVal kieu As Integer)
        TrangThaiForm = kieu

        ' In New or Update mode, the tree and staff grid are locked so the employee cannot change
        ' mid-edit. The history grid becomes editable, the cursor moves to the second non-fixed
        ' column, and Add, Edit and Delete are swapped for Save and Cancel.
        If TrangThaiForm = EActionState.actionStateNew Or TrangThaiForm = EActionState.actionStateUpdate Then
            trvBP.Enabled = False
            c1gDanhSach.Enabled = False

            c1QuaTrinhKyLuat.AllowEditing = True
            c1QuaTrinhKyLuat.AllowAddNew = True
            c1QuaTrinhKyLuat.Focus()
            c1QuaTrinhKyLuat.Select(c1QuaTrinhKyLuat.Row, c1QuaTrinhKyLuat.Cols.Fixed + 2)

            SetVisible(False, bThem, bSua, bXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetVisible(True, btnGhi, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            ' In any other state, browsing is restored, validation marks are cleared and the
            ' original buttons return.
            trvBP.Enabled = True
            c1gDanhSach.Enabled = True

            c1QuaTrinhKyLuat.AllowEditing = False
            c1QuaTrinhKyLuat.AllowAddNew = False
            ErrorProvider1.Clear()

            SetVisible(True, bThem, bSua, bXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetVisible(False, btnGhi, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub
#End Region
End Class
