' Builds the cell styles of the vsLichNghi grid from a freshly loaded rule table and assigns one
' of them to each visible date column. SetupStylevsLichNghi first reloads dtLichNghi and dtKyHieu
' and rebuilds dicKyHieu. It then creates one style per distinct row key, with a back colour
' parsed from the row and a drop-down map over dtKyHieu. Finally, for each matching column it
' scans every rule row, keeps the matching row with the greatest ranking value, and gives the
' column that row's style or a fallback style.
Imports TELDARA.CoreLib
Imports TELDARA.HumanResource.CommonProvider
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.CoreSystem

Partial Public Class BangChamCongForm
    Inherits FormBase16
#Region "Get CAAI"
    ''' <summary>
    ''' Reads the form fields dtLichNghi, dtKyHieu, dicKyHieu, vsLichNghi, mTuNgay, mDenNgay and
    ''' mMaNhanVien. Styles that already exist in the grid are reused as they stand, so a repeated
    ''' call only adds styles for new keys and does not recolour old ones.
    ''' </summary>
    Public Sub SetupStylevsLichNghi()
        Dim cotHienThi As String()
        Dim cs As CellStyle
        Dim s, r As Integer
        Dim mau As String
        Dim rgb As String()
        Dim c As Integer
        Dim ngayCot As Date
        Dim chon, dong As Integer
        Dim ngayNghi As Date

        ' The rule rows are loaded for the range mTuNgay to mDenNgay and for mMaNhanVien, so both
        ' the style keys and the later matching depend on these fields being set first.
        dtLichNghi = GetLichNghi(mTuNgay, mDenNgay, mMaNhanVien)
        dtKyHieu = GetDanhMuc("", False)
        dicKyHieu.Clear()
        ' dicKyHieu is rebuilt from zero on each call, keyed by the text of one column of each
        ' lookup row and holding the whole row.
        For s = 0 To dtKyHieu.Rows.Count - 1
            dicKyHieu.Add(CStr(dtKyHieu.Rows(s)("")), dtKyHieu.Rows(s))
        Next

        ' These two names are the display columns handed to every MultiColumnDictionary below, so
        ' every style shows the same lookup columns.
        cotHienThi = New String() {"", ""}
        cs = vsLichNghi.Styles("")
        ' The default style is built only once. Its UserData is a detached new row that is never
        ' added to dtLichNghi, so code reading UserData always gets a DataRow.
        If cs Is Nothing Then
            cs = vsLichNghi.Styles.Add("")
            cs.DataMap = New MultiColumnDictionary(dtKyHieu, "", cotHienThi, 0)
            cs.UserData = dtLichNghi.NewRow
        End If

        ' Only the first row seen for a given key sets that style's colour and UserData. Later
        ' rows with the same key reuse the existing style unchanged.
        For r = 0 To dtLichNghi.Rows.Count - 1
            cs = vsLichNghi.Styles("" & dtLichNghi.Rows(r)(""))
            If cs Is Nothing Then
                cs = vsLichNghi.Styles.Add(CStr("" & dtLichNghi.Rows(r)("")))
                mau = dtLichNghi.Rows(r)("").ToString
                ' An empty colour text leaves the style with no back colour instead of failing in
                ' the parse below.
                If mau = "" Then
                    cs.BackColor = Color.Empty
                Else
                    ' The colour is comma-separated integers. Each part goes through CInt, so a
                    ' non-numeric part or a value outside 0 to 255 throws before the style is
                    ' finished.
                    rgb = mau.Split(","c)
                    If rgb.Length >= 4 Then
                        ' With four or more parts, the order is alpha, red, green, blue. For
                        ' example, "128,255,0,0" gives half-transparent red, and any fifth part is
                        ' ignored.
                        cs.BackColor = Color.FromArgb(CInt(rgb(0)), CInt(rgb(1)), CInt(rgb(2)), CInt(rgb(3)))
                    ElseIf rgb.Length >= 3 Then
                        ' With three parts, the colour is red, green, blue at full opacity. For
                        ' example, "0,128,0" gives opaque dark green.
                        cs.BackColor = Color.FromArgb(CInt(rgb(0)), CInt(rgb(1)), CInt(rgb(2)))
                    Else
                        ' One or two parts give no back colour.
                        cs.BackColor = Color.Empty
                    End If
                End If
                cs.DataMap = New MultiColumnDictionary(dtKyHieu, "", cotHienThi, 0)
                ' The source row is kept on the style so later code can read the rule behind a
                ' styled column.
                cs.UserData = dtLichNghi.Rows(r)
            End If
        Next

        ' Only visible, non-fixed columns whose name has the given prefix are treated as date
        ' columns. Their UserData must convert with CDate, or the call throws.
        For c = vsLichNghi.Cols.Fixed To vsLichNghi.Cols.Count - 1
            If vsLichNghi.Cols(c).Visible Then
                If vsLichNghi.Cols(c).Name.StartsWith("") Then
                    ngayCot = CDate(vsLichNghi.Cols(c).UserData)
                    ' A value of -1 means no rule row has matched this column yet.
                    chon = -1
                    For dong = 0 To dtLichNghi.Rows.Count - 1
                        ' The fifteen blocks below test the row's four flag columns, read in order
                        ' as day-of-week, day, month and year. Each block matches only the one
                        ' flag combination it names. A row with all four flags false matches
                        ' nothing. Because VB And does not short-circuit, every flag is converted,
                        ' and a DBNull flag throws.
                        ngayNghi = CDate(dtLichNghi.Rows(dong)(""))

                        ' With all four flags set, the match is on the whole Date value, time part
                        ' included, as well as on the weekday.
                        If CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.DayOfWeek = ngayNghi.DayOfWeek And ngayCot = ngayNghi Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        ' Weekday, day and month must match, but the year is free. This makes the
                        ' rule repeat on that date each year, but only when the weekday also
                        ' agrees.
                        If CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.DayOfWeek = ngayNghi.DayOfWeek And ngayCot.Day = ngayNghi.Day And ngayCot.Month = ngayNghi.Month Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        If CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.DayOfWeek = ngayNghi.DayOfWeek And ngayCot.Day = ngayNghi.Day And ngayCot.Year = ngayNghi.Year Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        If CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.DayOfWeek = ngayNghi.DayOfWeek And ngayCot.Month = ngayNghi.Month And ngayCot.Year = ngayNghi.Year Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        ' Without the weekday flag, this is an exact calendar date match on day,
                        ' month and year.
                        If Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.Day = ngayNghi.Day And ngayCot.Month = ngayNghi.Month And ngayCot.Year = ngayNghi.Year Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        ' Weekday and day of month must match in any month and year.
                        If CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.DayOfWeek = ngayNghi.DayOfWeek And ngayCot.Day = ngayNghi.Day Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        If CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.DayOfWeek = ngayNghi.DayOfWeek And ngayCot.Month = ngayNghi.Month Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        If CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.DayOfWeek = ngayNghi.DayOfWeek And ngayCot.Year = ngayNghi.Year Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        ' Every column in the given month and year matches, whatever its day.
                        If Not CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.Month = ngayNghi.Month And ngayCot.Year = ngayNghi.Year Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        ' Day and month must match in any year, which gives a yearly date such as
                        ' the 2nd of September.
                        If Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.Day = ngayNghi.Day And ngayCot.Month = ngayNghi.Month Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        If Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.Day = ngayNghi.Day And ngayCot.Year = ngayNghi.Year Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        ' Only the weekday is tested, so a row dated on a Sunday matches every
                        ' Sunday column in the grid.
                        If CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.DayOfWeek = ngayNghi.DayOfWeek Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        ' Only the day of month is tested, so a row dated the 15th matches the
                        ' 15th of every month shown.
                        If Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.Day = ngayNghi.Day Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        ' Only the month is tested, so every day of that month matches in any
                        ' year.
                        If Not CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.Month = ngayNghi.Month Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If

                        ' Only the year is tested, so every column in that year matches.
                        If Not CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And Not CBool(dtLichNghi.Rows(dong)("")) And CBool(dtLichNghi.Rows(dong)("")) Then
                            If ngayCot.Year = ngayNghi.Year Then
                                If chon < 0 Then
                                    chon = dong
                                ElseIf dtLichNghi.Rows(dong)("") > dtLichNghi.Rows(chon)("") Then
                                    chon = dong
                                End If
                            End If
                        End If
                    Next

                    ' A column no row matched gets a style added under a fixed name rather than a
                    ' row-keyed style.
                    If chon < 0 Then
                        vsLichNghi.Cols(c).Style = vsLichNghi.Styles.Add("")
                    Else
                        ' The style is looked up by the chosen row's key. It exists because the
                        ' loop over dtLichNghi above created a style for every row's key.
                        vsLichNghi.Cols(c).Style = vsLichNghi.Styles("" & dtLichNghi.Rows(chon)(""))
                    End If
                End If
            End If
        Next
    End Sub


#End Region


End Class
