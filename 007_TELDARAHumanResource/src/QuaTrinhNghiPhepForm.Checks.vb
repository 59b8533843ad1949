' Validates the rows of two form-level DataTables, one of leave entries and one of yearly leave
' allowances. Each check walks every row, skips rows marked deleted, and builds one Vietnamese
' message for each faulty field. Each message starts with the row's number as the user sees it.
' All problems from all rows are joined into one string and shown in a single message box, and the
' function returns False. With no problems it returns True and shows nothing. Both tables must be
' assigned before either check is called.
Imports TELDARA.CoreLib

Partial Public Class QuaTrinhNghiPhepForm
    Inherits FormBase16

    ''' <summary>
    ''' Neither table is assigned in this file, and a check called while its table is Nothing fails
    ''' on the first Rows access.
    ''' </summary>
    Private dtSoNghiPhepNam As DataTable, dtPhieuDuyetNghiPhep As DataTable

#Region " Check Invalid Data "

    ''' <summary>
    ''' Checks each live leave row for both dates, the reason, the two day counts and the factor.
    ''' One row can add several messages, and checking goes on through the last row so the user sees
    ''' every problem at once.
    ''' </summary>
    Private Function CheckInvalidData_PhieuDuyetNghiPhep() As Boolean
        Dim result As Boolean, cMsg As String = ""
        Dim counter As Short = 0
        ' Deleted rows stay in Rows until changes are accepted. Reading their fields
        ' throws, so they are counted and skipped below.
        For i As Integer = 0 To Me.dtPhieuDuyetNghiPhep.Rows.Count - 1
            If Me.dtPhieuDuyetNghiPhep.Rows(i).RowState = DataRowState.Deleted Then
                counter += 1S
                Continue For
            End If
            Dim cRowMsg As String = ""

            ' Convert.ToString turns DBNull into an empty string, so a missing value and a blank
            ' one are both reported as not entered.
            If String.IsNullOrEmpty(Convert.ToString(Me.dtPhieuDuyetNghiPhep.Rows(i)("NHANVIEN_TUNGAY"))) Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Chưa nhập Từ ngày. "
                Else
                    ' The row number shown is i + 1 minus the deleted rows before this row.
                    ' For example, with 5 rows of which index 1 is deleted, index 3 shows "Dòng 3".
                    ' Index 0 always shows 1.
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Chưa nhập Từ ngày. "
                End If
            End If
            If String.IsNullOrEmpty(Convert.ToString(Me.dtPhieuDuyetNghiPhep.Rows(i)("NHANVIEN_DENNGAY"))) Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Chưa nhập Đến ngày. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Chưa nhập Đến ngày. "
                End If
            End If
            If Not String.IsNullOrEmpty(Convert.ToString(Me.dtPhieuDuyetNghiPhep.Rows(i)("NHANVIEN_TUNGAY"))) AndAlso
                Not String.IsNullOrEmpty(Convert.ToString(Me.dtPhieuDuyetNghiPhep.Rows(i)("NHANVIEN_DENNGAY"))) Then
                ' The day difference must be positive, so an end date on the same day as the start
                ' is rejected. Start day 5 and end day 5 give 0 and fail, while end day 6 gives 1
                ' and passes. CDate throws if a filled value cannot be read as a date.
                If DateDiff(DateInterval.Day, CDate(Me.dtPhieuDuyetNghiPhep.Rows(i)("NHANVIEN_TUNGAY")), CDate(Me.dtPhieuDuyetNghiPhep.Rows(i)("NHANVIEN_DENNGAY"))) <= 0 Then
                    If i = 0 Then
                        cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Đến ngày phải lớn hơn Từ ngày. "
                    Else
                        cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Đến ngày phải sau Từ ngày. "
                    End If
                End If
            End If
            ' DBNull.ToString() returns an empty string, so an unset reason is caught here the
            ' same way as a blank one.
            If Me.dtPhieuDuyetNghiPhep.Rows(i)("NHANVIEN_LYDO").ToString() = "" Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Chưa nhập Lý do. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Chưa nhập Lý do. "
                End If
            End If
            If String.IsNullOrEmpty(Convert.ToString(Me.dtPhieuDuyetNghiPhep.Rows(i)("NHANVIEN_CONGNGAY"))) Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Chưa nhập Số ngày nghỉ. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Chưa nhập Số ngày nghỉ. "
                End If
            ElseIf CDbl(Me.dtPhieuDuyetNghiPhep.Rows(i)("NHANVIEN_CONGNGAY")) <= 0 Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Số ngày nghỉ phải lớn hơn 0. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Số ngày nghỉ phải lớn hơn 0. "
                End If
            End If
            If String.IsNullOrEmpty(Convert.ToString(Me.dtPhieuDuyetNghiPhep.Rows(i)("NHANVIEN_PHEPNAM"))) Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Chưa nhập Số ngày phép. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Chưa nhập Số ngày phép. "
                End If
            ElseIf CDbl(Me.dtPhieuDuyetNghiPhep.Rows(i)("NHANVIEN_PHEPNAM")) <= 0 Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Số ngày phép phải lớn hơn 0. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Số ngày phép phải lớn hơn 0. "
                End If
            End If
            If String.IsNullOrEmpty(Convert.ToString(Me.dtPhieuDuyetNghiPhep.Rows(i)("HESO"))) Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Chưa nhập Hệ số. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Chưa nhập Hệ số. "
                End If
            ElseIf CDbl(Me.dtPhieuDuyetNghiPhep.Rows(i)("HESO")) <= 0 Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Hệ số phải lớn hơn 0. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Hệ số phải lớn hơn 0. "
                End If
            End If

            ' Messages are appended in row order, separated only by the trailing space each
            ' message carries.
            If cRowMsg <> "" Then
                cMsg = cMsg & cRowMsg
            End If
        Next

        If cMsg = "" Then
            result = True
        Else
            ' A single box carries every message for the whole table, and the result is False
            ' whenever it is shown.
            MessageBox.Show("Thông báo: " & cMsg, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            result = False
        End If

        Return result
    End Function

    ''' <summary>
    ''' Applies the same per-row scheme, deleted-row numbering and single message box to the year,
    ''' yearly allowance and days-taken columns.
    ''' </summary>
    Private Function CheckInvalidData_SoNghiPhepNam() As Boolean
        Dim result As Boolean, cMsg As String = ""
        Dim counter As Short = 0
        For i As Integer = 0 To Me.dtSoNghiPhepNam.Rows.Count - 1
            If Me.dtSoNghiPhepNam.Rows(i).RowState = DataRowState.Deleted Then
                counter += 1S
                Continue For
            End If
            Dim cRowMsg As String = ""

            If String.IsNullOrEmpty(Convert.ToString(Me.dtSoNghiPhepNam.Rows(i)("NAM"))) Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Chưa nhập Năm. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Chưa nhập Năm. "
                End If
            ElseIf CInt(Me.dtSoNghiPhepNam.Rows(i)("NAM")) <= 0 Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Năm phải lớn hơn 0. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Năm không hợp lệ. "
                End If
            End If
            If String.IsNullOrEmpty(Convert.ToString(Me.dtSoNghiPhepNam.Rows(i)("SOPHEPNAM"))) Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Chưa nhập Số phép năm. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Chưa nhập Số phép năm. "
                End If
            ElseIf CInt(Me.dtSoNghiPhepNam.Rows(i)("SOPHEPNAM")) <= 0 Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Số phép năm phải lớn hơn 0. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Số phép năm phải lớn hơn 0. "
                End If
            End If
            If String.IsNullOrEmpty(Convert.ToString(Me.dtSoNghiPhepNam.Rows(i)("NHANVIEN_CONGNGAY"))) Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Chưa nhập Số ngày đã nghỉ. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Chưa nhập Số ngày đã nghỉ. "
                End If
            ElseIf CInt(Me.dtSoNghiPhepNam.Rows(i)("NHANVIEN_CONGNGAY")) <= 0 Then
                If i = 0 Then
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1) & ": Số ngày đã nghỉ phải lớn hơn 0. "
                Else
                    cRowMsg = cRowMsg & "Dòng " & CStr(i + 1 - counter) & ": Số ngày đã nghỉ phải lớn hơn 0. "
                End If
            End If

            If cRowMsg <> "" Then
                cMsg = cMsg & cRowMsg
            End If
        Next

        If cMsg = "" Then
            result = True
        Else
            ' The box appears only after every row has been checked, never partway through the
            ' loop.
            MessageBox.Show("Thông báo: " & cMsg, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            result = False
        End If

        Return result
    End Function

#End Region
End Class
