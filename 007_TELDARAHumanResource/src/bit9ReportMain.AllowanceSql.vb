' Builds SQL SELECT text for four report queries by splicing caller-supplied filter fragments and
' a date range into a WHERE clause; nothing here runs the query. Get_strSQL_rptQTNO,
' Get_strSQL_rptQTPC and Get_strSQL_rptQTTC share one shape. When both dates are set, they pick
' one of three views (plain, _BP, _DT) by which of strID_DVs or strID_BPs is non-empty, then
' filter one date column with BETWEEN. Get_strSQL_rptQTNP always reads a single view and walks a
' priority chain, falling back to whole-year comparisons when only one date is given. Filter
' strings go in verbatim, so callers must pass complete SQL predicates.
Imports System.Windows.Forms

Imports TELDARA.HumanResource.SharedClass
Imports TELDARA.Report.Common

Partial Public Class bit9ReportMain
    ''' <summary>
    ''' A DateTime parameter left at Nothing holds DateTime.MinValue, so the `&lt;&gt; Nothing`
    ''' tests below read MinValue as "no date". A caller passing MinValue explicitly gets the same
    ''' result as omitting it.
    ''' </summary>
    Public Function Get_strSQL_rptQTNO(Optional ByVal TuNgay As DateTime = Nothing,
                                       Optional ByVal DenNgay As DateTime = Nothing,
                                       Optional ByVal strID_DVs As String = "",
                                       Optional ByVal strID_BPs As String = "",
                                       Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        ' Both dates are required for the range filter. If only one is given, the method drops to
        ' the dateless branch and ignores the date that was given.
        If TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            ' strID_DVs takes precedence over strID_BPs in choosing the view. strID_DVs is
            ' inserted without surrounding parentheses, so it must already be a self-contained
            ' predicate, or its ANDs and ORs will bind with the date condition.
            If strID_DVs <> "" Then
                ' The dates are written in the invariant ISO format, which the database reads
                ' the same whatever the machine's culture. BETWEEN keeps rows on both end
                ' dates.
                strSQL = "select * from VIEW_rptQTNO " &
                            "where " &
                                  strID_DVs &
                                  " and NgayQuyetDinh between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

                ' With the unit filter present, the BP and DT fragments only narrow the result
                ' further. Each is wrapped in parentheses so an OR inside it cannot escape the AND
                ' chain.
                If strID_BPs <> "" Then
                    strSQL = strSQL & " and (" & strID_BPs & ")"
                End If

                If strID_DTs <> "" Then
                    strSQL = strSQL & " and (" & strID_DTs & ")"
                End If

                Return strSQL

            ElseIf strID_BPs <> "" Then
                ' strID_DVs is empty here, so the BP-specific view is queried and the BP fragment
                ' leads the WHERE clause.
                strSQL = "select * from VIEW_rptQTNO_BP " &
                            "where " &
                                  strID_BPs &
                                  " and NgayQuyetDinh between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

                If strID_DTs <> "" Then
                    strSQL = strSQL & " and (" & strID_DTs & ")"
                End If

                Return strSQL

            Else
                ' Neither unit nor BP filter was given, so the DT view is filtered by date alone;
                ' strID_DTs may still narrow it.
                strSQL = "select * from VIEW_rptQTNO_DT " &
                            "where  NgayQuyetDinh between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

                If strID_DTs <> "" Then
                    strSQL = strSQL & " and (" & strID_DTs & ")"
                End If

                Return strSQL
            End If

        Else
            ' Without a full date range, strID_DTs is never applied in any of the branches that
            ' follow.
            strSQL = ""
            If strID_DVs <> "" Then
                strSQL = "select * from VIEW_rptQTNO "
                If strID_DVs <> "" Then
                    strSQL = strSQL & " where " & strID_DVs
                End If
                Return strSQL

            ElseIf strID_BPs <> "" Then
                strSQL = "select * from VIEW_rptQTNO_BP "
                If strID_BPs <> "" Then
                    strSQL = strSQL & " where (" & strID_BPs & ")"
                End If

                Return strSQL

            Else
                ' Returns an empty string, not a query, when there are no dates and no DV or BP
                ' filter. Callers must handle that case before executing.
                Return ""
            End If

        End If

    End Function

    ''' <summary>
    ''' Unlike the other builders, this always returns a query on VIEW_rptQTNP and never an empty
    ''' string. With no arguments at all, it selects the whole view.
    ''' </summary>
    Public Function Get_strSQL_rptQTNP(Optional ByVal TuNgay As DateTime = Nothing,
                                       Optional ByVal DenNgay As DateTime = Nothing,
                                       Optional ByVal strID_DVs As String = "",
                                       Optional ByVal strID_BPs As String = "",
                                       Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String = ""
        strSQL = "SELECT * FROM VIEW_rptQTNP"

        ' Only the first matching ElseIf applies, so strID_DVs and strID_BPs are never combined.
        ' When both are given with a full date range, strID_BPs is dropped.
        If TuNgay <> Nothing AndAlso DenNgay <> Nothing AndAlso strID_DVs <> "" Then
            strSQL = strSQL & " where " & strID_DVs &
                              " and NgayQuyetDinh between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

        ElseIf TuNgay <> Nothing AndAlso DenNgay <> Nothing AndAlso strID_BPs <> "" Then
            strSQL = strSQL & " where " & strID_BPs &
                              " and NgayQuyetDinh between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

        ElseIf TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            strSQL = strSQL & " where NgayQuyetDinh between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

        ElseIf TuNgay <> Nothing AndAlso strID_DVs <> "" Then
            strSQL = strSQL & " where " & strID_DVs &
                              " and Year(NgayQuyetDinh) >= " & TuNgay.Year

        ElseIf TuNgay <> Nothing AndAlso strID_BPs <> "" Then
            strSQL = strSQL & " where " & strID_BPs &
                              " and Year(NgayQuyetDinh) >= " & TuNgay.Year

        ElseIf strID_DVs <> "" Then
            strSQL = strSQL & " where " & strID_DVs

        ElseIf strID_BPs <> "" Then
            strSQL = strSQL & " where " & strID_BPs

        ElseIf TuNgay <> Nothing Then
            strSQL = strSQL & " where Year(NgayQuyetDinh) >= " & TuNgay.Year

        ElseIf DenNgay <> Nothing Then
            ' The upper bound is inclusive of the whole year. A DenNgay in any month keeps rows
            ' through December 31 of that year.
            strSQL = strSQL & " where Year(NgayQuyetDinh) <= " & DenNgay.Year
        End If

        'Thêm phòng ban;
        If strID_DTs <> "" Then   'Đơn vị trực thuộc theo noi_lam_viec
            ' The IndexOf test is case-sensitive. It only ever finds the lowercase " where " added
            ' by the branches above, since the base text has no lowercase "where". Unlike the
            ' other builders, strID_DTs is appended here without parentheses.
            If strSQL.IndexOf("where") > -1 Then
                strSQL = strSQL & " and " & strID_DTs
            Else
                strSQL = strSQL & " where " & strID_DTs
            End If
        End If

        Return strSQL

    End Function

    ''' <summary>
    ''' Same branch structure as Get_strSQL_rptQTNO, but on the VIEW_rptQTPC views, with the range
    ''' applied to NgayLuongDauTien.
    ''' </summary>
    Public Function Get_strSQL_rptQTPC(Optional ByVal TuNgay As DateTime = Nothing,
                                       Optional ByVal DenNgay As DateTime = Nothing,
                                       Optional ByVal strID_DVs As String = "",
                                       Optional ByVal strID_BPs As String = "",
                                       Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        ' The formatted bounds keep the time of day. The upper bound is therefore the exact
        ' instant of DenNgay, and a DenNgay at midnight excludes stored values later that same
        ' day.
        If TuNgay <> Nothing AndAlso DenNgay <> Nothing Then

            If strID_DVs <> "" Then
                strSQL = "select * from VIEW_rptQTPC " &
                            "where " &
                                  strID_DVs &
                                  " and NgayLuongDauTien between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

                If strID_BPs <> "" Then
                    strSQL = strSQL & " and (" & strID_BPs & ")"
                End If

                If strID_DTs <> "" Then
                    strSQL = strSQL & " and (" & strID_DTs & ")"
                End If

                Return strSQL

            ElseIf strID_BPs <> "" Then
                strSQL = "select * from VIEW_rptQTPC_BP " &
                            "where " &
                                  strID_BPs &
                                  " and NgayLuongDauTien between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

                If strID_DTs <> "" Then
                    strSQL = strSQL & " and (" & strID_DTs & ")"
                End If

                Return strSQL

            Else
                ' The double space after "where" is harmless; the clause is still parsed as a
                ' normal condition.
                strSQL = "select * from VIEW_rptQTPC_DT " &
                            "where  NgayLuongDauTien between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

                If strID_DTs <> "" Then
                    strSQL = strSQL & " and (" & strID_DTs & ")"
                End If

                Return strSQL
            End If

        Else
            strSQL = ""
            If strID_DVs <> "" Then
                strSQL = "select * from VIEW_rptQTPC "

                If strID_DVs <> "" Then
                    strSQL = strSQL & " where " & strID_DVs
                End If

                Return strSQL

            ElseIf strID_BPs <> "" Then
                strSQL = "select * from VIEW_rptQTPC_BP "

                If strID_BPs <> "" Then
                    strSQL = strSQL & " where (" & strID_BPs & ")"
                End If

                Return strSQL

            Else
                ' As in the other view-choosing builders, no dates and no DV or BP filter yield an
                ' empty string, even when strID_DTs is set.
                Return ""
            End If

        End If

    End Function

    ''' <summary>
    ''' Same branch structure again, on the VIEW_rptQTTC views, with NgayVaoCongTy as the ranged
    ''' column.
    ''' </summary>
    Public Function Get_strSQL_rptQTTC(Optional ByVal TuNgay As DateTime = Nothing,
                                       Optional ByVal DenNgay As DateTime = Nothing,
                                       Optional ByVal strID_DVs As String = "",
                                       Optional ByVal strID_BPs As String = "",
                                       Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        ' A single date is treated the same as no date, so this method has no year-only fallback
        ' like Get_strSQL_rptQTNP.
        If TuNgay <> Nothing AndAlso DenNgay <> Nothing Then

            If strID_DVs <> "" Then
                strSQL = "select * from VIEW_rptQTTC " &
                            "where " &
                                  strID_DVs &
                                  " and NgayVaoCongTy between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

                If strID_BPs <> "" Then
                    strSQL = strSQL & " and (" & strID_BPs & ")"
                End If

                If strID_DTs <> "" Then
                    strSQL = strSQL & " and (" & strID_DTs & ")"
                End If

                Return strSQL

            ElseIf strID_BPs <> "" Then
                strSQL = "select * from VIEW_rptQTTC_BP " &
                            "where " &
                                  strID_BPs &
                                  " and NgayVaoCongTy between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

                If strID_DTs <> "" Then
                    strSQL = strSQL & " and (" & strID_DTs & ")"
                End If

                Return strSQL

            Else
                ' Only the date range and the optional DT fragment filter this view.
                strSQL = "select * from VIEW_rptQTTC_DT " &
                            "where  NgayVaoCongTy between '" & TuNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' and '" & DenNgay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"

                If strID_DTs <> "" Then
                    strSQL = strSQL & " and (" & strID_DTs & ")"
                End If

                Return strSQL
            End If

        Else
            strSQL = ""
            If strID_DVs <> "" Then
                strSQL = "select * from VIEW_rptQTTC "

                If strID_DVs <> "" Then
                    strSQL = strSQL & " where " & strID_DVs
                End If

                Return strSQL

            ElseIf strID_BPs <> "" Then
                strSQL = "select * from VIEW_rptQTTC_BP "

                If strID_BPs <> "" Then
                    strSQL = strSQL & " where (" & strID_BPs & ")"
                End If

                Return strSQL

            Else
                ' Returning an empty string here leaves the decision about an unfiltered report to
                ' the caller.
                Return ""
            End If

        End If

    End Function
End Class
