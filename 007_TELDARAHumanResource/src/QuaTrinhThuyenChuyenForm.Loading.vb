' Loads a chain of selections. The unit combo drives the department tree, the chosen department
' drives the employee grid, and the chosen employee drives the transfer-history grid and its
' button states. Each stage stores its choice in m_ID_DV, m_ID_BP or m_ID_DT, and picks that value
' again when it reloads. The shared blnByAction flag gates each stage: a stage clears it while it
' refills its controls and sets it again before it calls the next stage.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Partial Public Class QuaTrinhThuyenChuyenForm
    Inherits FormBase16

#Region " Khai bao bien toan cuc "
    Dim _ThongTinNhanSu As New ThongTinNhanSuClass
    Dim _BoPhan As New BoPhanClass
    ''' <summary>
    ''' Gate shared by the loaders. While it is False, LoadBoPhan, c1gDanhSach_Load and LoadQuaTrinh
    ''' return without loading anything.
    ''' </summary>
    Dim blnByAction As Boolean
    Dim dt_QuaTrinh As DataTable
#End Region

    ''' <summary>
    ''' Walks the history grid from row index 1 to the last row. It makes any hidden row visible
    ''' again and erases cell content only, so the row count stays the same.
    ''' </summary>
    Sub Clear()
        Dim LoopVar As Integer
        Dim UpperBound As Integer

        UpperBound = grdQuaTrinhThuyenChuyen.Rows.Count - 1
        LoopVar = 1
        Do While LoopVar <= UpperBound
            If Not grdQuaTrinhThuyenChuyen.Rows(LoopVar).Visible Then
                grdQuaTrinhThuyenChuyen.Rows(LoopVar).Visible = True
            End If
            grdQuaTrinhThuyenChuyen.Rows(LoopVar).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            LoopVar = LoopVar + 1
        Loop
    End Sub

    Sub LoadDonVi()
        ' Cleared while the combo is being bound and its value set. It is set True again just
        ' before LoadBoPhan, because LoadBoPhan needs it True to run.
        blnByAction = False
        cmbIDThuyenChuyen.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        cmbIDThuyenChuyen.DMField = New String() {"MA_DV", "TEN_DV"}
        cmbIDThuyenChuyen.DMFieldHint = "Tên"
        cmbIDThuyenChuyen.DisplayMember = "TEN_DV"
        cmbIDThuyenChuyen.ValueMember = "ID_DV"
        cmbIDThuyenChuyen.DataSource = New DonViClass().LoadTable()
        If cmbIDThuyenChuyen.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                cmbIDThuyenChuyen.Value = m_ID_DV
            End If
            ' If the remembered unit was 0 or is not in the list, the first unit is selected.
            If cmbIDThuyenChuyen.SelectedIndex = -1 Then
                cmbIDThuyenChuyen.SelectedIndex = 0
            End If
        End If
        blnByAction = True
        LoadBoPhan()
    End Sub

    Sub LoadBoPhan()
        Dim dtBoPhan As DataTable
        Dim tnNode As Object
        Try
            If Not blnByAction Then
                Exit Sub
            End If
            blnByAction = False
            ' Reset first, so an empty combo selection loads departments for unit 0.
            m_ID_DV = 0
            If cmbIDThuyenChuyen.SelectedIndex <> -1 Then
                m_ID_DV = cmbIDThuyenChuyen.SelectedValue
            End If
            dtBoPhan = _BoPhan.LoadTableByDonVi(m_ID_DV)
            TreeView.Nodes.Clear()
            ' Builds the tree hierarchy by linking each ID_BP to its parent through ID_BP_ME.
            TreeView.AddTreeNode(dtBoPhan, "TEN_BP", "ID_BP", "ID_BP_ME")
            ' Selects the remembered department again if it still exists under the new unit.
            If m_ID_BP <> 0 Then
                tnNode = TreeView.SearchNode(m_ID_BP, TreeView.Nodes)
                If tnNode IsNot Nothing Then
                    TreeView.SelectedNode = tnNode
                End If
            End If
            blnByAction = True
            TreeView.ExpandAll()
            c1gDanhSach_Load()
        Catch ex As Exception
            ' If a step throws, the error is logged under this method's name, and blnByAction can
            ' stay False. Later loads then do nothing.
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
    End Sub

    Public Sub c1gDanhSach_Load()
        ' This local table hides the form-level dt_QuaTrinh, which only LoadQuaTrinh assigns.
        Dim dt_QuaTrinh As DataTable
        If blnByAction Then
            blnByAction = False
            ' Reset, then read back from the tree, so having no selected node loads the employees
            ' of the whole unit.
            m_ID_BP = 0
            Dim hrm_thu As New bit2NhanSuHoSo
            If TreeView.SelectedItem IsNot Nothing Then
                m_ID_BP = TreeView.SelectedItem("ID_BP")
            End If
            dt_QuaTrinh = _ThongTinNhanSu.LoadData(m_ID_DV, m_ID_BP)
            grdDinhKem.Redraw = False
            grdDinhKem.DataSource = dt_QuaTrinh
            grdDinhKem.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
            grdDinhKem.Redraw = True
            grdDinhKem.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
            blnByAction = True
            If m_ID_DT <> 0 Then
                ' The search for the remembered employee ID starts below the fixed rows in the
                ' ID_DT column. The cell selected is the first scrollable column.
                grdDinhKem.Select(grdDinhKem.FindRow(m_ID_DT, grdDinhKem.Rows.Fixed, grdDinhKem.Cols("ID_DT").Index, False), grdDinhKem.Cols.Fixed + 1)
            End If
            ' Shows the number of employee rows loaded, not counting the fixed rows.
            lblCount.Text = dt_QuaTrinh.Rows.Count.ToString()
            LoadQuaTrinh()
        End If
    End Sub

    Private Sub LoadQuaTrinh()
        If Not blnByAction Then
            Exit Sub
        End If
        blnByAction = False
        m_ID_DT = 0
        Try
            ' For example, with 1 fixed row and 3 employees, 4 - 1 = 3 > 0, so the current row's
            ' ID_DT is read. With only the fixed row, m_ID_DT stays 0 and the label is blanked.
            If grdDinhKem.Row <> -1 AndAlso grdDinhKem.Rows.Count - grdDinhKem.Rows.Fixed > 0 Then
                m_ID_DT = CInt(grdDinhKem(grdDinhKem.Row, "ID_DT"))
                Label14.Text = CStr(grdDinhKem(grdDinhKem.RowSel, "MAHS"))
            Else
                Label14.Text = ""
            End If

            ' The same table is also stored in dtLSTC and _vw for other code in the form.
            dt_QuaTrinh = HRM_QTrThuyenChuyen.LoadID_DT(m_ID_DT) : dtLSTC = dt_QuaTrinh : _vw = dt_QuaTrinh
            grdQuaTrinhThuyenChuyen.DataSource = dt_QuaTrinh
            grdQuaTrinhThuyenChuyen.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
            blnByAction = True

            ' Add and Excel are disabled when no employee is selected or when
            ' KTRA_XET_HS_THUOC_HDR returns True for this employee.
            If m_ID_DT = 0 Or KTRA_XET_HS_THUOC_HDR(m_ID_DT) Then
                SetControlsEnabled(False, btAdd, btExcel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Else
                SetControlsEnabled(True, btAdd, btExcel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If

            ' Delete is enabled only when the employee has at least one history row.
            If dt_QuaTrinh.Rows.Count > 0 Then
                SetControlsEnabled(True, btDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Else
                SetControlsEnabled(False, btDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
    End Sub

End Class
