' Switches a form between browsing and editing, and checks the rows of two DataTables.
' ChangeStatus moves the tree, the grids and the toolbar buttons between the two modes. The Load
' handler applies permissions, then calls LoadData while IsLoading is True. CheckDataTable1 and
' CheckDataTable2 each walk one table and skip deleted rows. They number the remaining rows the
' way the user sees them and collect every problem, then show all problems in one message and
' return False if there were any.
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.Utility
Imports TELDARA.CoreLib.UserControls
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1SplitContainer.C1Splitter
Imports C1.Win.C1Input
Imports C1.C1Excel

Partial Public Class QuaTrinhLuongForm
    Inherits FormBase16

#Region "Declarations"
    ''' <summary>
    ''' Read by CheckDataTable1, which checks its Ngayhl column. It must be assigned before that
    ''' check runs, or reading Rows throws a NullReferenceException.
    ''' </summary>
    Dim m_QuaTrinhLuong As DataTable
    ''' <summary>
    ''' Read by CheckDataTable2 in the same way, so it must also be assigned before that check runs.
    ''' </summary>
    Dim m_QuaTrinhLuongTN As DataTable
#End Region

#Region "Init"

    ''' <summary>
    ''' FormStatus is read only after SetStatus(iStatus) has run. New and Update both count as
    ''' editing, and any other state counts as browsing.
    ''' </summary>
    Private Sub ChangeStatus(ByVal iStatus As Integer)
        SetStatus(iStatus)
        If FormStatus = EActionState.actionStateNew Or FormStatus = EActionState.actionStateUpdate Then
            ' The tree and grdFrom are disabled while editing, so the current selection cannot
            ' change under unsaved grid edits.
            EmployeeTreeView.Enabled = False
            grdFrom.Enabled = False
            _GridMain.AllowEditing = True
            _GridMain.AllowAddNew = True
            grdDetails2.AllowEditing = True
            grdDetails2.AllowAddNew = True
            _GridMain.Focus()
            ' Puts the cursor in the current row at the third column after the fixed ones. For
            ' example, with one fixed column it selects column 3.
            _GridMain.Select(_GridMain.Row, _GridMain.Cols.Fixed + 2)
            ' Unused button slots are passed as Nothing. Add, Edit and Delete are hidden while
            ' editing, and Save and Cancel are shown instead.
            SetButtonsVisible(False, btnThem, btnSua, tsXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetButtonsVisible(True, tsSave, tsHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            EmployeeTreeView.Enabled = True
            grdFrom.Enabled = True
            _GridMain.AllowEditing = False
            _GridMain.AllowAddNew = False
            grdDetails2.AllowEditing = False
            grdDetails2.AllowAddNew = False
            ' grdGroupDisplay is only refreshed when returning to browsing, so it can show changes
            ' made during the edit.
            grdGroupDisplay.Refresh()
            SetButtonsVisible(True, btnThem, btnSua, tsXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetButtonsVisible(False, tsSave, tsHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Sub QuaTrinhLuongForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetPermission(Me, btnThem, btnSua, tsSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        IsLoading = True
        LoadData()
        IsLoading = False
    End Sub

#End Region

#Region "Các hàm kiểm tra bảng"

    ''' <summary>
    ''' Checks every non-deleted m_QuaTrinhLuong row for a missing Ngayhl, or one outside the bounds from
    ''' bit2QTrHDLD for m_ID_DT. Problems are gathered first and shown together in one message.
    ''' An empty table returns True.
    ''' </summary>
    Private Function CheckDataTable1() As Boolean
        Dim arrMsg As ArrayList
        Dim iDeleted As Short
        Dim strMsg As String
        Dim dtNgayHieuLuc As DateTime
        Dim dtNgayMax As DateTime
        Dim dtNgay As DateTime
        Dim j As Integer
        Dim strAll As String

        arrMsg = New ArrayList
        ' Deleted rows stay in the table until changes are accepted and their field values
        ' cannot be read, so they are counted and skipped in the checks below.
        iDeleted = 0
        For i As Integer = 0 To m_QuaTrinhLuong.Rows.Count - 1
            If m_QuaTrinhLuong.Rows(i).RowState <> DataRowState.Deleted Then
                strMsg = ""
                If IsDBNull(m_QuaTrinhLuong.Rows(i)("Ngayhl")) Then
                    ' The number reported is the row's position among non-deleted rows. For
                    ' example, if row index 1 is deleted, index 2 is reported as row 2, not 3.
                    strMsg = "" & i + 1 - iDeleted & ""
                    arrMsg.Add(strMsg)
                End If
                If Not IsDBNull(m_QuaTrinhLuong.Rows(i)("Ngayhl")) Then
                    ' Both bounds are fetched again for each row with the same m_ID_DT. A date
                    ' equal to DateTime.MinValue means that bound does not exist, and its check is
                    ' skipped.
                    dtNgayHieuLuc = bit2QTrHDLD.NGAY_HIEU_LUC(m_ID_DT)
                    If dtNgayHieuLuc.Date <> DateTime.MinValue Then
                        dtNgay = CDate(m_QuaTrinhLuong.Rows(i)("Ngayhl"))
                        ' Only the date parts are compared, so a Ngayhl on the boundary day itself
                        ' passes.
                        If dtNgay.Date < dtNgayHieuLuc.Date Then
                            strMsg = "" & i + 1 - iDeleted & ""
                            arrMsg.Add(strMsg)
                        End If
                    End If
                    dtNgayMax = bit2QTrHDLD.NgayhieuluckkThucMax(m_ID_DT)
                    If dtNgayMax.Date <> DateTime.MinValue Then
                        dtNgay = CDate(m_QuaTrinhLuong.Rows(i)("Ngayhl"))
                        ' The upper bound is inclusive in the same way. A row outside either bound
                        ' adds one entry.
                        If dtNgay.Date > dtNgayMax.Date Then
                            strMsg = "" & i + 1 - iDeleted & ""
                            arrMsg.Add(strMsg)
                        End If
                    End If
                End If
            Else
                iDeleted += 1
            End If
        Next

        ' All entries are joined in the order found, so one row can appear more than once. After
        ' the message the function returns False. It returns True only when nothing was collected,
        ' which includes an empty table.
        If arrMsg.Count > 0 Then
            j = 0
            strAll = ""
            For j = 0 To arrMsg.Count - 1
                strAll = strAll & "" & arrMsg(j).ToString()
            Next
            ImxMessageBox("" & strAll, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Runs the same date checks on m_QuaTrinhLuongTN and adds further null checks on each non-deleted row. An
    ''' empty table returns True.
    ''' </summary>
    Private Function CheckDataTable2() As Boolean
        Dim arrMsg As ArrayList
        Dim iDeleted As Short
        Dim strMsg As String
        Dim dtNgayHieuLuc As DateTime
        Dim dtNgayMax As DateTime
        Dim dtNgay As DateTime
        Dim j As Integer
        Dim strAll As String

        arrMsg = New ArrayList
        iDeleted = 0
        For i As Integer = 0 To m_QuaTrinhLuongTN.Rows.Count - 1
            If m_QuaTrinhLuongTN.Rows(i).RowState <> DataRowState.Deleted Then
                strMsg = ""
                ' Row numbering and the bound checks follow CheckDataTable1. The bounds are again
                ' taken from bit2QTrHDLD for m_ID_DT.
                If IsDBNull(m_QuaTrinhLuongTN.Rows(i)("")) Then
                    strMsg = "" & i + 1 - iDeleted & ""
                    arrMsg.Add(strMsg)
                End If
                If Not IsDBNull(m_QuaTrinhLuongTN.Rows(i)("")) Then
                    dtNgayHieuLuc = bit2QTrHDLD.NGAY_HIEU_LUC(m_ID_DT)
                    If dtNgayHieuLuc.Date <> DateTime.MinValue Then
                        dtNgay = CDate(m_QuaTrinhLuongTN.Rows(i)(""))
                        If dtNgay.Date < dtNgayHieuLuc.Date Then
                            strMsg = "" & i + 1 - iDeleted & ""
                            arrMsg.Add(strMsg)
                        End If
                    End If
                    dtNgayMax = bit2QTrHDLD.NgayhieuluckkThucMax(m_ID_DT)
                    If dtNgayMax.Date <> DateTime.MinValue Then
                        dtNgay = CDate(m_QuaTrinhLuongTN.Rows(i)(""))
                        If dtNgay.Date > dtNgayMax.Date Then
                            strMsg = "" & i + 1 - iDeleted & ""
                            arrMsg.Add(strMsg)
                        End If
                    End If
                End If
                ' Each of these null checks adds its own entry. A row with several empty fields is
                ' listed once per empty field.
                If IsDBNull(m_QuaTrinhLuongTN.Rows(i)("")) Then
                    strMsg = "" & i + 1 - iDeleted & ""
                    arrMsg.Add(strMsg)
                End If
                If IsDBNull(m_QuaTrinhLuongTN.Rows(i)("")) Then
                    strMsg = "" & i + 1 - iDeleted & ""
                    arrMsg.Add(strMsg)
                End If
                If IsDBNull(m_QuaTrinhLuongTN.Rows(i)("")) Then
                    strMsg = "" & i + 1 - iDeleted & ""
                    arrMsg.Add(strMsg)
                End If
            Else
                ' Counted here so that later rows are numbered as the user sees them.
                iDeleted += 1
            End If
        Next

        ' The message is built and shown in the same way as in CheckDataTable1. The function
        ' returns False if any entry was collected and True otherwise.
        If arrMsg.Count > 0 Then
            j = 0
            strAll = ""
            For j = 0 To arrMsg.Count - 1
                strAll = strAll & "" & arrMsg(j).ToString()
            Next
            ImxMessageBox("" & strAll, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        End If
        Return True
    End Function

#End Region
End Class
