Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary

Partial Public Class QuaTrinhKhamSucKhoeForm
    Inherits FormBase16

    Private thongTin As ThongTinNhanSuClass

    Private boPhanBUS As BoPhanClass
    Private m_ready As Boolean
    Private dtQuaTrinh As DataTable

    ''' <summary>
    ''' Returns True at once when the chosen unit differs from the user's own unit; otherwise
    ''' the combo is reset to that unit and the result depends on the user type.
    ''' </summary>
    Private Function validateSave() As Boolean
        Dim idDonVi As Integer = GetID_DonViNguoiDung()
        Dim loaiNguoiDung As Integer = GetLoaiNguoiDung()
        If Not idDonVi = cbo_TenDV.SelectedValue Then
            Return True
        End If
        cbo_TenDV.Value = idDonVi
        Return loaiNguoiDung = 64
    End Function

    Public Sub LoadDonVi()
        ' Keeps LoadBoPhan from running while the unit list is bound and selected; it is
        ' called once, explicitly, at the end.
        Me.m_ready = False
        cbo_TenDV.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        cbo_TenDV.VisibleColumns = New String() {"", ""}
        cbo_TenDV.DisplayMember = ""
        cbo_TenDV.ValueMember = ""
        cbo_TenDV.DataSource = New DonViClass().GetDonVi()
        If cbo_TenDV.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                cbo_TenDV.SelectedValue = m_ID_DV
            End If
            ' If m_ID_DV is 0 or not in the list, the first unit is selected instead.
            If cbo_TenDV.SelectedIndex = -1 Then
                cbo_TenDV.SelectedIndex = 0
            End If
        End If
        Me.m_ready = True
        LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        Dim dtbBoPhan As DataTable
        Dim node As Object
        ' Each loader clears m_ready while it runs and sets it back before calling the next
        ' one, so a call that arrives mid-load returns at once instead of reloading.
        If Not Me.m_ready Then
            Return
        End If
        Me.m_ready = False
        ' With no unit selected, 0 is passed on to the department lookup.
        m_ID_DV = 0
        If cbo_TenDV.SelectedIndex <> -1 Then
            m_ID_DV = CInt(cbo_TenDV.SelectedValue)
        End If
        dtbBoPhan = boPhanBUS.GetBoPhanByDonVi(m_ID_DV)
        Me.tvwPhongBan.Nodes.Clear()
        Me.tvwPhongBan.AddTreeNode(dtbBoPhan, LanguageKey.TenDonVi, LanguageKey.ID_BP, LanguageKey.MaDonVi, Nothing)
        ' Selects the previously chosen department again after the tree is rebuilt, if it
        ' still exists.
        If m_ID_BP <> 0 Then
            node = tvwPhongBan.SearchNode(m_ID_BP, tvwPhongBan.Nodes, Nothing)
            If Not node Is Nothing Then
                tvwPhongBan.SelectedNode = CType(node, TreeNode)
            End If
        End If
        ' Must be restored before c1gDanhSach_Load, which returns early while it is False.
        Me.m_ready = True
        tvwPhongBan.ExpandAll()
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
            ' Reading this property also overwrites m_ID_BP: 0 when no node is selected or its
            ' ID_BP is null.
            m_ID_BP = 0
            If Not Me.tvwPhongBan.SelectedNode Is Nothing Then
                m_ID_BP = CInt(IsNull(Me.tvwPhongBan.SelectedNode("ID_BP"), 0))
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
        dtb = thongTin.LoadGrid(ID_DV, ID_BP)
        c1gDanhSach.Redraw = False
        c1gDanhSach.DataSource = dtb
        FormatGrid(c1gDanhSach, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
        c1gDanhSach.Redraw = True
        c1gDanhSach.SelectionMode = SelectionModeEnum.Default
        Me.m_ready = True
        ' Selects the previously chosen record again by its IDQtrKhamSucKhoe; LoadQuaTrinh
        ' then replaces m_ID_DT with the current row's ID.
        If m_ID_DT <> 0 Then
            c1gDanhSach.Select(c1gDanhSach.FindRow(m_ID_DT, c1gDanhSach.Rows.Fixed, c1gDanhSach.Cols("IDQtrKhamSucKhoe").Index, False), c1gDanhSach.Cols.Fixed + 1)
        End If
        lblTongSo.Text = dtb.Rows.Count.ToString()
        LoadQuaTrinh()
    End Sub

    Private Sub LoadQuaTrinh()
        If Not m_ready Then
            Return
        End If
        m_ready = False
        m_ID_DT = 0
        ' No current row, or only fixed rows, leaves m_ID_DT at 0 and clears the result text.
        If Me.c1gDanhSach.Row = -1 OrElse c1gDanhSach.Rows.Count - c1gDanhSach.Rows.Fixed <= 0 Then
            Me.txtKetQua.Text = ""
        Else
            m_ID_DT = CInt(c1gDanhSach.GetData(c1gDanhSach.Row, "IDQtrKhamSucKhoe"))
            Me.txtKetQua.Text = CStr(c1gDanhSach.GetData(c1gDanhSach.RowSel, "ketqua"))
        End If
        dtQuaTrinh = HRM_QTrTTSK.LoadID_DT(m_ID_DT)
        c1gQuaTrinh.DataSource = dtQuaTrinh
        FormatGrid(c1gQuaTrinh, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
        If m_ID_DT = 0 Or IsDBNull(m_ID_DT) Then
            ' Add and delete need a selected record; edit needs at least one history row.
            UpdateSubFormControl(False, btnThem, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            UpdateSubFormControl(True, btnThem, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
        If dtQuaTrinh.Rows.Count > 0 Then
            UpdateSubFormControl(True, btnSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            UpdateSubFormControl(False, btnSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
        m_ready = True
    End Sub

    Public Sub Clear()
        Dim key, number As Integer
        number = c1gQuaTrinh.Rows.Count - 1
        ' Starts at 1 to skip the header row; rows are emptied and shown again but not
        ' removed.
        For key = 1 To number
            If Not c1gQuaTrinh.Rows(key).Visible Then
                c1gQuaTrinh.Rows(key).Visible = True
            End If
            c1gQuaTrinh.Rows(key).Clear(ClearFlags.Content)
        Next
    End Sub

    Private Sub GanDuLieu(ByVal key As Integer, ByVal value As Integer)
        ' Each call replaces HRM_QTrTTSK with a new object filled from the current history
        ' row.
        HRM_QTrTTSK = New bit2QtrKhamSucKhoe
        With HRM_QTrTTSK
            .IDQtrKhamSucKhoe = value
            .ID_DT = CLng(c1gQuaTrinh.GetData(c1gQuaTrinh.Row, LanguageKey.ID_DT))
            .ID_NV = CStr(c1gQuaTrinh.GetData(c1gQuaTrinh.Row, LanguageKey.ID_NV))
        End With
    End Sub

    Private Sub SetFormMode(ByVal key As Integer)
        SetMode(key)
        ' In modes 21 and 31 the tree and employee grid are locked, so the person cannot
        ' change during an edit, and only Save and Cancel are shown.
        If GetMode = 21 Or GetMode = 31 Then
            Me.tvwPhongBan.Enabled = False
            Me.c1gDanhSach.Enabled = False
            Me.c1gQuaTrinh.AllowEditing = True
            Me.c1gQuaTrinh.AllowAddNew = True
            Me.c1gQuaTrinh.Focus()
            Me.c1gQuaTrinh.Select(c1gQuaTrinh.Row, c1gQuaTrinh.Cols.Fixed + 2)
            SetControlsVisible(False, btnThem, btnSua, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(True, btnLuu, btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            Me.tvwPhongBan.Enabled = True
            Me.c1gDanhSach.Enabled = True
            Me.c1gQuaTrinh.AllowEditing = False
            Me.c1gQuaTrinh.AllowAddNew = False
            Me.ErrorProvider1.Clear()
            SetControlsVisible(True, btnThem, btnSua, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(False, btnLuu, btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub
End Class
