Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem

Partial Public Class frmQuy_Luong
    Inherits FormBase16
    Dim BoPhan As BoPhanClass
    Dim EventChangeNode As Boolean
    Dim dtQuyLuong As DataTable

    ''' <summary>
    ''' Returns True only when the picked unit is the user's own unit or the permission group is 64.
    ''' Any other unit is reset to the user's unit.
    ''' </summary>
    Private Function ChkChot() As Boolean
        Dim iDV, iTrangThai As Integer
        Dim bOK, ChkCN As Boolean

        iDV = g_ID_DonVi
        iTrangThai = g_ID_NhomQuyen
        bOK = False
        ChkCN = False
        If iDV <> cboDonVi.SelectedValue Then
            If bOK Then
                ChkCN = True
            Else
                ChkCN = False
                cboDonVi.SelectedValue = iDV
            End If
            If iTrangThai = 64 Then
                ChkCN = True
            End If
        Else
            ChkCN = True
        End If

        Return ChkCN
    End Function

    Public Sub LoadDonVi()
        ' Cleared while the combo is refilled so that LoadBoPhan and c1gDanhSach_Load, which
        ' return early when it is False, do no work during this.
        EventChangeNode = False
        cboDonVi.DataSourceType = BitsComboBox.enmDataSourceType.UserDefine
        cboDonVi.DataSourceUserDefine = New String() {"7", "2022"}
        cboDonVi.ValueMember = "ID_DonVi"
        cboDonVi.DisplayMember = "Ten_DonVi"
        cboDonVi.DataSource = New DonViClass().GetDataTable()
        If cboDonVi.Items.Count > 0 Then
            ' Preselects the remembered unit. If that unit is not in the list, the index stays -1
            ' and the first unit is taken instead.
            If m_ID_DV <> 0 Then
                cboDonVi.SelectedValue = m_ID_DV
            End If
            If cboDonVi.SelectedIndex = -1 Then
                cboDonVi.SelectedIndex = 0
            End If
        End If
        ' Must be True before LoadBoPhan, or that call returns at once.
        EventChangeNode = True
        LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        Dim dtBoPhan As DataTable
        Dim node As TreeNode
        If Not EventChangeNode Then Return

        EventChangeNode = False
        ' Without a selected unit, the tree is built for unit 0.
        m_ID_DV = 0
        If cboDonVi.SelectedIndex <> -1 Then
            m_ID_DV = CInt(cboDonVi.SelectedValue)
        End If
        dtBoPhan = BoPhan.ToTreeView(m_ID_DV)

        tvBoPhan.Nodes.Clear()
        tvBoPhan.AddTreeNode(dtBoPhan, "ID_CV", "Ten_CV", "ID_CVCha", Nothing)

        ' Keeps the earlier department selected if it still exists in the rebuilt tree.
        If m_ID_BP <> 0 Then
            node = tvBoPhan.SearchNode(m_ID_BP, tvBoPhan.Nodes, Nothing)
            If Not node Is Nothing Then
                tvBoPhan.SelectedNode = node
            End If
        End If
        ' Set back before the grid load, which would otherwise return without loading.
        EventChangeNode = True
        tvBoPhan.ExpandAll()
        c1gDanhSach_Load()
        ' Counts only the top-level nodes, not the whole tree.
        lblTongSo.Text = tvBoPhan.Nodes.Count.ToString()
    End Sub

    Public Sub c1gDanhSach_Load()
        If Not EventChangeNode Then Return

        EventChangeNode = False
        m_ID_BP = 0
        If tvBoPhan.SelectedData IsNot Nothing Then
            m_ID_BP = CInt(tvBoPhan.SelectedData("Ten_CV"))
        End If
        dtQuyLuong = bit2QuyLuong.LoadID_QuyLuong(m_ID_BP)
        c1gDanhSach.DataSource = dtQuyLuong
        c1gDanhSach.AutoSizeCols(Nothing, AutoSizeModeEnum.ByHeaderAndDataValue)
        Chuyen_Quy_Du_Phong()
        EventChangeNode = True
        If m_ID_BP <> 0 Then
            c1gDanhSach.Select(c1gDanhSach.FindRow(m_ID_BP, c1gDanhSach.Rows.Fixed, c1gDanhSach.Cols("Ten_CV").Index, False), c1gDanhSach.Cols.Fixed + 1)
        End If
    End Sub

    Public Sub Clear()
        Dim iRow, intRow As Integer
        intRow = c1gDanhSach.Rows.Count - 1
        ' Starts at 1 so that the header row 0 is left alone.
        For iRow = 1 To intRow
            If Not c1gDanhSach.Rows(iRow).Visible Then
                c1gDanhSach.Rows(iRow).Visible = True
            End If
            c1gDanhSach.Rows(iRow).Clear(ClearFlags.Style)
        Next
    End Sub

    Private Sub GetDataFromGrid(ByVal iIndex As Integer, ByVal iID As Integer)
        ' Each listed cell in the current row must hold a value. A DBNull makes the CDec or CDate
        ' conversion throw.
        bit2QuyLuong = New bit2QuyLuong
        With bit2QuyLuong
            .ID_QuyLuong = iID
            .Ghi_Chu = CStr(c1gDanhSach(c1gDanhSach.Row, "Ghi_Chu"))
            .Quy_Luong = CDec(c1gDanhSach(c1gDanhSach.Row, "Quy_Luong"))
            .Ngay_Lap = CDate(c1gDanhSach(c1gDanhSach.Row, "Ngay_Lap"))
            .Quy_Du_Phong = CDec(c1gDanhSach(c1gDanhSach.Row, "Quy_Du_Phong"))
            .Quy_Da_Chi = CDec(c1gDanhSach(c1gDanhSach.Row, "Quy_Da_Chi"))
            .Quy_Con_Lai = CDec(c1gDanhSach(c1gDanhSach.Row, "Quy_Con_Lai"))
            .Tong_Quy = CDec(c1gDanhSach(c1gDanhSach.Row, "Tong_Quy"))
            .Du_Phong_Chuyen = CDec(c1gDanhSach(c1gDanhSach.Row, "Du_Phong_Chuyen"))
        End With
    End Sub

    Private Sub SetControlsState(ByVal iViewState As Integer)
        Me.SetViewState(iViewState)
        If Me.objectViewState = 21 Or Me.objectViewState = 31 Then
            ' The tree is disabled while editing so that the department cannot change under
            ' unsaved rows.
            tvBoPhan.Enabled = False
            c1gDanhSach.Enabled = True
            c1gDanhSach.AllowEditing = True
            c1gDanhSach.AllowAddNew = True
            c1gDanhSach.Focus()
            c1gDanhSach.Select(c1gDanhSach.Row, c1gDanhSach.Cols.Fixed + 2)
            Me.UpdateDataOnChangeNode(False, btnThem, btnSua, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.UpdateDataOnChangeNode(True, btnLuu, btnKhongLuu, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            tvBoPhan.Enabled = True
            c1gDanhSach.Enabled = False
            c1gDanhSach.AllowEditing = False
            c1gDanhSach.AllowAddNew = False
            pnlBoPhan.Select()
            Me.UpdateDataOnChangeNode(True, btnThem, btnSua, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.UpdateDataOnChangeNode(False, btnLuu, btnKhongLuu, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Function CheckInput() As Integer
        Dim iRow, iCount, intRow As Integer
        iCount = 0
        intRow = c1gDanhSach.Rows.Count - 1
        For iRow = 1 To intRow
            ' The DBNull checks come first. AndAlso stops before the comparisons, which would fail
            ' on a DBNull cell.
            If Not IsDBNull(c1gDanhSach(iRow, "Ngay_Lap")) AndAlso Not IsDBNull(c1gDanhSach(iRow, "Quy_Luong")) AndAlso Not IsDBNull(c1gDanhSach(iRow, "Tong_Quy")) Then
                ' A row counts only with a non-blank date and nonzero fund and total. An empty
                ' grid gives 0.
                If Trim(CStr(c1gDanhSach(iRow, "Ngay_Lap"))) <> "" And c1gDanhSach(iRow, "Quy_Luong") <> 0 And c1gDanhSach(iRow, "Tong_Quy") <> 0 Then
                    iCount += 1
                End If
            End If
        Next
        Return iCount
    End Function
End Class
