Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhBHXHForm
    Inherits FormBase16

    Private m_IsEditMode As Boolean
    Private m_ListID_QT_BH As ArrayList
    Private m_sSotien As Double
    Private m_sTLe As Double
    ''' <summary>
    ''' Điều kiện ngày sửa đổi. Nếu đúng thì cho phép sửa đổi số tiền đóng bảo hiểm
    ''' </summary>
    Private m_ChoPhepSuaSoTien As Boolean

    Private Sub grvQuaTrinhBHXH_KeyDown(sender As Object, e As KeyEventArgs) Handles grvQuaTrinhBHXH.KeyDown
        ' Recreated on every key press, so it holds at most the one ID removed by this press.
        m_ListID_QT_BH = New ArrayList
        Try
            If grvQuaTrinhBHXH.Enabled Then
                ' Ctrl and Alt combinations are ignored.
                If grvQuaTrinhBHXH.Focused AndAlso Not e.Control AndAlso Not e.Alt AndAlso (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                    If CurrentAction = EActionState.actionStateUpdate Then
                        ' A row without an ID is removed without confirmation.
                        If IsDBNull(grvQuaTrinhBHXH.GetData(grvQuaTrinhBHXH.Row, ID_QT_BH)) OrElse grvQuaTrinhBHXH.GetData(grvQuaTrinhBHXH.Row, ID_QT_BH) Is Nothing Then
                            grvQuaTrinhBHXH.RemoveItem(grvQuaTrinhBHXH.Row)
                        ElseIf ShowMessage("Bạn có chắc chắn muốn xóa " & Me.Text.ToLower() & "? Dữ liệu xóa sẽ không thể phục hồi lại. " & Me.LanguageManager.Dictionary("XacNhanXoa") & " Bạn chấp nhận xóa?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                            m_ID_QTBHXH = CInt(grvQuaTrinhBHXH.GetData(grvQuaTrinhBHXH.Row, ID_QT_BH))
                            m_ListID_QT_BH.Add(m_ID_QTBHXH.ToString())
                            grvQuaTrinhBHXH.RemoveItem(grvQuaTrinhBHXH.Row)
                        Else
                            ' When deletion is declined, the current cell is selected again.
                            grvQuaTrinhBHXH.Select(grvQuaTrinhBHXH.Row, grvQuaTrinhBHXH.Col)
                        End If
                    Else
                        ' Outside action 31, deletion goes through the Delete button handler.
                        btnXoa_Click(sender, e)
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    Private Sub grvQuaTrinhBHXH_ValidateEdit(sender As Object, e As ValidateEditEventArgs)

    End Sub

    Private Sub grvQuaTrinhBHXH_BeforeEdit(sender As Object, e As RowColEventArgs) Handles grvQuaTrinhBHXH.BeforeEdit
        Try
            ' AllowEditing applies to the whole column, so it is set again for each row before
            ' every edit.
            If Not m_IsEditMode Or CurrentAction <> EActionState.actionStateUpdate Then Return
            ' Until both dates are present, the amount, rate and THU_MOI_DONG_BH cells are
            ' cleared and locked.
            If IsDBNull(grvQuaTrinhBHXH.Rows(e.Row)(TU_NGAY)) Or IsDBNull(grvQuaTrinhBHXH.Rows(e.Row)(DEN_NGAY)) Then
                grvQuaTrinhBHXH.Rows(e.Row)(TOTAL_TH_DONG_BH_NEW) = DBNull.Value
                grvQuaTrinhBHXH.Rows(e.Row)(TY_LE_DONG_BH) = DBNull.Value
                grvQuaTrinhBHXH.Rows(e.Row)(THU_MOI_DONG_BH) = DBNull.Value
                grvQuaTrinhBHXH.Cols(TOTAL_TH_DONG_BH_NEW).AllowEditing = False
                grvQuaTrinhBHXH.Cols(TY_LE_DONG_BH).AllowEditing = False
                grvQuaTrinhBHXH.Cols(THU_MOI_DONG_BH).AllowEditing = False
            Else
                grvQuaTrinhBHXH.Cols(TOTAL_TH_DONG_BH_NEW).AllowEditing = True
                grvQuaTrinhBHXH.Cols(TY_LE_DONG_BH).AllowEditing = True
                grvQuaTrinhBHXH.Cols(THU_MOI_DONG_BH).AllowEditing = True
            End If
        Catch ex As Exception
            LogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    Private Sub SetEditTTHYTXH()
        m_ChoPhepSuaSoTien = True
    End Sub

    Private Sub SetVolumeChain()
        m_ChoPhepSuaSoTien = False
    End Sub

    Private Sub grvQuaTrinhBHXH_AfterEdit(sender As Object, e As RowColEventArgs) Handles grvQuaTrinhBHXH.AfterEdit
        Try
            ' Only edits to the two date columns trigger recalculation.
            If grvQuaTrinhBHXH.Cols(e.Col).Name.ToString().Trim() = TU_NGAY Or grvQuaTrinhBHXH.Cols(e.Col).Name.ToString().Trim() = DEN_NGAY Then
                If Not IsDBNull(grvQuaTrinhBHXH.Rows(e.Row)(TU_NGAY)) AndAlso Not IsDBNull(grvQuaTrinhBHXH.Rows(e.Row)(DEN_NGAY)) Then
                    ' An end date before the start date clears the amount-editing flag and
                    ' leaves the amount and rate cells unchanged.
                    If DateDiff(DateInterval.Day, CDate(grvQuaTrinhBHXH.Rows(e.Row)(TU_NGAY)), CDate(grvQuaTrinhBHXH.Rows(e.Row)(DEN_NGAY))) < 0 Then
                        ' Cảnh báo dữ liệu
                        Call New KiemTraDK(AddressOf SetVolumeChain).Invoke()
                    Else
                        ' Reset first so values left from an earlier edit are not written into
                        ' this row.
                        m_sSotien = 0.0
                        m_sTLe = 0.0
                        GiaTriDongBH(CDate(grvQuaTrinhBHXH.Rows(e.Row)(TU_NGAY)), CDate(grvQuaTrinhBHXH.Rows(e.Row)(DEN_NGAY)))
                        grvQuaTrinhBHXH.Rows(e.Row)(TOTAL_TH_DONG_BH_NEW) = m_sSotien
                        grvQuaTrinhBHXH.Rows(e.Row)(TY_LE_DONG_BH) = m_sTLe
                        Call New KiemTraDK(AddressOf SetEditTTHYTXH).Invoke()
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Splits the period into one row per calendar year and passes each year with its covered
    ''' months to TrichGiaTriLuong, once per year.
    ''' </summary>
    Private Sub GiaTriDongBH(ByVal tuNgay As DateTime, ByVal denNgay As DateTime)
        Try
            ' DateDiff by year counts calendar-year boundaries, not whole years: 2020-12-15 to
            ' 2021-01-10 gives 1, so two rows result, 2020 with month 12 and 2021 with month
            ' 1.
            Dim soNam As Integer = CInt(DateDiff(DateInterval.Year, tuNgay, denNgay))
            Dim nam As Integer = 0
            Dim thang As Integer = 0
            ' Column 0 holds the year; columns 1 to 12 hold the month number when that month
            ' is covered, otherwise 0.
            Dim listDate(soNam, 12) As Integer
            ' A negative count means the end year is before the start year, and nothing is
            ' calculated.
            If soNam < 0 Then Return
            For iNam As Integer = 0 To soNam
                Dim realY As Date = DateAdd(DateInterval.Year, iNam, tuNgay)
                nam = realY.Year
                For iThang As Integer = 0 To 12
                    If iThang = 0 Then
                        listDate(iNam, iThang) = nam
                    ElseIf soNam = 0 Then
                        thang = DatePart(DateInterval.Month, tuNgay)
                        If iThang >= thang AndAlso iThang <= DatePart(DateInterval.Month, denNgay) Then
                            listDate(iNam, iThang) = iThang
                        Else
                            listDate(iNam, iThang) = 0
                        End If
                    ElseIf DatePart(DateInterval.Year, tuNgay) = nam Then
                        thang = DatePart(DateInterval.Month, tuNgay)
                        If iThang < thang Then
                            listDate(iNam, iThang) = 0
                        Else
                            listDate(iNam, iThang) = iThang
                        End If
                    ElseIf DatePart(DateInterval.Year, denNgay) = nam Then
                        thang = DatePart(DateInterval.Month, denNgay)
                        If iThang <= thang Then
                            listDate(iNam, iThang) = iThang
                        Else
                            listDate(iNam, iThang) = 0
                        End If
                    Else
                        ' Years strictly between the start year and the end year cover all
                        ' twelve months.
                        listDate(iNam, iThang) = iThang
                    End If
                Next
            Next
            Dim iDong As Integer = 0
            Dim iCot As Integer = 0
            Dim sNam As String = ""
            Dim sThang As String = ""
            For iDong = listDate.GetLowerBound(0) To listDate.GetUpperBound(0)
                For iCot = listDate.GetLowerBound(1) To listDate.GetUpperBound(1)
                    If iCot = 0 Then
                        sNam = listDate(iDong, iCot).ToString()
                    ElseIf iCot = 1 Then
                        sThang = listDate(iDong, iCot).ToString()
                    Else
                        ' Builds a space-separated list of twelve values, e.g. "0 0 0 4 5 6 0
                        ' 0 0 0 0 0" for April to June.
                        sThang = sThang & " " & listDate(iDong, iCot).ToString()
                    End If
                Next
                TrichGiaTriLuong(sNam, sThang, m_sSotien, m_sTLe)
            Next
        Catch ex As Exception
            LogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
End Class
