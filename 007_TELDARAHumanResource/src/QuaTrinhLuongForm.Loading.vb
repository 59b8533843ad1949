' Fills a form in three chained stages: a bound tree built from the current unit's table, a list
' grid (c1gDanhSach) filtered by the unit and the tree selection, and a detail grid for whichever
' docking tab is active. SetTreeView calls c1gDanhSach_Load, which calls LoadChiTiet, which calls
' setDataMapDefault, so refreshing one stage always refreshes the stages below it. The field
' m_ID_DT carries the chosen list row's key from one list reload into the next detail load. The
' DT_ fields keep the most recently loaded tables.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid
Imports C1.Win.TreeView
Imports TELDARA.Dictionary
Partial Public Class QuaTrinhLuongForm
    Inherits FormBase16
    ''' <summary>
    ''' Supplies the list grid's table through GetType1, called with the current ID_DV and ID_BP.
    ''' </summary>
    Private objPortal_ThongTinNS As ThongTinNhanSuClass

    ''' <summary>
    ''' Detail tables for the two tabs, replaced on every LoadChiTiet for the tab that is active at
    ''' that moment.
    ''' </summary>
    Dim DT_QTrinhLuong As DataTable

    Dim DT_QTrinhLuong_KemTheo As DataTable
    ''' <summary>
    ''' Tree source table, including the synthetic root row when SetTreeView has to add one.
    ''' </summary>
    Dim DT_BP As DataTable

    Public ReadOnly Property ID_DV() As Integer
        Get
            Return GetCurrentID_DV()
        End Get
    End Property
    ''' <summary>
    ''' Gives 0 when no node is selected or the selected node's Tag holds no row, so a missing
    ''' selection and the synthetic root (key 0) both give the same value to GetType1.
    ''' </summary>
    Public ReadOnly Property ID_BP() As Integer
        Get
            Dim result As Integer = 0
            If Me.C1TreeView1.SelectedNodes.Length > 0 Then
                Dim row As DataRow = CType(Me.C1TreeView1.SelectedNodes(0).Tag, DataRow)
                If row IsNot Nothing Then
                    result = CInt(GetValue(row(Internal_LanguageID(13638)), 0))
                End If
            End If
            Return result
        End Get
    End Property

    Private Sub SetTreeView()
        Dim col As C1TreeColumn
        Dim rNew As DataRow

        Me.SetBusy(True)

        DT_BP = New BoPhanClass().GetList(ID_DV)

        ' If the filter matches no row, a root row is inserted at position 0 with key 0 and parent
        ' -1. This gives the tree a top node, so Nodes(0).Expand at the end does not fail on an
        ' empty table.
        If DT_BP.Select(Internal_LanguageID(50638)).Length = 0 Then
            rNew = DT_BP.NewRow
            rNew(Internal_LanguageID(13638)) = 0
            rNew(Internal_LanguageID(50660)) = -1
            rNew(Internal_LanguageID(47622)) = Internal_LanguageID(50680)
            rNew(Internal_LanguageID(47672)) = Internal_LanguageID(50690)
            DT_BP.Rows.InsertAt(rNew, 0)
        End If

        With Me.C1TreeView1
            .Columns.Clear()
            ' The data source is detached before the columns and key fields are rebuilt, and it is
            ' reattached only after they are set. This way the tree binds once, with the new
            ' key/parent relation.
            .BindingInfo.DataSource = Nothing
            .BindingInfo.DataMember = DT_BP.TableName

            col = New C1TreeColumn
            col.DisplayFieldName = Internal_LanguageID(47622)
            col.HeaderText = Internal_LanguageID(50722)
            .Columns.Add(col)

            col = New C1TreeColumn
            col.DisplayFieldName = Internal_LanguageID(47672)
            col.HeaderText = Internal_LanguageID(50746)
            .Columns.Add(col)

            .BindingInfo.KeyField = Internal_LanguageID(13638)
            .BindingInfo.ParentKeyField = Internal_LanguageID(50660)

            'lines
            .Styles.ShowLines = True
            .Styles.LineWidth = 2
            .Styles.LineColor = Color.LightGray
            .Styles.LineStyle = System.Drawing.Drawing2D.DashStyle.Solid

            .BindingInfo.DataSource = DT_BP
            ' Expand(False) opens only the root level, not the whole subtree.
            .Nodes(0).Expand(False)
        End With

        Me.SetBusy(False)
        ' The list depends on ID_BP, so it is reloaded after the tree selection has been rebuilt.
        Me.c1gDanhSach_Load()
    End Sub

    Public Sub setDataMapDefault()
        Dim KN_Columns(), ViTri_Columns() As String

        Dim dt_KN, dt_ViTri As DataTable

        Dim Col_Ten, Col_Ma As DataColumn

        Dim row_Khong, row_Co As DataRow

        Dim cbo As CellStyle

        ' Only the two known tabs get a data map; any other selected index leaves both grids
        ' unchanged.
        Dim tabIndex As Integer = Me.C1DockingTab1.SelectedIndex

        If tabIndex = Me.tabQuaTrinhLuong.TabIndex Then
            'KiemNhiem
            dt_KN = New DataTable
            Col_Ten = New DataColumn(Internal_LanguageID(626500), GetType(String))
            Col_Ma = New DataColumn(Internal_LanguageID(417372), GetType(Boolean))
            ' Key column first, text second, so row(0) and row(1) below address the Boolean key
            ' and its display text.
            dt_KN.Columns.AddRange(New DataColumn() {Col_Ma, Col_Ten})

            row_Khong = dt_KN.NewRow
            row_Co = dt_KN.NewRow
            row_Khong(0) = False
            row_Khong(1) = Internal_LanguageID(626530)
            row_Co(0) = True
            row_Co(1) = Internal_LanguageID(626546)
            dt_KN.Rows.Add(row_Khong)
            dt_KN.Rows.Add(row_Co)

            KN_Columns = New String() {Internal_LanguageID(626500)}
            ' The last argument 0 picks the first display column as the text shown in the cell.
            Me._GridMain.Styles(Internal_LanguageID(626566)).DataMap = New MultiColumnDictionary(dt_KN, Internal_LanguageID(417372), KN_Columns, 0)
            dt_KN.DefaultView.Sort = Internal_LanguageID(626500)

        ElseIf tabIndex = Me.tabKiemNhiem.TabIndex Then
            'DT_ViTri
            '-----------------------------------------------
            dt_ViTri = New bit1ChucVu().LoadTable()
            ViTri_Columns = New String() {Internal_LanguageID(195678), Internal_LanguageID(195694)}
            cbo = Me.c1gKiemNhiem.Styles(Internal_LanguageID(626598))
            ' The last argument 1 picks the second display column as the displayed text, while the
            ' grid stores the key column's value.
            cbo.DataMap = New MultiColumnDictionary(dt_ViTri, Internal_LanguageID(195662), ViTri_Columns, 1)
            dt_ViTri.DefaultView.Sort = Internal_LanguageID(195694)
            Me.c1gKiemNhiem.Cols(Internal_LanguageID(626620)).Style = cbo
        End If
    End Sub

    Public Sub c1gDanhSach_Load()
        Dim DT As DataTable

        If Me.DesignMode Then Exit Sub

        Me.SetBusy(True)

        ' The rows depend on the current unit and on the tree selection, which is 0 when nothing
        ' is selected.
        DT = objPortal_ThongTinNS.GetType1(ID_DV, ID_BP)

        ' Redraw stays off while the source and layout change, so the grid repaints once at the
        ' end.
        Me.c1gDanhSach.Redraw = False
        Me.c1gDanhSach.DataSource = DT

        ' A saved layout is reused if one exists; otherwise the grid is initialised and sized to
        ' its content.
        If Me.c1gDanhSach.GridLayout IsNot Nothing Then
            Me.c1gDanhSach.RestoreLayout(Nothing, AutoSizeModeEnum.AllCells)
        Else
            Me.InitGrid(Me.c1gDanhSach, "")
            Me.c1gDanhSach.AutoSizeCols()
        End If

        Me.c1gDanhSach.Redraw = True
        Me.c1gDanhSach.SelectionMode = SelectionModeEnum.Default

        Me.SetBusy(False)

        ' Reselects the row of the previously chosen key before LoadChiTiet runs, so the details
        ' follow that row after a reload. A key of 0 means no row is reselected and the grid's
        ' current row stays.
        If m_ID_DT <> 0 Then
            Me.c1gDanhSach.Select(Me.c1gDanhSach.FindRow(m_ID_DT, Me.c1gDanhSach.Rows.Fixed, Me.c1gDanhSach.Cols("MaDT").Index, False), Me.c1gDanhSach.Cols.Fixed + 1)
        End If

        Me.lblSoLuong.Text = DT.Rows.Count.ToString()

        Me.LoadChiTiet()
    End Sub


#Region "GridEX Load"

    Private Sub LoadChiTiet()
        Dim tabIndex As Integer

        If Me.DesignMode Then Exit Sub

        Me.SetBusy(True)

        ' Reset first, so a failure or an empty list leaves the key at 0 and disables the
        ' add/import commands below.
        m_ID_DT = 0

        Try
            ' Reads the key only when a current row exists and there is at least one non-fixed
            ' row.
            If Me.c1gDanhSach.Row <> -1 AndAlso Me.c1gDanhSach.Rows.Count - Me.c1gDanhSach.Rows.Fixed > 0 Then
                m_ID_DT = CInt(Me.c1gDanhSach(Me.c1gDanhSach.Row, "MaDT"))
                Me.lblNhanVien.Text = CStr(Me.c1gDanhSach(Me.c1gDanhSach.Row, Internal_LanguageID(46698)))
            Else
                Me.lblNhanVien.Text = ""
            End If

            tabIndex = Me.C1DockingTab1.SelectedIndex

            If tabIndex = Me.tabQuaTrinhLuong.TabIndex Then
                DT_QTrinhLuong = HRM_QTTGL.LoadID_DT(m_ID_DT)
                Me._GridMain.DataSource = DT_QTrinhLuong

                If Me._GridMain.GridLayout IsNot Nothing Then
                    Me._GridMain.RestoreLayout(Nothing, AutoSizeModeEnum.AllCells)
                Else
                    Me.InitGrid(Me._GridMain, "")
                    Me._GridMain.AutoSizeCols()
                End If

                Me.setDataMapDefault()
                Me.setStyleID_MUCDH(Internal_LanguageID(626646), Me._GridMain)

                ' Edit is enabled only when the loaded detail table has rows.
                If DT_QTrinhLuong.Rows.Count > 0 Then
                    Me.EnableCommands(True, Me.btnSua)
                Else
                    Me.EnableCommands(False, Me.btnSua)
                End If

            ElseIf tabIndex = Me.tabKiemNhiem.TabIndex Then
                DT_QTrinhLuong_KemTheo = HRM_QTTGL.LoadID_DT_KN(m_ID_DT)
                Me.c1gKiemNhiem.DataSource = DT_QTrinhLuong_KemTheo

                If Me.c1gKiemNhiem.GridLayout IsNot Nothing Then
                    Me.c1gKiemNhiem.RestoreLayout(Nothing, AutoSizeModeEnum.AllCells)
                Else
                    Me.InitGrid(Me.c1gKiemNhiem, "")
                    Me.c1gKiemNhiem.AutoSizeCols()
                End If

                Me.setDataMapDefault()

                If DT_QTrinhLuong_KemTheo.Rows.Count > 0 Then
                    Me.EnableCommands(True, Me.btnSua)
                Else
                    Me.EnableCommands(False, Me.btnSua)
                End If
            End If

            ' Add and import need a selected list row, signalled by a nonzero key.
            If Me.m_ID_DT = 0 Or IsNothing(Me.m_ID_DT) Then
                Me.EnableCommands(False, Me.btnThem, Me.btnNhap)
            Else
                Me.EnableCommands(True, Me.btnThem, Me.btnNhap)
            End If

        Catch ex As Exception
            Logger.GetLogger(System.Reflection.MethodBase.GetCurrentMethod()).Error(ex)
        End Try

        Me.SetBusy(False)
    End Sub

#End Region

End Class
