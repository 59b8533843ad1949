' Lets the user pick staff who are leaving and move them between two lists held as DataViews.
' ThemMoi fetches candidate rows from HRM_DSNghiViec, passing a filter built from the IDs in both
' lists, and shows a checked-list dialog. It appends the chosen rows to the grid list and drops
' those IDs from dvLyDoNghi. NhapNoiDung moves every checked row of the grid list into dvLyDoNghi.
' Both methods run only while blnFillGrid is True and finish by rebinding grdDanhSach, resizing
' its columns and refreshing the toolbar.
#Region " Imports "
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Report.Common
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.Win.C1Command
Imports C1.C1Excel
Imports TELDARA.ExcelHelper
#End Region

Partial Public Class DanhSachNghiViecForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " Declare "
    ''' <summary>
    ''' Guard flag: both methods below do nothing while it is False, and each clears it while
    ''' grdDanhSach is being rebound.
    ''' </summary>
    Dim blnFillGrid As Boolean
    ''' <summary>
    ''' Rows listed in grdDanhSach; both methods replace it with a view over a copy of its table
    ''' after editing it.
    ''' </summary>
    Dim dvDanhSachNV As DataView
    ''' <summary>
    ''' Second list that receives rows from NhapNoiDung; ThemMoi deletes from it any ID that it adds
    ''' to the grid list.
    ''' </summary>
    Dim dvLyDoNghi As DataView
#End Region

    ''' <summary>
    ''' Adds staff chosen in a dialog to the grid list, then removes the same IDs from dvLyDoNghi so
    ''' an added ID is not left in both lists.
    ''' </summary>
    Private Sub ThemMoi()
        If Me.blnFillGrid Then
            Try
                Dim filter As String = ""
                Dim changed As Boolean = False
                ' The grid list's filter comes first and the second list's part is joined with
                ' And; a part is skipped when its list is empty, so an empty string is passed when
                ' both are.
                If Me.grdDanhSach.DataSource IsNot Nothing Then filter = Me.dvDanhSachNV.ToTable().GetSQLFilter(NGHIVIEC.ID, "")
                If Me.dvLyDoNghi.Count > 0 Then
                    If filter <> "" Then
                        filter = filter & " And " & Me.dvLyDoNghi.ToTable().GetSQLFilter(NGHIVIEC.ID, "")
                    Else
                        filter = Me.dvLyDoNghi.ToTable().GetSQLFilter(NGHIVIEC.ID, "")
                    End If
                End If
                Dim dtNV As DataTable = Me.HRM_DSNghiViec.AddDS_NghiViec(m_ID_BP, filter)
                GetChangeData(dtNV, Me.dvLyDoNghi.Table)

                ' The dialog shows the candidates' HOTEN and MANHANVIEN columns; CheckedIDList
                ' holds the picked DataRowViews, or Nothing.
                Dim SelectCheckedListClass As New TELDARA.CoreSystem.SelectCheckedListClass
                SelectCheckedListClass.SelectCheckedList(dtNV.DefaultView, NGHIVIEC.HOTEN, NGHIVIEC.MANHANVIEN)
                If SelectCheckedListClass.DialogResult = DialogResult.OK Then
                    ' Commits any pending cell edit before rows are appended to the bound view.
                    Me.grdDanhSach.FinishEditing()
                    If SelectCheckedListClass.CheckedIDList IsNot Nothing Then
                        Me.dvDanhSachNV.AllowNew = True
                        For Each sDRV As DataRowView In SelectCheckedListClass.CheckedIDList
                            ' Only these five fields are copied; CHECKED starts False, so new rows
                            ' are unmarked for NhapNoiDung.
                            With Me.dvDanhSachNV.AddNew
                                .BeginEdit()
                                .Item(NGHIVIEC.ID) = sDRV.Item(NGHIVIEC.ID)
                                .Item(NGHIVIEC.LYDONGHI) = sDRV.Item(NGHIVIEC.LYDONGHI)
                                .Item(NGHIVIEC.HEPNUGUI) = sDRV.Item(NGHIVIEC.HEPNUGUI)
                                .Item(NGHIVIEC.SODIENTHOAI) = sDRV.Item(NGHIVIEC.SODIENTHOAI)
                                .Item(NGHIVIEC.QTNL) = sDRV.Item(NGHIVIEC.QTNL)
                                .Item(NGHIVIEC.CHECKED) = False
                                .EndEdit()
                            End With
                        Next
                        changed = True
                        ' From here the view, and the grid bound below, use a copy of the table
                        ' that was just edited.
                        Me.dvDanhSachNV = Me.dvDanhSachNV.Table.Copy().DefaultView
                        If Me.ParentFormBase IsNot Nothing AndAlso Me.ParentFormBase IsNot Nothing Then
                            Me.ParentFormBase.FillGrid(True)
                        End If
                    End If

                    ' Reached on OK even when nothing was picked, so AllowNew is always switched
                    ' back off.
                    Me.dvDanhSachNV.AllowNew = False
                End If

                ' Runs only when rows were added. Each grid row whose ID is also in dvLyDoNghi is
                ' deleted there, e.g. grid IDs {1,2} and dvLyDoNghi {2,7} leave dvLyDoNghi with
                ' {7}.
                If changed AndAlso Me.dvLyDoNghi.Count > 0 Then
                    For Each dvrMain As DataRowView In Me.dvDanhSachNV
                        Dim findLyDoNghi As Boolean = False
                        For Each dvrLyDoNghi As DataRowView In Me.dvLyDoNghi
                            If dvrMain.Item(NGHIVIEC.ID) = dvrLyDoNghi.Item(NGHIVIEC.ID) Then
                                findLyDoNghi = True
                            End If
                        Next

                        If findLyDoNghi Then
                            Me.dvLyDoNghi.AllowDelete = True
                            Me.dvLyDoNghi.AllowEdit = True
                            ' Find needs the view sorted on the key it searches; the scan above
                            ' guarantees a match, so intPos is never -1 here.
                            Me.dvLyDoNghi.Sort = NGHIVIEC.ID
                            Dim intPos As Integer = Me.dvLyDoNghi.Find(dvrMain.Item(NGHIVIEC.ID))
                            Me.dvLyDoNghi.Item(intPos).Delete()
                            Me.dvLyDoNghi.AllowDelete = False
                            Me.dvLyDoNghi.AllowEdit = False
                        End If
                        ' Rebuilt after every grid row; DefaultView shows current rows only, so
                        ' deleted rows drop out of later scans.
                        Me.dvLyDoNghi = Me.dvLyDoNghi.Table.Copy().DefaultView
                        findLyDoNghi = False
                    Next
                End If
                Me.blnFillGrid = False
                Me.grdDanhSach.DataSource = Me.dvDanhSachNV
                AutoSizeColWidth(Me.grdDanhSach, Nothing, AutoSizeModeEnum.AllCells)
                Me.blnFillGrid = True
                RefreshButtonState(Me.ToolBar)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Console.WriteLine(ex.StackTrace)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Moves the checked rows of the grid list into dvLyDoNghi and removes them from the grid list.
    ''' </summary>
    Private Sub NhapNoiDung()
        Try
            If Not Me.blnFillGrid Then Exit Sub
            ' With an empty list or no checked row, a notice is shown and nothing changes.
            If Me.dvDanhSachNV.Count <= 0 Then
                ShowMsg("Chưa chọn dữ liệu nhân viên nghỉ việc", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
            If Not HasCheckedRow(Me.dvDanhSachNV, NGHIVIEC.CHECKED) Then
                ShowMsg("Chưa đánh dấu nhân viên cần nhập nội dung", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Exit Sub
            End If

            ' The copy is separate from the grid's table, so Clear empties only this working view,
            ' which then collects each checked row with CHECKED reset to False.
            Dim dv As DataView = Me.dvDanhSachNV.Table.Copy().DefaultView
            dv.Table.Clear()
            dv.AllowNew = True
            For Each rowView As DataRowView In Me.dvDanhSachNV
                If CBool(rowView.Item(NGHIVIEC.CHECKED)) Then
                    With dv.AddNew
                        .BeginEdit()
                        .Item(NGHIVIEC.ID) = rowView.Item(NGHIVIEC.ID)
                        .Item(NGHIVIEC.LYDONGHI) = rowView.Item(NGHIVIEC.LYDONGHI)
                        .Item(NGHIVIEC.HEPNUGUI) = rowView.Item(NGHIVIEC.HEPNUGUI)
                        .Item(NGHIVIEC.SODIENTHOAI) = rowView.Item(NGHIVIEC.SODIENTHOAI)
                        .Item(NGHIVIEC.QTNL) = rowView.Item(NGHIVIEC.QTNL)
                        .Item(NGHIVIEC.CHECKED) = False
                        .EndEdit()
                    End With
                End If
                dv = dv.Table.Copy().DefaultView
            Next

            ' Each collected row is added unless its ID is already in dvLyDoNghi; when dvLyDoNghi
            ' is empty, all rows are added without that check.
            If Me.dvLyDoNghi.Count > 0 Then
                Dim findLyDoNghi As Boolean = False
                For Each drvNV As DataRowView In dv
                    For Each drvLyDoNghi As DataRowView In Me.dvLyDoNghi
                        If drvNV.Item(NGHIVIEC.ID) = drvLyDoNghi.Item(NGHIVIEC.ID) Then
                            findLyDoNghi = True
                        End If
                    Next
                    If Not findLyDoNghi Then
                        Me.dvLyDoNghi.AllowNew = True
                        With Me.dvLyDoNghi.AddNew
                            .BeginEdit()
                            .Item(NGHIVIEC.ID) = drvNV.Item(NGHIVIEC.ID)
                            .Item(NGHIVIEC.LYDONGHI) = drvNV.Item(NGHIVIEC.LYDONGHI)
                            .Item(NGHIVIEC.HEPNUGUI) = drvNV.Item(NGHIVIEC.HEPNUGUI)
                            .Item(NGHIVIEC.SODIENTHOAI) = drvNV.Item(NGHIVIEC.SODIENTHOAI)
                            .Item(NGHIVIEC.QTNL) = drvNV.Item(NGHIVIEC.QTNL)
                            .Item(NGHIVIEC.CHECKED) = False
                            .EndEdit()
                        End With
                        Me.dvLyDoNghi.AllowNew = False
                    End If
                    Me.dvLyDoNghi = Me.dvLyDoNghi.Table.Copy().DefaultView
                    ' Reset for each row so one match does not suppress the rows that follow.
                    findLyDoNghi = False
                Next
            Else
                Me.dvLyDoNghi.AllowNew = True
                For Each drvNV As DataRowView In dv
                    With Me.dvLyDoNghi.AddNew
                        .BeginEdit()
                        .Item(NGHIVIEC.ID) = drvNV.Item(NGHIVIEC.ID)
                        .Item(NGHIVIEC.LYDONGHI) = drvNV.Item(NGHIVIEC.LYDONGHI)
                        .Item(NGHIVIEC.HEPNUGUI) = drvNV.Item(NGHIVIEC.HEPNUGUI)
                        .Item(NGHIVIEC.SODIENTHOAI) = drvNV.Item(NGHIVIEC.SODIENTHOAI)
                        .Item(NGHIVIEC.QTNL) = drvNV.Item(NGHIVIEC.QTNL)
                        .Item(NGHIVIEC.CHECKED) = False
                        .EndEdit()
                    End With
                    Me.dvLyDoNghi = Me.dvLyDoNghi.Table.Copy().DefaultView
                Next
                Me.dvLyDoNghi.AllowNew = False
            End If

            ' Deletes from the grid list every row whose ID is now in dvLyDoNghi. With grid
            ' {1,2,3} where only 2 is checked and dvLyDoNghi {5}, dvLyDoNghi becomes {5,2} and the
            ' grid keeps {1,3}.
            For Each drvLyDoNghi As DataRowView In Me.dvLyDoNghi
                Dim findNV As Boolean = False
                For Each drvNV As DataRowView In Me.dvDanhSachNV
                    If drvLyDoNghi.Item(NGHIVIEC.ID) = drvNV.Item(NGHIVIEC.ID) Then
                        findNV = True
                    End If
                Next
                If findNV Then
                    Me.dvDanhSachNV.AllowDelete = True
                    Me.dvDanhSachNV.AllowEdit = True
                    Me.dvDanhSachNV.Sort = NGHIVIEC.ID
                    ' The grid view is sorted on ID first so Find can locate the row; findNV
                    ' ensures the row exists.
                    Dim intPos As Integer = Me.dvDanhSachNV.Find(drvLyDoNghi.Item(NGHIVIEC.ID))
                    Me.dvDanhSachNV.Item(intPos).Delete()
                    Me.dvDanhSachNV.AllowDelete = False
                    Me.dvDanhSachNV.AllowEdit = False
                End If
                Me.dvDanhSachNV = Me.dvDanhSachNV.Table.Copy().DefaultView
                findNV = False
            Next

            Me.blnFillGrid = False
            Me.grdDanhSach.DataSource = Me.dvDanhSachNV
            AutoSizeColWidth(Me.grdDanhSach, Nothing, AutoSizeModeEnum.AllCells)
            Me.blnFillGrid = True
            RefreshButtonState(Me.ToolBar)
        Catch ex As Exception
            ' The error is shown as a notice and logged through WriteErr under this method's name.
            ShowMsg(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            WriteErr(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when any row of dv has the named column True; returns False for Nothing or an
    ''' empty view.
    ''' </summary>
    Private Function HasCheckedRow(ByVal dv As DataView, ByVal columnName As String) As Boolean
        Dim result As Boolean = False
        If dv IsNot Nothing Then
            For Each rowView As DataRowView In dv
                If CBool(rowView.Item(columnName)) Then
                    result = True
                End If
            Next
        End If
        Return result
    End Function
End Class
