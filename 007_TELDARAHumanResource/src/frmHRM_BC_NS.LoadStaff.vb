' Loads the staff screen as a chain of steps, each calling the next. The unit combo is filled
' first, then the department tree for the chosen unit, then the staff grid for that unit and
' department, and finally the employee combo. The shared FormState field gates the chain: nothing
' past the unit combo runs while it is NOT_LOADED. The selected IDs m_ID_DV, m_ID_BP and _ID_NV
' carry each choice forward to the next step. Each step logs its own exceptions and still calls
' the next one.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.HumanResource.HRMUtility
Partial Public Class frmHRM_BC_NS

    Inherits TELDARA.CoreLib.FormBase16

    Private cls As ThongTinNhanSuClass

#Region "vars..."

    ''' <summary>
    ''' Together with _OK, decides whether the department tree is rebuilt or only cleared.
    ''' </summary>
    Private _nextReload As Boolean
    ''' <summary>
    ''' When False, the tree is cleared unless _nextReload is set, and the grid is emptied instead
    ''' of queried.
    ''' </summary>
    Private _OK As Boolean

    Private m_ID_NV As Integer
    Private _ID_NV As Integer

    Private mTable As DataTable

    Private mTB_NV As DataTable
    Private FormState As FormAction

    Private DV As DonViClass
    Private _BP As BoPhanClass

#End Region

#Region "Load..."

    ''' <summary>
    ''' Rebuilds the unit combo only on first load or a requested reload; in any other state it goes
    ''' straight to the department step.
    ''' </summary>
    Private Sub _LoadAll1()
        Try
            If FormState = FormAction.NOT_LOADED Or FormState = FormAction.RE_LOAD Then
                With CboDonVi
                    .dataSource = BitsComboBox.enmDataSourceType.NONE
                    .setArrTextBoxText = New String() {"TEN_DV", "MA_DV"}
                    .setDisplayMember = ""
                    .setValueMember = ""
                    .setDataTable = DV.getData
                End With
                If CboDonVi.Items.Count > 0 Then
                    If m_ID_DV <> 0 Then
                        CboDonVi.SelectedValue = m_ID_DV
                    End If
                    ' A remembered unit ID that is not in the list leaves no selection, so the
                    ' first unit is picked; e.g. if m_ID_DV is 5 and no unit has value 5, m_ID_DV
                    ' takes the first unit's value on the next line.
                    If CboDonVi.SelectedIndex = -1 Then
                        CboDonVi.SelectedIndex = 0
                    End If
                    m_ID_DV = CInt(CboDonVi.SelectedValue)
                Else
                    ' An empty unit list resets the unit ID, so the department tree is requested
                    ' for unit 0.
                    m_ID_DV = 0
                End If
                FormState = FormAction.LOADED
            End If
        Catch ex As Exception
            LogError(Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try

        ' Called outside the Try, so a failed unit load still refreshes the later steps.
        _LoadBP_NV()

    End Sub

    Private Sub _LoadBP_NV()
        If FormState <> FormAction.NOT_LOADED Then
            Try
                ' Rebuilds the tree when a reload is forced, or when loading is allowed and the
                ' form is refreshing or freshly loaded; otherwise the tree is left empty.
                If _nextReload Or (_OK AndAlso (FormState = FormAction.REFRESH Or FormState = FormAction.LOADED)) Then

                    Dim tNode As TreeNode = Nothing
                    treBP.Nodes.Clear()
                    treBP.AddTreeNode(_BP.getDataBranch(m_ID_DV), "MA_BP", "TEN_BP", "ID_CHA")
                    If m_ID_BP <> 0 Then
                        tNode = treBP.SearchNode(m_ID_BP, treBP.Nodes)
                        If tNode IsNot Nothing Then
                            treBP.SelectedNode = tNode
                        End If
                    End If
                    treBP.ExpandAll()
                    ' If the remembered department is not found, whatever the tree selects becomes
                    ' the current department, and no selection resets it to 0.
                    If treBP.getSelectedData IsNot Nothing Then
                        m_ID_BP = CInt(treBP.getSelectedData("ID_BP"))
                    Else
                        m_ID_BP = 0
                    End If

                Else
                    treBP.Nodes.Clear()
                End If
            Catch ex As Exception
                LogError(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            End Try

            _LoadGrid()

        End If

    End Sub

#End Region

#Region "Load Grid"

    Private Sub _LoadGrid()

        If FormState <> FormAction.NOT_LOADED Then
            Try
                If _OK Then
                    mTable = cls.getDataNhanSu(m_ID_DV, m_ID_BP)
                    ' Adds an unnamed Boolean column whose rows start as True.
                    Dim col As New DataColumn("", GetType(Boolean))
                    col.DefaultValue = True
                    mTable.Columns.Add(col)
                    ' Redraw is turned off while binding and resizing, then turned back on.
                    grdNhanSu.Redraw = False
                    grdNhanSu.DataSource = mTable
                    grdNhanSu.AutoSizeGrid(Nothing, AutoSizeModeEnum.AllCells)
                    grdNhanSu.Redraw = True
                    grdNhanSu.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
                    If m_ID_NV <> 0 Then
                        grdNhanSu.Select(grdNhanSu.FindRow(m_ID_NV, grdNhanSu.Rows.Fixed, grdNhanSu.Cols("").Index, False), grdNhanSu.Cols.Fixed + 1)
                    End If
                Else
                    grdNhanSu.DataSource = Nothing
                    ' Removes every row, fixed ones included, so the grid shows nothing.
                    grdNhanSu.Rows.RemoveRange(0, grdNhanSu.Rows.Count)
                    grdNhanSu.Refresh()
                End If
            Catch ex As Exception
                LogError(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            End Try

            _LoadNhanVien()

        End If

    End Sub

    Private Sub _LoadNhanVien()

        If FormState <> FormAction.NOT_LOADED Then
            Try
                ' The employee combo is refilled only when the form is freshly loaded or
                ' reloading.
                If FormState = FormAction.LOADED Or FormState = FormAction.RE_LOAD Then
                    With cboNhanVien
                        .dataSource = BitsComboBox.enmDataSourceType.NONE
                        .setArrTextBoxText = New String() {""}
                        .setDisplayMember = ""
                        .setValueMember = ""
                    End With
                    mTB_NV = rpt.getDataNhanVien
                    mTB_NV.DefaultView.Sort = ""
                    cboNhanVien.setDataTable = mTB_NV
                    If cboNhanVien.Items.Count > 0 Then
                        If _ID_NV <> 0 Then
                            cboNhanVien.SelectedValue = _ID_NV
                        End If
                        If cboNhanVien.SelectedIndex = -1 Then
                            cboNhanVien.SelectedIndex = 0
                            ' _ID_NV changes only when the fallback to the first item happens; a
                            ' found ID is kept as it is.
                            _ID_NV = CInt(cboNhanVien.SelectedValue)
                        End If
                    Else
                        _ID_NV = 0
                    End If
                    ' A RE_LOAD state becomes LOADED here before _FormState applies it.
                    FormState = FormAction.LOADED
                End If

                _FormState(FormState)

            Catch ex As Exception
                LogError(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            End Try

        End If

    End Sub

#End Region

#Region "Util..."

#End Region

End Class
