' Loads a unit list into the combo box, then the chosen unit's department tree into the tree view,
' then the chosen department's rows into the grid, with each step calling the next. The _ListDV
' flag is cleared while a loader runs and set again afterwards. A loader called while the flag is
' False returns at once. The stored m_ID_DV and m_ID_BP ids restore the earlier selections after
' each reload.
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid

Partial Public Class frmDonGiaLuongMem
    Inherits TELDARA.CoreLib.FormBase16

    Dim myBoPhan As New BoPhanClass
    ''' <summary>
    ''' Re-entry guard shared by the three loaders: while False, LoadBoPhan and c1gDanhSach_Load do
    ''' nothing.
    ''' </summary>
    Dim _ListDV As Boolean

    ''' <summary>
    ''' Returns True when the combo box holds a unit other than the current user's; for the user's
    ''' own unit it returns True only if Quyen equals 64.
    ''' </summary>
    Private Function CheckDonVi() As Boolean
        Dim idDonVi As Integer
        Dim iQuyen As Integer
        Dim bResult As Boolean
        idDonVi = CurrentUser.ID_DonVi
        iQuyen = CurrentUser.Quyen
        bResult = False
        If idDonVi = txtTimKiem.SelectedValue Then
            bResult = False
            txtTimKiem.SelectedValue = idDonVi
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
        txtTimKiem.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        txtTimKiem.ColumnCaptions = New String() {"", ""}
        txtTimKiem.DisplayMember = ""
        txtTimKiem.ValueMember = ""
        txtTimKiem.DataSource = New DonViClass().GetsTable()
        If txtTimKiem.Items.Count > 0 Then
            ' Zero means there is no earlier unit to restore; if nothing ends up selected, the
            ' first unit is taken below.
            If m_ID_DV <> 0 Then
                txtTimKiem.SelectedValue = m_ID_DV
            End If
            If txtTimKiem.SelectedIndex = -1 Then
                txtTimKiem.SelectedIndex = 0
            End If
        End If
        ' Set before calling LoadBoPhan, whose body runs only while the flag is True.
        _ListDV = True
        LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        Dim dtRow As DataTable
        Dim x_Node = Nothing
        If _ListDV Then
            _ListDV = False
            ' The unit id is re-read from the combo box, so with no selection the departments for
            ' id 0 are requested.
            m_ID_DV = 0
            If txtTimKiem.SelectedIndex <> -1 Then
                m_ID_DV = CInt(txtTimKiem.SelectedValue)
            End If
            dtRow = CType(myBoPhan.GetsTable(m_ID_DV), DataTable)
            treMenu.Nodes.Clear()
            treMenu.AddTreeNode(dtRow, "", "", "", Nothing)
            ' Re-selects the earlier department if the rebuilt tree still contains it.
            If m_ID_BP <> 0 Then
                x_Node = treMenu.SearchNode(m_ID_BP, treMenu.Nodes, Nothing)
                If x_Node IsNot Nothing Then
                    treMenu.SelectedNode = CType(x_Node, TreeNode)
                End If
            End If
            ' Restored before c1gDanhSach_Load, which checks the same flag.
            _ListDV = True
            treMenu.ExpandAll()
            c1gDanhSach_Load()
            lblLoadInfo.Text = treMenu.Nodes.Count.ToString()
        End If
    End Sub

    Public Sub c1gDanhSach_Load()
        If _ListDV Then
            _ListDV = False
            ' With no selected tree row, the grid is loaded for department id 0.
            m_ID_BP = 0
            If treMenu.SelectedRow IsNot Nothing Then
                m_ID_BP = CInt(treMenu.SelectedRow(""))
            End If
            DUxdQBnTx6L = bit1DonGiaLuongMem.LoadID_DonGiaLuongMem(m_ID_BP)
            ' Drawing is paused while binding and sizing columns to avoid repeated repaints.
            grdData.Redraw = False
            grdData.DataSource = DUxdQBnTx6L
            grdData.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
            grdData.Redraw = True
            grdData.SelectionMode = SelectionModeEnum.Default
            _ListDV = True
            If m_ID_BP <> 0 Then
                grdData.Select(grdData.FindRow(m_ID_BP, grdData.Rows.Fixed, grdData.Cols("").Index, False), grdData.Cols.Fixed + 1)
            End If
        End If
    End Sub

    Public Sub Clear()
        Dim i As Integer
        ' Starts at row 1, leaving row 0 untouched; hidden rows are shown again and their contents
        ' erased, so the row count does not change.
        For i = 1 To grdData.Rows.Count - 1
            If Not grdData.Rows(i).Visible Then
                grdData.Rows(i).Visible = True
            End If
            grdData.Rows(i).Clear(ClearFlags.Content)
        Next
    End Sub

    Private Sub GetData(ByVal iRow As Integer, ByVal iCol As Integer)
        bit1DonGiaLuongMem = New clsHRM_DonGiaLuongMem
        With bit1DonGiaLuongMem
            .ID_DGLM = CStr(grdData(grdData.Row, ""))
            .ID_BP = grdData(grdData.Row, "")
            .GIA_TRI = grdData(grdData.Row, "")
        End With
    End Sub

    Private Sub CheckButtons(ByVal iMode As Integer)
        Me.FormMode = iMode
        ' Modes 21 and 31 lock the tree, unlock grid editing and adding, and enable only Update
        ' and Cancel; any other mode reverses each of these.
        If Me.FormMode = 21 Or Me.FormMode = 31 Then
            treMenu.Enabled = False
            grdData.Enabled = True
            grdData.AllowEditing = True
            grdData.AllowAddNew = True
            grdData.Focus()
            ' Places the cursor on the current row, two columns past the fixed columns.
            grdData.Select(grdData.Row, grdData.Cols.Fixed + 2)
            SetEnabled(False, cmdAdd, btnEdit, cmdDel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetEnabled(True, cmdUpdate, cmdCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            treMenu.Enabled = True
            grdData.Enabled = False
            grdData.AllowEditing = False
            grdData.AllowAddNew = False
            btnClose.Focus()
            SetEnabled(True, cmdAdd, btnEdit, cmdDel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetEnabled(False, cmdUpdate, cmdCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Function CountDataRows() As Integer
        Dim iRow As Integer
        Dim iCount As Integer
        Dim iLast As Integer
        iCount = 0
        iLast = grdData.Rows.Count - 1
        ' Counts rows from row 1 onward whose checked cells are not DBNull and that pass the
        ' text-or-zero test.
        For iRow = 1 To iLast
            If Not IsDBNull(grdData(iRow, "")) Then
                If Not IsDBNull(grdData(iRow, "")) Then
                    If Not IsDBNull(grdData(iRow, "")) Then
                        If Trim(CStr(grdData(iRow, ""))) <> "" Or grdData(iRow, "") = 0 Or grdData(iRow, "") = 0 Then
                            iCount += 1
                        End If
                    End If
                End If
            End If
        Next
        Return iCount
    End Function
End Class
