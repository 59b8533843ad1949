' Lets the user lay out an ad hoc report on RPT_DATA. The source grid lists each RPT_DATA column
' with its type and size from LIBCOLUMNS and a caption from RPT_DATA_CAPTION. The user copies
' columns from it into a print list (fdtIn), and from the print list into a group list (fdtGroup).
' Both lists use the column layout of RPT_GROUP and are Shared fields that are reset each time the
' form is shown. Helper functions combine the print list with the Shared filter strDKLoc to build
' SELECT statements for data and column widths, and printing copies group flags back into the
' print list.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem

Public Class frmHienThiBaoCaoDong
    ''' <summary>
    ''' Shared, so every open instance of the form reads and writes the same group list.
    ''' </summary>
    Public Shared fdtGroup As DataTable
    Public Shared fdtIn As DataTable

    ''' <summary>
    ''' Per-column width data, indexed like the rows of fdtIn; TaoSqlCot sizes it and TinhDoRong
    ''' fills and sums it.
    ''' </summary>
    Private rptFWith() As ReportsFielsWith
    Private Cols As Integer
    Private dtTable As DataTable
    Private tmpdtTable As DataTable
    ''' <summary>
    ''' Raw SQL condition appended after WHERE in every generated statement, so it must be set to a
    ''' valid predicate before any of those builders run.
    ''' </summary>
    Public Shared strDKLoc As String
    ''' <summary>
    ''' FWith holds a column's display width in characters and FLength the length of its caption.
    ''' </summary>
    Structure ReportsFielsWith
        Public FName As String
        Public FCaption As String
        Public FType As String
        Public FWith As Decimal
        Public FLength As Decimal
    End Structure


    Private Sub frmHienThiBaoCaoDong_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 prints and Esc closes; any other key is passed to Fx.HandleNextTAB.
        If e.KeyCode = Keys.F2 Then
            Me.btnIn_Click(Me.btnIn, e)
            Exit Sub
        ElseIf e.KeyCode = Keys.Escape Then
            Me.btnClose_Click(Me.btnClose, e)
            Exit Sub
        End If

        Fx.HandleNextTAB(sender, e)
    End Sub

    Private Sub frmHienThiBaoCaoDong_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Owner IsNot Nothing Then Owner.Activate()
    End Sub

    Private Sub frmHienThiBaoCaoDong_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Captions are backed up before any grid is bound, so the later RestoreCaption calls can
        ' reapply them after each rebinding.
        Me.GridView.BackupCaption()
        Me.GridFIn.BackupCaption()
        Me.GridGroup.BackupCaption()
        ' The condition 1=0 matches no rows, so both lists start empty but carry the RPT_GROUP
        ' columns (FName, FCaption, FType, FWith, FGroup).
        fdtIn = Db.LoadTable("SELECT * FROM RPT_GROUP WHERE 1=0", False)
        fdtGroup = Db.LoadTable("SELECT * FROM RPT_GROUP WHERE 1=0", False)
        XuatBang()
        Me.txtRpTitle.Text = Me.Text
    End Sub
    ''' <summary>
    ''' Linear scan of the group list by FName; true on the first match, false when the list is
    ''' empty.
    ''' </summary>
    Private Function isGr(ByVal sField As String) As Boolean
        Dim isgr1 As Boolean
        Dim j As Integer
        isgr1 = False
        For j = 0 To fdtGroup.Rows.Count - 1
            If fdtGroup.Rows(j).Item("FName") = sField Then
                isgr1 = True
                Exit For
            End If
        Next
        Return isgr1
    End Function
    ''' <summary>
    ''' Same scan over the print list, used to keep a field from being added twice.
    ''' </summary>
    Private Function isdv(ByVal sField As String) As Boolean
        Dim isdv1 As Boolean
        Dim j As Integer
        isdv1 = False
        For j = 0 To fdtIn.Rows.Count - 1
            If fdtIn.Rows(j).Item("FName") = sField Then
                isdv1 = True
                Exit For
            End If
        Next
        Return isdv1
    End Function
    ''' <summary>
    ''' Builds the source list with one row per column of RPT_DATA, in column order.
    ''' </summary>
    Private Sub XuatBang()
        Dim i As Integer
        Dim dr As DataRow
        Dim strSql As String
        Dim dtInfo As DataTable

        tmpdtTable = Db.LoadTable("SELECT * FROM RPT_GROUP WHERE 1=0", False)
        strSql = "SELECT * FROM RPT_DATA WHERE 1=0"
        dtTable = Db.LoadTable(strSql, False)
        For i = 0 To dtTable.Columns.Count - 1
            dr = tmpdtTable.NewRow
            ' The column name is spliced into the query, and Rows(0) below needs LIBCOLUMNS to
            ' hold a row for every RPT_DATA column.
            strSql = "SELECT COL_NAME,COL_DATA_TYPE,COL_SIZE FROM LIBCOLUMNS WHERE COL_NAME='" & dtTable.Columns(i).ColumnName & "'"
            dtInfo = Db.LoadTable(strSql, False)
            dr.Item("FName") = dtInfo.Rows(0).Item("COL_NAME")
            dr.Item("FCaption") = ""
            dr.Item("FType") = dtInfo.Rows(0).Item("COL_DATA_TYPE")
            dr.Item("FWith") = dtInfo.Rows(0).Item("COL_SIZE")
            tmpdtTable.Rows.Add(dr)
        Next
        ' Captions are matched by position: the i-th column name of RPT_DATA_CAPTION becomes the
        ' caption of the i-th RPT_DATA field, so both tables must list their columns in the same
        ' order.
        strSql = "SELECT * FROM RPT_DATA_CAPTION WHERE 1=0"
        dtTable = Db.LoadTable(strSql, False)
        For i = 0 To dtTable.Columns.Count - 1
            tmpdtTable.Rows(i).Item("FCaption") = dtTable.Columns(i).ColumnName
        Next
        Me.GridView.DataSource = tmpdtTable
        Me.GridView.RestoreCaption(Nothing)
    End Sub

    Private Function TaoSqlCot() As String
        Dim i As Integer
        Dim strSql As String
        ' ReDim with an upper bound of Cols makes Cols + 1 elements, all with FWith reset to 0;
        ' only indexes 0 to Cols - 1 are used later.
        Cols = fdtIn.Rows.Count
        ReDim rptFWith(Cols)
        strSql = "SELECT "
        For i = 0 To fdtIn.Rows.Count - 1
            rptFWith(i).FLength = Len(fdtIn.Rows(i).Item("FCaption"))
            strSql = strSql & fdtIn.Rows(i).Item("FName") & ","
        Next
        ' Drops the trailing comma left by the loop, e.g. "SELECT A,B," becomes "SELECT A,B".
        strSql = Strings.Left(strSql, Len(strSql) - 1)
        strSql = strSql & " FROM RPT_DATA"
        strSql = strSql & " WHERE "
        strSql = strSql & strDKLoc & " ORDER BY 1"
        Return strSql
    End Function

    ''' <summary>
    ''' Builds one MAX(LEN(...)) per print field in fdtIn order, so result column i lines up with
    ''' rptFWith(i). Decimal fields get 3 extra characters. Example: A (Decimal) and B give "SELECT
    ''' MAX(LEN(A))+3,MAX(LEN(B)) FROM RPT_DATA WHERE " followed by strDKLoc.
    ''' </summary>
    Private Function TaoSqlDoRong() As String
        Dim i As Integer
        Dim strSql As String
        strSql = "SELECT "
        For i = 0 To fdtIn.Rows.Count - 1
            If fdtIn.Rows(i).Item("FType") = "Decimal" Then
                strSql = strSql & "MAX(LEN(" & fdtIn.Rows(i).Item("FName") & ")" & ")+3" & ","
            Else
                strSql = strSql & "MAX(LEN(" & fdtIn.Rows(i).Item("FName") & ")" & ")" & ","
            End If
        Next
        strSql = Strings.Left(strSql, Len(strSql) - 1)
        strSql = strSql & " FROM RPT_DATA"
        strSql = strSql & " WHERE "
        strSql = strSql & strDKLoc
        Return strSql
    End Function

    ''' <summary>
    ''' TaoSqlCot is called only for its side effects on Cols and rptFWith, and its SQL is
    ''' discarded. Because ReDim leaves every FWith at 0, each non-null maximum is taken as is and a
    ''' null leaves that width at 0. Example: maxima of 10 and 5 give a total of 15.
    ''' </summary>
    Private Function TinhDoRong() As Decimal
        Dim i As Integer
        Dim dtMax As DataTable
        Dim decTong As Decimal
        TaoSqlCot()
        TaoSqlDoRong()
        dtMax = Db.LoadTable(TaoSqlDoRong(), False)
        If dtMax.Rows.Count > 0 Then
            For i = 0 To dtMax.Columns.Count - 1
                If Not IsDBNull(dtMax.Rows(0).Item(i)) Then
                    If dtMax.Rows(0).Item(i) >= rptFWith(i).FWith Then
                        rptFWith(i).FWith = CDec(dtMax.Rows(0).Item(i))
                    End If
                End If
            Next
        End If
        For i = 0 To Cols - 1
            decTong = decTong + rptFWith(i).FWith
        Next
        Return decTong
    End Function

    ''' <summary>
    ''' Each field is aliased to its caption in square brackets, so captions that contain spaces
    ''' still work as column headers.
    ''' </summary>
    Private Function TaoSqlIn() As String
        Dim i As Integer
        Dim strSql As String
        strSql = "SELECT "
        For i = 0 To fdtIn.Rows.Count - 1
            strSql = strSql & fdtIn.Rows(i).Item("FName") & " AS " & "[" & fdtIn.Rows(i).Item("FCaption") & "]" & ","
        Next
        strSql = Strings.Left(strSql, Len(strSql) - 1)
        strSql = strSql & " FROM RPT_DATA"
        strSql = strSql & " WHERE "
        strSql = strSql & strDKLoc
        Return strSql
    End Function

    Private Sub LayDuLieu()
        ' CStr formats today's date with the current culture, so the text passed to RPT_DATA_BUILD
        ' depends on the machine's regional settings. The result replaces dtTable.
        Dim strSql As String = "EXEC RPT_DATA_BUILD '" & CStr(Date.Today) & "'"
        dtTable = Db.LoadTable(strSql, False)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Grid row 0 is rejected and Row - 1 is used as the table index, so grid row 1 maps to
        ' data row 0.
        If Me.GridView.Row = 0 Or Me.GridView.Row > tmpdtTable.Rows.Count Then Exit Sub
        DgComlumn(Me.GridView.Row - 1)
    End Sub

    Private Sub DgComlumn(ByVal iRow As Integer)
        Dim dr As DataRow

        ' Adding a field that is already in the print list does nothing.
        If isdv(CStr(tmpdtTable.Rows(iRow).Item("FName"))) Then Exit Sub
        dr = fdtIn.NewRow
        dr.Item("FName") = tmpdtTable.Rows(iRow).Item("FName")
        dr.Item("FCaption") = tmpdtTable.Rows(iRow).Item("FCaption")
        dr.Item("FType") = tmpdtTable.Rows(iRow).Item("FType")
        dr.Item("FWith") = tmpdtTable.Rows(iRow).Item("FWith")
        ' New print fields start with FGroup set to 1.
        dr.Item("FGroup") = 1
        fdtIn.Rows.Add(dr)
        Me.GridFIn.DataSource = fdtIn
        Me.GridFIn.RestoreCaption(Nothing)
    End Sub

    Private Sub FloatComlumn(ByVal iRow As Integer)
        ' Delete marks the row for removal, and removes it at once if it was added and never
        ' accepted.
        fdtIn.Rows(iRow).Delete()
        Me.GridFIn.DataSource = fdtIn
        Me.GridFIn.RestoreCaption(Nothing)
    End Sub

    Private Sub DgGroup(ByVal iRow As Integer)
        Dim dr As DataRow

        ' Only fields already in the print list can be grouped, and a field is grouped at most
        ' once.
        If isGr(CStr(fdtIn.Rows(iRow).Item("FName"))) Then Exit Sub
        dr = fdtGroup.NewRow
        dr.Item("FName") = fdtIn.Rows(iRow).Item("FName")
        dr.Item("FCaption") = fdtIn.Rows(iRow).Item("FCaption")
        dr.Item("FType") = fdtIn.Rows(iRow).Item("FType")
        dr.Item("FWith") = fdtIn.Rows(iRow).Item("FWith")
        dr.Item("FGroup") = fdtIn.Rows(iRow).Item("FGroup")
        fdtGroup.Rows.Add(dr)
        Me.GridGroup.DataSource = fdtGroup
        Me.GridGroup.RestoreCaption(Nothing)
    End Sub

    Private Sub FloatGroup(ByVal iRow As Integer)
        Dim j As Integer
        ' Before the group row is dropped, the matching print field's FGroup is set to True; only
        ' the first match is changed.
        For j = 0 To fdtIn.Rows.Count - 1
            If fdtIn.Rows(j).Item("FName") = fdtGroup.Rows(iRow).Item("FName") Then
                fdtIn.Rows(j).Item("FGroup") = True
                Exit For
            End If
        Next
        fdtGroup.Rows(iRow).Delete()
        Me.GridGroup.DataSource = fdtGroup
        Me.GridGroup.RestoreCaption(Nothing)
    End Sub

    ''' <summary>
    ''' Copies each group row's FGroup onto every print row with the same FName. Print fields with
    ''' no group row keep their own value, and nothing changes when the group list is empty.
    ''' </summary>
    Private Sub CapNhatNhom()
        Dim i As Integer
        Dim j As Integer
        If fdtGroup.Rows.Count > 0 Then
            For i = 0 To fdtGroup.Rows.Count - 1
                For j = 0 To fdtIn.Rows.Count - 1
                    If fdtIn.Rows(j).Item("FName") = fdtGroup.Rows(i).Item("FName") Then
                        fdtIn.Rows(j).Item("FGroup") = fdtGroup.Rows(i).Item("FGroup")
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub GridView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView.DoubleClick
        ' Double-click uses the same row check as btnAdd and adds the field only when a data row
        ' is selected.
        If Not (Me.GridView.Row = 0 Or Me.GridView.Row > tmpdtTable.Rows.Count) Then
            DgComlumn(Me.GridView.Row - 1)
        End If
    End Sub

    Private Sub GridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView.KeyDown
        If e.KeyCode = Keys.Space Then
            If Me.GridView.Row = 0 Or Me.GridView.Row > tmpdtTable.Rows.Count Then Exit Sub
            DgComlumn(Me.GridView.Row - 1)
        End If
    End Sub

    Private Sub GridFIn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridFIn.KeyDown
        If e.KeyCode = Keys.Space Then
            ' The empty-list check runs first, so removal is skipped even if the grid still
            ' reports a selected row.
            If fdtIn.Rows.Count = 0 Then Exit Sub
            If Me.GridFIn.Row = 0 Or Me.GridFIn.Row > fdtIn.Rows.Count Then Exit Sub
            FloatComlumn(Me.GridFIn.Row - 1)
        End If
    End Sub

    Private Sub GridGroup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridGroup.DoubleClick
        If fdtGroup.Rows.Count = 0 Then Exit Sub
        If Me.GridGroup.Row = 0 Or Me.GridGroup.Row > fdtGroup.Rows.Count Then Exit Sub
        FloatGroup(Me.GridGroup.Row - 1)
    End Sub

    Private Sub GridGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridGroup.KeyDown
        If e.KeyCode = Keys.Space Then
            If fdtGroup.Rows.Count = 0 Then Exit Sub
            If Me.GridGroup.Row = 0 Or Me.GridGroup.Row > fdtGroup.Rows.Count Then Exit Sub
            FloatGroup(Me.GridGroup.Row - 1)
        End If
    End Sub

    Private Sub btnAddGr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddGr.Click
        If Not (Me.GridFIn.Row = 0 Or Me.GridFIn.Row > fdtIn.Rows.Count) Then
            DgGroup(Me.GridFIn.Row - 1)
        End If
    End Sub

    Private Sub btnRemoveGr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveGr.Click
        If fdtGroup.Rows.Count = 0 Then Exit Sub
        If Me.GridGroup.Row = 0 Or Me.GridGroup.Row > fdtGroup.Rows.Count Then Exit Sub
        FloatGroup(Me.GridGroup.Row - 1)
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If fdtIn.Rows.Count = 0 Then Exit Sub
        If Me.GridFIn.Row = 0 Or Me.GridFIn.Row > fdtIn.Rows.Count Then Exit Sub
        FloatComlumn(Me.GridFIn.Row - 1)
    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        ' Clear empties only the print list; fdtGroup keeps its rows.
        fdtIn.Clear()
        Me.GridFIn.DataSource = fdtIn
        Me.GridFIn.RestoreCaption(Nothing)
    End Sub

    Private Sub btnIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIn.Click
        ' Both checks must pass in order (at least one print column, then a non-blank title)
        ' before group flags are merged; if the title is blank, focus returns to the title box.
        If fdtIn.Rows.Count > 0 Then
            If Trim(txtRpTitle.Text) <> "" Then
                Me.Cursor = Cursors.WaitCursor
                CapNhatNhom()
                Me.Cursor = Cursors.Default
            Else
                Fx.ThongBao("Chưa nhập tiêu đề báo cáo!", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                txtRpTitle.Focus()
            End If
        Else
            Fx.ThongBao("Chưa chọn cột dữ liệu để in!", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End If
    End Sub

End Class
