Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid

Partial Public Class frmDonGiaLuongMem
    Inherits TELDARA.CoreLib.FormBase16

    Dim myBoPhan As BoPhanClass
    Dim _ListDV As Boolean
    Dim dtDonGia As DataTable

    Private Function CheckDonVi() As Boolean
        Dim idDonVi As Integer
        Dim iQuyen As Integer
        Dim bResult As Boolean
        idDonVi = CurrentUser.ID_DonVi
        iQuyen = CurrentUser.Quyen
        bResult = False
        If idDonVi = cboDonVi.SelectedValue Then
            bResult = False
            cboDonVi.SelectedValue = idDonVi
            If iQuyen = 64 Then
                bResult = True
            End If
        Else
            bResult = True
        End If
        Return bResult
    End Function

    Public Sub LoadDonVi()
        _ListDV = False
        cboDonVi.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        cboDonVi.ColumnCaptions = New String() {"", ""}
        cboDonVi.DisplayMember = ""
        cboDonVi.ValueMember = ""
        cboDonVi.DataSource = New DonViClass().GetsTable()
        If cboDonVi.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                cboDonVi.SelectedValue = m_ID_DV
            End If
            ' If m_ID_DV is zero or not in the list, the first unit is used, so the tree always
            ' loads for some unit.
            If cboDonVi.SelectedIndex = -1 Then
                cboDonVi.SelectedIndex = 0
            End If
        End If
        _ListDV = True
        LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        Dim dtRow As DataTable
        Dim x_Node = Nothing
        ' _ListDV doubles as a re-entry guard. It is cleared while the tree is rebuilt, so
        ' selection events raised by Clear, AddTreeNode or SelectedNode find it False and do not
        ' start a second load.
        If _ListDV Then
            _ListDV = False
            ' This resets to 0 first, so with no selection the department query gets 0 instead of
            ' the previous unit.
            m_ID_DV = 0
            If cboDonVi.SelectedIndex <> -1 Then
                m_ID_DV = CInt(cboDonVi.SelectedValue)
            End If
            dtRow = CType(myBoPhan.GetsTable(m_ID_DV), DataTable)
            tvBoPhan.Nodes.Clear()
            tvBoPhan.AddTreeNode(dtRow, "", "", "", Nothing)
            If m_ID_BP <> 0 Then
                x_Node = tvBoPhan.SearchNode(m_ID_BP, tvBoPhan.Nodes, Nothing)
                If x_Node IsNot Nothing Then
                    tvBoPhan.SelectedNode = CType(x_Node, TreeNode)
                End If
            End If
            ' This must be set back before calling c1gDanhSach_Load, which returns at once while
            ' the flag is False.
            _ListDV = True
            tvBoPhan.ExpandAll()
            c1gDanhSach_Load()
            lblSoBoPhan.Text = tvBoPhan.Nodes.Count.ToString()
        End If
    End Sub

    Public Sub c1gDanhSach_Load()
        If _ListDV Then
            _ListDV = False
            ' With no tree row selected, prices are loaded for department 0.
            m_ID_BP = 0
            If tvBoPhan.SelectedRow IsNot Nothing Then
                m_ID_BP = CInt(tvBoPhan.SelectedRow(""))
            End If
            dtDonGia = bit1DonGiaLuongMem.LoadID_DonGiaLuongMem(m_ID_BP)
            ' Repainting is off while binding and sizing columns, so the grid draws once at the
            ' end.
            c1gDanhSach.Redraw = False
            c1gDanhSach.DataSource = dtDonGia
            c1gDanhSach.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
            c1gDanhSach.Redraw = True
            c1gDanhSach.SelectionMode = SelectionModeEnum.Default
            _ListDV = True
            If m_ID_BP <> 0 Then
                c1gDanhSach.Select(c1gDanhSach.FindRow(m_ID_BP, c1gDanhSach.Rows.Fixed, c1gDanhSach.Cols("").Index, False), c1gDanhSach.Cols.Fixed + 1)
            End If
        End If
    End Sub

    Public Sub Clear()
        Dim i As Integer
        ' Row 0 is skipped. Hidden rows are shown again and only their content is cleared, so the
        ' row count stays the same.
        For i = 1 To c1gDanhSach.Rows.Count - 1
            If Not c1gDanhSach.Rows(i).Visible Then
                c1gDanhSach.Rows(i).Visible = True
            End If
            c1gDanhSach.Rows(i).Clear(ClearFlags.Content)
        Next
    End Sub

    Private Sub GetData(ByVal iRow As Integer, ByVal iCol As Integer)
        ' This replaces the shared object that c1gDanhSach_Load also uses for loading.
        bit1DonGiaLuongMem = New clsHRM_DonGiaLuongMem
        With bit1DonGiaLuongMem
            .MaDonGia = CStr(c1gDanhSach(c1gDanhSach.Row, ""))
            .ID_BoPhan = c1gDanhSach(c1gDanhSach.Row, "")
            .DonGia = c1gDanhSach(c1gDanhSach.Row, "")
        End With
    End Sub

    Private Sub CheckButtons(ByVal iMode As Integer)
        Me.FormMode = iMode
        ' Modes 21 and 31 are the editing states. The tree is locked so the department cannot
        ' change while rows are unsaved, and only Save and Cancel stay enabled.
        If Me.FormMode = 21 Or Me.FormMode = 31 Then
            tvBoPhan.Enabled = False
            c1gDanhSach.Enabled = True
            c1gDanhSach.AllowEditing = True
            c1gDanhSach.AllowAddNew = True
            c1gDanhSach.Focus()
            c1gDanhSach.Select(c1gDanhSach.Row, c1gDanhSach.Cols.Fixed + 2)
            SetEnabled(False, btnThem, btnSua, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetEnabled(True, btnLuu, btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            tvBoPhan.Enabled = True
            c1gDanhSach.Enabled = False
            c1gDanhSach.AllowEditing = False
            c1gDanhSach.AllowAddNew = False
            btnDong.Focus()
            SetEnabled(True, btnThem, btnSua, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetEnabled(False, btnLuu, btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Function CountDataRows() As Integer
        Dim iRow As Integer
        Dim iCount As Integer
        Dim iLast As Integer
        iCount = 0
        ' With 5 grid rows, rows 1 to 4 are checked.
        iLast = c1gDanhSach.Rows.Count - 1
        For iRow = 1 To iLast
            If Not IsDBNull(c1gDanhSach(iRow, "")) Then
                If Not IsDBNull(c1gDanhSach(iRow, "")) Then
                    If Not IsDBNull(c1gDanhSach(iRow, "")) Then
                        If Trim(CStr(c1gDanhSach(iRow, ""))) <> "" Or c1gDanhSach(iRow, "") = 0 Or c1gDanhSach(iRow, "") = 0 Then
                            iCount += 1
                        End If
                    End If
                End If
            End If
        Next
        Return iCount
    End Function
End Class
