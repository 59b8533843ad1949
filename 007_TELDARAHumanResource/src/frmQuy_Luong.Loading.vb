' Loads a unit combo, a department tree for the chosen unit and a salary-fund grid for the chosen
' node, as a cascade: LoadDonVi calls LoadBoPhan, which calls c1gDanhSach_Load. The shared
' EventChangeNode flag stops each stage from running again while an earlier stage repopulates
' controls. m_ID_DV and m_ID_BP carry the last unit and node so that selections are restored after
' a reload. Other helpers switch the form between browsing and editing, copy the current grid row
' into a bit2QuyLuong, and count the complete rows.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem

Partial Public Class frmQuy_Luong
    Inherits FormBase16
    ''' <summary>
    ''' Source of the department rows that LoadBoPhan turns into tree nodes.
    ''' </summary>
    Dim BoPhan As BoPhanClass
    ''' <summary>
    ''' Each loader returns at once while this is False, and it clears the flag during its own work
    ''' so that selection-change events raised by rebinding do not start a nested reload.
    ''' </summary>
    Dim EventChangeNode As Boolean
    Dim dtQuyLuong As DataTable

    ''' <summary>
    ''' If the combo's unit differs from g_ID_DonVi, the combo is set back to g_ID_DonVi and True is
    ''' returned only for permission group 64. A matching unit returns True.
    ''' </summary>
    Private Function ChkChot() As Boolean
        Dim iDV, iTrangThai As Integer
        Dim bOK, ChkCN As Boolean

        iDV = g_ID_DonVi
        iTrangThai = g_ID_NhomQuyen
        bOK = False
        ChkCN = False
        If iDV <> DataFromComboBox1.SelectedValue Then
            If bOK Then
                ChkCN = True
            Else
                ChkCN = False
                DataFromComboBox1.SelectedValue = iDV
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
        ' Held False while binding so that combo selection changes do not start LoadBoPhan early;
        ' it is called explicitly at the end.
        EventChangeNode = False
        DataFromComboBox1.DataSourceType = BitsComboBox.enmDataSourceType.UserDefine
        DataFromComboBox1.DataSourceUserDefine = New String() {"7", "2022"}
        DataFromComboBox1.ValueMember = "ID_DonVi"
        DataFromComboBox1.DisplayMember = "Ten_DonVi"
        DataFromComboBox1.DataSource = New DonViClass().GetDataTable()
        If DataFromComboBox1.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                DataFromComboBox1.SelectedValue = m_ID_DV
            End If
            ' For example, if m_ID_DV is not in the list, no item gets selected and the first unit
            ' is used instead.
            If DataFromComboBox1.SelectedIndex = -1 Then
                DataFromComboBox1.SelectedIndex = 0
            End If
        End If
        EventChangeNode = True
        LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        Dim dtBoPhan As DataTable
        Dim node As TreeNode
        If Not EventChangeNode Then Return

        EventChangeNode = False
        ' Stays 0 when nothing is selected, so ToTreeView receives 0.
        m_ID_DV = 0
        If DataFromComboBox1.SelectedIndex <> -1 Then
            m_ID_DV = CInt(DataFromComboBox1.SelectedValue)
        End If
        dtBoPhan = BoPhan.ToTreeView(m_ID_DV)

        TreeView1.Nodes.Clear()
        TreeView1.AddTreeNode(dtBoPhan, "ID_CV", "Ten_CV", "ID_CVCha", Nothing)

        If m_ID_BP <> 0 Then
            node = TreeView1.SearchNode(m_ID_BP, TreeView1.Nodes, Nothing)
            If Not node Is Nothing Then
                TreeView1.SelectedNode = node
            End If
        End If
        ' Must be True before c1gDanhSach_Load, otherwise that method returns without loading.
        EventChangeNode = True
        TreeView1.ExpandAll()
        c1gDanhSach_Load()
        ' Counts only top-level nodes.
        lblCount.Text = TreeView1.Nodes.Count.ToString()
    End Sub

    Public Sub c1gDanhSach_Load()
        If Not EventChangeNode Then Return

        EventChangeNode = False
        m_ID_BP = 0
        If TreeView1.SelectedData IsNot Nothing Then
            m_ID_BP = CInt(TreeView1.SelectedData("Ten_CV"))
        End If
        dtQuyLuong = bit2QuyLuong.LoadID_QuyLuong(m_ID_BP)
        _Grid.DataSource = dtQuyLuong
        _Grid.AutoSizeCols(Nothing, AutoSizeModeEnum.ByHeaderAndDataValue)
        ' Runs while the guard is still False, so grid events it raises do not reload.
        Chuyen_Quy_Du_Phong()
        EventChangeNode = True
        If m_ID_BP <> 0 Then
            ' FindRow searches the Ten_CV column from the first non-fixed row, and the first data
            ' column is selected.
            _Grid.Select(_Grid.FindRow(m_ID_BP, _Grid.Rows.Fixed, _Grid.Cols("Ten_CV").Index, False), _Grid.Cols.Fixed + 1)
        End If
    End Sub

    Public Sub Clear()
        Dim iRow, intRow As Integer
        intRow = _Grid.Rows.Count - 1
        ' Starts at row 1, which treats row 0 as the only header row. A grid with only the header
        ' row does nothing.
        For iRow = 1 To intRow
            If Not _Grid.Rows(iRow).Visible Then
                _Grid.Rows(iRow).Visible = True
            End If
            _Grid.Rows(iRow).Clear(ClearFlags.Style)
        Next
    End Sub

    ''' <summary>
    ''' Builds a new bit2QuyLuong from the grid's current row. CDec and CDate throw if any of these
    ''' cells holds DBNull.
    ''' </summary>
    Private Sub GetDataFromGrid(ByVal iIndex As Integer, ByVal iID As Integer)
        bit2QuyLuong = New bit2QuyLuong
        With bit2QuyLuong
            .ID_QuyLuong = iID
            .Ghi_Chu = CStr(_Grid(_Grid.Row, "Ghi_Chu"))
            .Quy_Luong = CDec(_Grid(_Grid.Row, "Quy_Luong"))
            .Ngay_Lap = CDate(_Grid(_Grid.Row, "Ngay_Lap"))
            .Quy_Du_Phong = CDec(_Grid(_Grid.Row, "Quy_Du_Phong"))
            .Quy_Da_Chi = CDec(_Grid(_Grid.Row, "Quy_Da_Chi"))
            .Quy_Con_Lai = CDec(_Grid(_Grid.Row, "Quy_Con_Lai"))
            .Tong_Quy = CDec(_Grid(_Grid.Row, "Tong_Quy"))
            .Du_Phong_Chuyen = CDec(_Grid(_Grid.Row, "Du_Phong_Chuyen"))
        End With
    End Sub

    Private Sub SetControlsState(ByVal iViewState As Integer)
        Me.SetViewState(iViewState)
        ' View states 21 and 31 lock the tree and open the grid for editing and adding with Save
        ' and Cancel enabled. Any other state reverses this.
        If Me.objectViewState = 21 Or Me.objectViewState = 31 Then
            TreeView1.Enabled = False
            _Grid.Enabled = True
            _Grid.AllowEditing = True
            _Grid.AllowAddNew = True
            _Grid.Focus()
            _Grid.Select(_Grid.Row, _Grid.Cols.Fixed + 2)
            Me.UpdateDataOnChangeNode(False, tsb_New, tsb_Edit, tsb_Del, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.UpdateDataOnChangeNode(True, tsb_Save, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            TreeView1.Enabled = True
            _Grid.Enabled = False
            _Grid.AllowEditing = False
            _Grid.AllowAddNew = False
            TreeView1.Select()
            Me.UpdateDataOnChangeNode(True, tsb_New, tsb_Edit, tsb_Del, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.UpdateDataOnChangeNode(False, tsb_Save, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Function CheckInput() As Integer
        Dim iRow, iCount, intRow As Integer
        iCount = 0
        intRow = _Grid.Rows.Count - 1
        For iRow = 1 To intRow
            ' AndAlso skips the CStr and the comparisons below for DBNull cells, which would
            ' otherwise fail. For example, if three rows are filled but one has Tong_Quy 0, the
            ' result is 2.
            If Not IsDBNull(_Grid(iRow, "Ngay_Lap")) AndAlso Not IsDBNull(_Grid(iRow, "Quy_Luong")) AndAlso Not IsDBNull(_Grid(iRow, "Tong_Quy")) Then
                If Trim(CStr(_Grid(iRow, "Ngay_Lap"))) <> "" And _Grid(iRow, "Quy_Luong") <> 0 And _Grid(iRow, "Tong_Quy") <> 0 Then
                    iCount += 1
                End If
            End If
        Next
        Return iCount
    End Function
End Class
