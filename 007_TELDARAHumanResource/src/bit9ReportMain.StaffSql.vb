' Builds the SQL text run by the staff reports of bit9ReportMain. Most methods return an Exec call
' to a stored procedure, with the caller's ID lists and dates written in as literal arguments.
' Get_strSQL_rptSoLuongNV instead returns an " And ... In (...)" filter fragment, using
' BuildIdList to quote each item. Text arguments have their single quotes doubled before they are
' wrapped, and dates are formatted with FormatDateSave. Most builders return "" when a required
' input is missing, so callers must check for "" before executing.
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Globalization
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports C1.Win.C1Report
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Report
Imports TELDARA.Report.Common


Partial Public Class bit9ReportMain

    ''' <summary>
    ''' Returns "" when no IDs are given, so the procedure is never called without its argument;
    ''' e.g. "a'b" yields Exec pr_Report_THONGBAO N'a''b'.
    ''' </summary>
    Public Function Get_strSQL_rptThongBao(Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        strSQL = "Exec pr_Report_THONGBAO"
        If Not strID_DTs = "" Then
            strSQL &= " N'" & Replace(strID_DTs, "'", "''") & "'"
        Else
            strSQL = ""
        End If
        Return strSQL
    End Function

    ''' <summary>
    ''' strMA_HD is always the first argument. The second is the first non-empty list among
    ''' strID_DVs, strID_BPs and strID_DTs, and if all three are empty the whole call becomes "".
    ''' </summary>
    Public Function Get_strSQL_rptHD(ByVal strMA_HD As String, Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "", Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        strSQL = "Exec pr_Report_HD '" & Replace(strMA_HD, "'", "''") & "'"
        If Not strID_DVs = "" Then
            strSQL &= ", N'" & Replace(strID_DVs, "'", "''") & "'"
        ElseIf Not strID_BPs = "" Then
            strSQL &= ", N'" & Replace(strID_BPs, "'", "''") & "'"
        ElseIf Not strID_DTs = "" Then
            strSQL &= ", N'" & Replace(strID_DTs, "'", "''") & "'"
        Else
            strSQL = ""
        End If
        Return strSQL
    End Function

    Public Function Get_strSQL_rptHO_SO(Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        strSQL = "Exec pr_Report_HO_SO"
        If Not strID_DTs = "" Then
            ' The first argument is the fixed text 'fsDON_VI.MA_DV'; the IDs follow as a plain
            ' literal without the N prefix.
            strSQL &= " 'fsDON_VI.MA_DV'," & "'" & Replace(strID_DTs, "'", "''") & "'"
        Else
            strSQL = ""
        End If
        Return strSQL
    End Function

    ''' <summary>
    ''' Returns a filter fragment that starts with " And ", to be appended after an existing WHERE
    ''' condition, and "" means no filter. strID_DVs takes precedence over strID_BPs.
    ''' </summary>
    Public Function Get_strSQL_rptSoLuongNV(Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "") As String
        Dim strSQL As String
        strSQL = ""
        If strID_DVs <> "" Then
            strSQL &= " And bit9Staff.ID_DV In (" & BuildIdList(strID_DVs) & ")"
        ElseIf strID_BPs <> "" Then
            strSQL &= " And bit9Staff.ID_BP" & _
                        " In(" & BuildIdList(strID_BPs) & ")"
        Else
            strSQL = ""
        End If
        Return strSQL
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into SQL literals for an In (...) clause. Numbers are written
    ''' bare and everything else is re-quoted, so "1, x" becomes 1,'x'.
    ''' </summary>
    Private Function BuildIdList(ByVal strIDs As String) As String
        Dim lstItems As New List(Of String)
        For Each strItem As String In strIDs.Split(","c)
            Dim strValue As String = strItem.Trim()
            Dim lngID As Long
            ' Numbers are re-emitted in invariant form, so " 007" becomes 7 and "+5" becomes 5. A
            ' leading sign is the only extra allowed, so "1.5" falls through to the quoted branch.
            If Long.TryParse(strValue, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, lngID) Then
                lstItems.Add(lngID.ToString(CultureInfo.InvariantCulture))
            Else
                Dim strPrefix As String = ""
                ' Any quoting the caller already supplied is removed and its doubled quotes are
                ' undone, so the item is not quoted twice. For example, N'A''B' is unwrapped to
                ' A'B, and the N prefix is kept.
                If strValue.Length >= 3 AndAlso strValue.StartsWith("N'", StringComparison.OrdinalIgnoreCase) AndAlso strValue.EndsWith("'") Then
                    strPrefix = "N"
                    strValue = strValue.Substring(2, strValue.Length - 3).Replace("''", "'")
                ElseIf strValue.Length >= 2 AndAlso strValue.StartsWith("'") AndAlso strValue.EndsWith("'") Then
                    strValue = strValue.Substring(1, strValue.Length - 2).Replace("''", "'")
                End If
                ' Re-escapes and re-wraps the item, so A'B becomes N'A''B' again. An empty item,
                ' as in "1,,2", becomes ''.
                lstItems.Add(strPrefix & "'" & strValue.Replace("'", "''") & "'")
            End If
        Next
        Return String.Join(",", lstItems)
    End Function

    ''' <summary>
    ''' Takes no arguments and never returns "".
    ''' </summary>
    Public Function Get_strSQL_rptBaoCaoSoLuongLaoDong_new() As String
        Return "Exec pr_rptBaoCaoSoLuongLaoDong_new"
    End Function

    ''' <summary>
    ''' strID_DVs wins over strID_BPs. With neither set, the result is "".
    ''' </summary>
    Public Function Get_strSQL_rptLDThoiVu_HocSinhHocNghe(Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "") As String
        Dim strSQL As String
        strSQL = "exec pr_Report_HSHN"
        If strID_DVs <> "" Then
            strSQL &= " N'" & Replace(strID_DVs, "'", "''") & "'"
        ElseIf strID_BPs <> "" Then
            strSQL &= " N'" & Replace(strID_BPs, "'", "''") & "'"
        Else
            strSQL = ""
        End If

        Return strSQL
    End Function

    Public Function Get_strSQL_rptXN_TG_BHXH(Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        strSQL = "Exec pr_rptXN_TG_BHXH"

        ' The argument is N-prefixed; an empty ID list gives "".
        If Not strID_DTs = "" Then
            strSQL &= " " & "N'" & Replace(strID_DTs, "'", "''") & "'"
        Else
            strSQL = ""
        End If
        Return strSQL
    End Function

    ''' <summary>
    ''' Both dates must differ from Nothing (Date.MinValue), otherwise the result is "" even when
    ''' IDs are given.
    ''' </summary>
    Public Function Get_strSQL_rptDS_NghiViec(ByVal TuNgay As Date, ByVal DenNgay As Date, Optional ByVal strID_BPs As String = "") As String
        Dim strSQL As String
        strSQL = "EXEC pr_bit9ReportHR_DanhSachNghiViec"
        If strID_BPs <> "" Then
            strSQL &= " N'" & Replace(strID_BPs, "'", "''") & "'"
        End If
        ' Without department IDs, the call takes only the two dates. With them, a comma is needed
        ' before the dates because the ID literal is already the first argument.
        If strID_BPs = "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            strSQL &= " '" & Format$(TuNgay, FormatDateSave) & "'" & ",'" & Format$(DenNgay, FormatDateSave) & "'"
        ElseIf strID_BPs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            strSQL &= ",'" & Format$(TuNgay, FormatDateSave) & "'" & ",'" & Format$(DenNgay, FormatDateSave) & "'"
        Else
            strSQL = ""
        End If
        Return strSQL
    End Function

    ''' <summary>
    ''' The defaults equal Nothing, so omitting a date means "no date". The ID lists are tried in
    ''' the order strID_DVs, strID_BPs, strID_DTs.
    ''' </summary>
    Public Function Get_strSQL_rptQTCT(Optional ByVal TuNgay As Date = #12:00:00 AM#, Optional ByVal DenNgay As Date = #12:00:00 AM#, Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "", Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        strSQL = "exec pr_rptQTCT"
        ' Each list is paired either with both dates or with neither. If only one date is set,
        ' that list's two branches both fail and checking moves on to the next list. For example,
        ' strID_DVs="1" with only TuNgay set, and the other lists empty, gives "".
        If strID_DVs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            strSQL &= " N'" & Replace(strID_DVs, "'", "''") & "'" & ", '" & Format$(TuNgay, FormatDateSave) & "'" & ", '" & Format$(DenNgay, FormatDateSave) & "'"
        ElseIf strID_DVs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            strSQL &= " N'" & Replace(strID_DVs, "'", "''") & "'"
        ElseIf strID_BPs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            strSQL &= " N'" & Replace(strID_BPs, "'", "''") & "'" & ", '" & Format$(TuNgay, FormatDateSave) & "'" & ", '" & Format$(DenNgay, FormatDateSave) & "'"
        ElseIf strID_BPs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            strSQL &= " N'" & Replace(strID_BPs, "'", "''") & "'"
        ElseIf strID_DTs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            ' strID_DTs is passed without the N prefix, unlike the other two lists.
            strSQL &= " '" & Replace(strID_DTs, "'", "''") & "'" & ", '" & Format$(TuNgay, FormatDateSave) & "'" & ", '" & Format$(DenNgay, FormatDateSave) & "'"
        ElseIf strID_DTs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            strSQL &= " '" & Replace(strID_DTs, "'", "''") & "'"
        Else
            strSQL = ""
        End If

        Return strSQL
    End Function

    ''' <summary>
    ''' Applies the same branch order and date rules as Get_strSQL_rptQTCT, but calls pr_rptQTDT.
    ''' </summary>
    Public Function Get_strSQL_rptQTDT(Optional ByVal TuNgay As Date = #12:00:00 AM#, Optional ByVal DenNgay As Date = #12:00:00 AM#, Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "", Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        strSQL = "exec pr_rptQTDT"
        If strID_DVs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            strSQL &= " N'" & Replace(strID_DVs, "'", "''") & "'" & ", '" & Format$(TuNgay, FormatDateSave) & "'" & ", '" & Format$(DenNgay, FormatDateSave) & "'"
        ElseIf strID_DVs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            strSQL &= " N'" & Replace(strID_DVs, "'", "''") & "'"
        ElseIf strID_BPs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            strSQL &= " N'" & Replace(strID_BPs, "'", "''") & "'" & ", '" & Format$(TuNgay, FormatDateSave) & "'" & ", '" & Format$(DenNgay, FormatDateSave) & "'"
        ElseIf strID_BPs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            strSQL &= " N'" & Replace(strID_BPs, "'", "''") & "'"
        ElseIf strID_DTs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            strSQL &= " '" & Replace(strID_DTs, "'", "''") & "'" & ", '" & Format$(TuNgay, FormatDateSave) & "'" & ", '" & Format$(DenNgay, FormatDateSave) & "'"
        ElseIf strID_DTs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            strSQL &= " '" & Replace(strID_DTs, "'", "''") & "'"
        Else
            strSQL = ""
        End If

        Return strSQL
    End Function

End Class
