' Validates the allowance detail rows before they are saved and counts the grid rows that carry an
' employee code. CheckBeforeUpdate walks the detail DataTable held in m_dtDetail, skipping deleted
' rows. It writes 0 into empty allowance cells as it goes, so the table is changed even when
' validation fails. It gathers every row's problems into one message and returns False if there
' were any. GetSeqNoNotDeletedRow reads the ogData grid instead of the table.
Imports TELDARA.ExcelHelper
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Partial Public Class QuaTrinhPhuCapForm
    Inherits FormBase16
    ''' <summary>
    ''' Detail table that CheckBeforeUpdate both reads and writes; it must be assigned before that
    ''' method runs, since its Rows are read directly.
    ''' </summary>
    Dim m_dtDetail As DataTable
#Region "Grid rows"
    ''' <summary>
    ''' Returns how many grid rows have a non-empty MaNhanVien. Rows whose code is DBNull or an
    ''' empty string are left out, so an empty grid returns 0.
    ''' </summary>
    Private Function GetSeqNoNotDeletedRow() As Integer
        '***********
        'Description: Count grid rows that have an employee code
        '***********
        Dim iCount As Integer = 0
        ' Starts at 1, so grid row 0 is never counted.
        For i As Integer = 1 To ogData.Rows.Count - 1
            If IsDBNull(ogData(i, "MaNhanVien")) = False Then
                ' The DBNull check above runs first, so only real values reach the empty-string
                ' test.
                If CStrSafe(ogData(i, "MaNhanVien")) <> "" Then
                    iCount += 1
                End If
            End If
        Next
        Return iCount
    End Function
#End Region
#Region "Validate input grid"
    ''' <summary>
    ''' Returns True only when no live row has an error. In any other case it shows one dialog that
    ''' lists every row's errors and returns False.
    ''' </summary>
    Private Function CheckBeforeUpdate() As Boolean
        '***********
        'Description: Check validate grid input
        '***********
        Dim result As Boolean
        ' Collects the error text of all rows, so the user sees every problem at once rather than
        ' only the first.
        Dim sMaxCode As String = ""
        ' Counts the deleted rows met so far, so that reported row numbers match the rows still in
        ' view.
        Dim iDeleted As Short = 0
        For i As Integer = 0 To m_dtDetail.Rows.Count - 1
            ' Deleted rows are skipped because a DataTable throws on reading Item from a row in
            ' Deleted state. Example: row 0 is deleted and row 1 has no code, so the message says
            ' "Dòng 1" (1 + 1 - 1).
            If m_dtDetail.Rows(i).RowState <> DataRowState.Deleted Then
                Dim sMsg As String = ""
                '******Check employee code
                If IsDBNull(m_dtDetail.Rows(i).Item("MaNhanVien")) Then
                    ' Plain assignment starts this row's message, and the allowance check below
                    ' appends to it.
                    sMsg = "Dòng " & (i + 1 - iDeleted) & ": chưa nhập mã nhân viên." & vbCrLf
                End If
                '******Empty allowance values become 0
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap01")) Then
                    ' These null-to-zero writes come before the all-zero test. Without them,
                    ' CStrSafe on a null would feed CDbl a value that no longer reads as a clean
                    ' number.
                    m_dtDetail.Rows(i).Item("PhuCap01") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap02")) Then
                    m_dtDetail.Rows(i).Item("PhuCap02") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap03")) Then
                    m_dtDetail.Rows(i).Item("PhuCap03") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap04")) Then
                    m_dtDetail.Rows(i).Item("PhuCap04") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap05")) Then
                    m_dtDetail.Rows(i).Item("PhuCap05") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap06")) Then
                    m_dtDetail.Rows(i).Item("PhuCap06") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap07")) Then
                    m_dtDetail.Rows(i).Item("PhuCap07") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap08")) Then
                    m_dtDetail.Rows(i).Item("PhuCap08") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap09")) Then
                    m_dtDetail.Rows(i).Item("PhuCap09") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap10")) Then
                    m_dtDetail.Rows(i).Item("PhuCap10") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap11")) Then
                    m_dtDetail.Rows(i).Item("PhuCap11") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap12")) Then
                    m_dtDetail.Rows(i).Item("PhuCap12") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap13")) Then
                    m_dtDetail.Rows(i).Item("PhuCap13") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap14")) Then
                    m_dtDetail.Rows(i).Item("PhuCap14") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap15")) Then
                    m_dtDetail.Rows(i).Item("PhuCap15") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap16")) Then
                    m_dtDetail.Rows(i).Item("PhuCap16") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap17")) Then
                    m_dtDetail.Rows(i).Item("PhuCap17") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap18")) Then
                    m_dtDetail.Rows(i).Item("PhuCap18") = 0
                End If
                If IsDBNull(m_dtDetail.Rows(i).Item("PhuCap19")) Then
                    m_dtDetail.Rows(i).Item("PhuCap19") = 0
                End If
                '******Check that at least one allowance is entered
                If CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap01"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap02"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap03"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap04"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap05"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap06"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap07"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap08"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap09"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap10"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap11"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap12"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap13"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap14"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap15"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap16"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap17"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap18"))) = 0 And
                    CDbl(CStrSafe(m_dtDetail.Rows(i).Item("PhuCap19"))) = 0 Then
                    ' A row fails when all nineteen allowances are 0, including cells that were
                    ' empty and just set to 0. The non-short-circuit And evaluates all nineteen
                    ' columns every time.
                    sMsg &= "Dòng " & (i + 1 - iDeleted) & ": chưa nhập mức phụ cấp." & vbCrLf
                End If
                If sMsg <> "" Then
                    sMaxCode &= sMsg
                    ' Only rows added in this session that also have an error get ID_DT set from
                    ' m_ID_DT.
                    If m_dtDetail.Rows(i).RowState = DataRowState.Added Then
                        m_dtDetail.Rows(i).Item("ID_DT") = m_ID_DT
                    End If
                End If
            Else
                ' A deleted row adds no message, but it shifts the displayed numbers of the rows
                ' that follow.
                iDeleted += 1
            End If
        Next
        If sMaxCode = "" Then
            result = True
        Else
            ' Every row's errors go into one information-style box, left-aligned, with the first
            ' button as default.
            ShowMessage("Lỗi dòng:" & sMaxCode, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            result = False
        End If
        Return result
    End Function
#End Region
End Class
