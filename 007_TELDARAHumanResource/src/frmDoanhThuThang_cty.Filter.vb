' Keeps a working table of departments keyed by MaBP, shown in Grid1, and edits it through several
' handlers that share that table. The filter handler runs only while TwHdE49rh7r is set: it merges
' the departments already in the grid with those from LoadTable_BoPhan_CoDoanhThu, lets the user
' pick from them, and replaces matching rows with fresh ones. The unformat handler resets checked
' rows, SelectRows marks the grid's selected range, and AddRows turns marked rows into new
' entries. The Select column carries state between them: 2 for rows added by the filter, -1 for
' reset rows, 0 for unselected rows and 3 for selected rows. SelectRows must run before AddRows,
' because A4odE9dfYBN starts out as Nothing.
Partial Public Class frmDoanhThuThang_cty
    Inherits TELDARA.CoreLib.FormBase16

#Region "Declarations"

    ''' <summary>
    ''' Passed as the argument to LoadTable_BoPhan_CoDoanhThu when the filter builds its list of
    ''' departments.
    ''' </summary>
    Private BoPdEGckJof As Integer
    ''' <summary>
    ''' Both the filter handler and the unformat handler do nothing unless this is True.
    ''' </summary>
    Private TwHdE49rh7r As Boolean
    Private p3AdEqgtICO As clsHRM_Doanhthu_Bophan
    ''' <summary>
    ''' Working table bound to Grid1 through its DefaultView; the filter handler replaces it with a
    ''' sorted copy, so earlier references to it go stale.
    ''' </summary>
    Private oLbdEUOlHYG As DataTable
    ''' <summary>
    ''' Set in SelectRows to the same table object as oLbdEUOlHYG, so the Select marks written
    ''' through it land in the grid's table.
    ''' </summary>
    Private A4odE9dfYBN As DataTable

#End Region 'Declarations

#Region "Filter"

    Private Sub cmdFilter_Click(ByVal e As Object, ByVal i As System.EventArgs)
        Dim strBoPhan As String
        Dim dvBoPhan As DataView
        Dim strBoPhanDT As String
        Dim dtBP As DataTable
        Dim ctl As TELDARA.CoreSystem.SelectCheckedListClass
        Dim k As Integer
        Dim drv As DataRowView
        Dim dvTemp As DataView
        Dim iFind As Integer
        Dim drow As DataRow
        Dim j As Integer

        If TwHdE49rh7r Then
            strBoPhan = ""
            strBoPhanDT = GetStringJoin(p3AdEqgtICO.LoadTable_BoPhan_CoDoanhThu(BoPdEGckJof), "MaBP", "")
            If Grid1.DataSource IsNot Nothing Then
                strBoPhan = GetStringJoin(oLbdEUOlHYG, "MaBP", "")
            End If
            ' If the grid part is X and the loader part is Y, the combined list is "X,Y"; if
            ' either part is empty, only the other is used.
            If strBoPhanDT <> "" Then
                If strBoPhan = "" Then
                    strBoPhan = strBoPhanDT
                Else
                    strBoPhan = strBoPhan & "," & strBoPhanDT
                End If
            End If
            dtBP = p3AdEqgtICO.LoadTable_BP(strBoPhan)
            ' The row filter is cleared on a copy, so the grid's own view keeps its current filter
            ' until it is rebound.
            dvBoPhan = oLbdEUOlHYG.Copy.DefaultView
            dvBoPhan.RowFilter = ""
            If dvBoPhan IsNot Nothing Then
                ' Merges the current grid rows into the loaded departments, so the dialog offers
                ' both.
                dtBP.Merge(dvBoPhan.ToTable)
                For k = 0 To dtBP.Rows.Count - 1
                    dtBP.Rows(k)("") = False
                    dtBP.Rows(k)("") = False
                Next
            End If
            ctl = New TELDARA.CoreSystem.SelectCheckedListClass
            ctl.SelectCheckedList(dtBP.DefaultView, "Bộ phận", "MaBP")
            ' A cancelled dialog changes no rows, but the grid is still rebound below.
            If ctl.ShowDialog = DialogResult.OK Then
                If ctl.DataList IsNot Nothing Then
                    For Each drv In ctl.DataList
                        For j = 0 To oLbdEUOlHYG.Rows.Count - 1
                            If drv("MaBP") = oLbdEUOlHYG.Rows(j)("MaBP") Then
                                oLbdEUOlHYG.Rows(j)("") = True
                                oLbdEUOlHYG.Rows(j)("") = False
                            End If
                        Next
                        ' Each pass replaces oLbdEUOlHYG with a copy sorted by MaBP, so Find's
                        ' position in dvTemp is also the row index in the new table. For example,
                        ' with rows A and B and a picked B, Find returns 1, row B is removed, and
                        ' a new B row is appended.
                        dvTemp = oLbdEUOlHYG.Copy.DefaultView
                        dvTemp.Sort = "MaBP"
                        oLbdEUOlHYG = dvTemp.ToTable
                        iFind = dvTemp.Find(drv("MaBP").ToString())
                        If iFind >= 0 Then
                            oLbdEUOlHYG.Rows.Remove(oLbdEUOlHYG.Rows(iFind))
                        End If
                        drow = oLbdEUOlHYG.NewRow
                        drow("MaBP") = drv("MaBP")
                        drow("") = drv("")
                        drow("") = drv("")
                        drow("Check") = False
                        drow("") = True
                        drow("") = False
                        ' Marks the row as added by the filter.
                        drow("Select") = 2
                        oLbdEUOlHYG.Rows.Add(drow)
                    Next
                End If
            End If
            ' Clears the filter and rebinds, so every row shows, including the ones just appended.
            oLbdEUOlHYG.DefaultView.RowFilter = ""
            Grid1.Clear()
            Grid1.DataSource = oLbdEUOlHYG.DefaultView
            FormatGrid(Grid1, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.All)
        End If
    End Sub

#End Region 'Filter

#Region "Interface Custom"

    ''' <summary>
    ''' Needs at least one row with Check True; otherwise it shows a message and stops. Each checked
    ''' row is unchecked and given Select -1.
    ''' </summary>
    Private Sub frmNhanVienLamThemTangCa_UnFormat(ByVal e As Object, ByVal i As System.EventArgs)
        Dim iRow As Integer
        Dim jRow As Integer
        If TwHdE49rh7r Then
            Try
                Dim flag As Boolean = False
                For iRow = 0 To oLbdEUOlHYG.Rows.Count - 1
                    If oLbdEUOlHYG.Rows(iRow)("Check") = True Then
                        flag = True
                    End If
                Next
                If Not flag Then
                    MsgBoxInfomation("", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    Exit Sub
                End If
                For jRow = 0 To oLbdEUOlHYG.Rows.Count - 1
                    If oLbdEUOlHYG.Rows(jRow)("Check") = True Then
                        oLbdEUOlHYG.Rows(jRow)("Check") = False
                        oLbdEUOlHYG.Rows(jRow)("") = True
                        oLbdEUOlHYG.Rows(jRow)("") = False
                        oLbdEUOlHYG.Rows(jRow)("Select") = -1
                        oLbdEUOlHYG.DefaultView.RowFilter = ""
                    End If
                Next
                Grid1.Clear()
                Grid1.DataSource = oLbdEUOlHYG.DefaultView
                FormatGrid(Grid1, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.All)
            Catch ex As Exception
                WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
                MsgBoxInfomation(String.Format(GetErrorMessageFormat(), ex.Message), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End Try
        End If
    End Sub

#End Region 'Interface Custom

#Region "Interface Regular"

    ''' <summary>
    ''' Resets Select to 0 on every row, then sets 3 on the rows of the grid's current selection.
    ''' </summary>
    Private Sub frmDoanhThuThang_cty_SelectRows(ByVal e As Object, ByVal i As System.EventArgs)
        Dim top, bottom As Integer
        Dim oRangeS As C1.Win.C1FlexGrid.CellRange
        Dim k As Integer
        Dim row As Integer

        A4odE9dfYBN = oLbdEUOlHYG
        oRangeS = Grid1.Selection
        top = oRangeS.TopRow
        oRangeS = Grid1.Selection
        bottom = oRangeS.BottomRow
        For k = 0 To A4odE9dfYBN.Rows.Count - 1
            A4odE9dfYBN.Rows(k)("Select") = 0
        Next
        ' Grid row numbers sit one above table row indexes, so selecting grid rows 1 to 3 marks
        ' table rows 0 to 2. This relies on the grid showing rows in table order.
        top = top - 1
        bottom = bottom - 1
        For row = top To bottom
            A4odE9dfYBN.Rows(row)("Select") = 3
        Next
    End Sub

    ''' <summary>
    ''' Each row marked 3 is added as a new row when GetBoPhanChuaCoKeHoach returns an empty string
    ''' for its MaBP. Otherwise the returned text is collected and reported in one message.
    ''' </summary>
    Private Sub frmDoanhThuThang_cty_AddRows(ByVal e As Object, ByVal i As System.EventArgs)
        Dim strWhere As String
        Dim dr As DataRowView
        Dim drow As DataRow
        If A4odE9dfYBN IsNot Nothing Then
            strWhere = ""
            For Each dr In A4odE9dfYBN.DefaultView
                If dr("Select") = 3 AndAlso GetBoPhanChuaCoKeHoach(CStr(dr("MaBP")), oLbdEUOlHYG) = "" Then
                    drow = A4odE9dfYBN.NewRow
                    drow("MaBP") = dr("MaBP")
                    drow("") = dr("")
                    drow("") = dr("")
                    drow("Check") = False
                    drow("") = True
                    drow("") = False
                    drow("") = 2
                    oLbdEUOlHYG.Rows.Add(drow)
                ElseIf dr("Select") = 3 Then
                    ' Every piece gets a leading comma, so results X and Y give ",X,Y".
                    strWhere = strWhere & "," & GetBoPhanChuaCoKeHoach(CStr(dr("MaBP")), oLbdEUOlHYG)
                End If
            Next
            If strWhere <> "" Then
                MsgBoxInfomation(String.Format("Dữ liệu bộ phận  {0} chưa có kế hoạch ", strWhere), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End If
        End If
    End Sub

#End Region 'Interface Regular

End Class
