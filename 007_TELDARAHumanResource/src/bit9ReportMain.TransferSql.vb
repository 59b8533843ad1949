' Builds the text of an EXEC call for three report stored procedures, one function per report, and
' returns it for a caller to run. Each function uses the same decision order. The first non-empty
' ID list wins: units, then departments, then the third list. Within that list, the call carries
' both dates only when both are set, or no dates when neither is. Quotes in the list are doubled
' before it goes inside a SQL string literal, and an unmatched case yields an empty string.
Imports System
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.Controls
Imports C1.Win.C1Report
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports TELDARA.Report.Common
Imports TELDARA.Dictionary
Imports System.Windows.Forms
Partial Public Class bit9ReportMain

#Region "25. Thống kê tuyển thêm mới"
    ''' <summary>
    ''' Dates are compared against Nothing, which for DateTime means its default value, so an
    ''' omitted date and DateTime.MinValue count alike. If exactly one date is set, no branch for
    ''' that list matches and the next list is tried. For example, strID_DVs = "1" with TuNgay set,
    ''' DenNgay omitted and the other lists empty gives "".
    ''' </summary>
    Public Function Get_strSQL_rptQTTTGL(Optional ByVal TuNgay As DateTime = Nothing, Optional ByVal DenNgay As DateTime = Nothing _
                                       , Optional ByVal strID_DVs As String = "" _
                                       , Optional ByVal strID_BPs As String = "" _
                                       , Optional ByVal strID_DTs As String = "") As String
        Dim sqlCommand As String
        sqlCommand = "EXEC "

        ' The unit variant takes the list as its first argument, then two NULLs, then the from and
        ' to dates.
        If strID_DVs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            sqlCommand = sqlCommand & "iNQTTGL_DoiTuong '" & strID_DVs.Replace("'", "''") & "', NULL, NULL, '" & Fx.ToSqlDate(TuNgay, False) & "', '" & Fx.ToSqlDate(DenNgay, False) & "'"
        ElseIf strID_DVs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            sqlCommand = sqlCommand & "iNQTTGL_DoiTuong '" & strID_DVs.Replace("'", "''") & "'"
        ElseIf strID_BPs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            ' The department variant takes a leading NULL, so the list is its second argument and
            ' the dates fall in positions five and six. Example: strID_BPs = "A'B" with both dates
            ' gives EXEC iNQTTGL_BoPhan NULL, 'A''B', NULL, NULL, 'from', 'to'.
            sqlCommand = sqlCommand & "iNQTTGL_BoPhan NULL, '" & strID_BPs.Replace("'", "''") & "', NULL, NULL, '" & Fx.ToSqlDate(TuNgay, False) & "', '" & Fx.ToSqlDate(DenNgay, False) & "'"
        ElseIf strID_BPs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            ' Without dates, only the arguments up to and including the list are sent.
            sqlCommand = sqlCommand & "iNQTTGL_BoPhan NULL, '" & strID_BPs.Replace("'", "''") & "'"
        ElseIf strID_DTs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            ' The third list goes to the _ID_DT variant, using the same argument layout as the
            ' unit call.
            sqlCommand = sqlCommand & "iNQTTGL_DoiTuong_ID_DT '" & strID_DTs.Replace("'", "''") & "', NULL, NULL, '" & Fx.ToSqlDate(TuNgay, False) & "', '" & Fx.ToSqlDate(DenNgay, False) & "'"
        ElseIf strID_DTs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            sqlCommand = sqlCommand & "iNQTTGL_DoiTuong_ID_DT '" & strID_DTs.Replace("'", "''") & "'"
        Else
            ' Clearing the prefix makes the result empty rather than a bare "EXEC ".
            sqlCommand = ""
        End If

        Return sqlCommand

    End Function
#End Region
#Region "26. Thống kê tuyển thay thế"
    ''' <summary>
    ''' Same selection rules as Get_strSQL_rptQTTTGL; only the iNQTTTSK prefix differs, so any
    ''' change to argument order has to be made in all three functions.
    ''' </summary>
    Public Function Get_strSQL_rptQTTTSK(Optional ByVal TuNgay As DateTime = Nothing, Optional ByVal DenNgay As DateTime = Nothing _
                                       , Optional ByVal strID_DVs As String = "" _
                                       , Optional ByVal strID_BPs As String = "" _
                                       , Optional ByVal strID_DTs As String = "") As String
        Dim sqlCommand As String
        sqlCommand = "EXEC "

        If strID_DVs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            sqlCommand = sqlCommand & "iNQTTTSK_DoiTuong '" & strID_DVs.Replace("'", "''") & "', NULL, NULL, '" & Fx.ToSqlDate(TuNgay, False) & "', '" & Fx.ToSqlDate(DenNgay, False) & "'"
        ElseIf strID_DVs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            sqlCommand = sqlCommand & "iNQTTTSK_DoiTuong '" & strID_DVs.Replace("'", "''") & "'"
        ElseIf strID_BPs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            sqlCommand = sqlCommand & "iNQTTTSK_BoPhan NULL, '" & strID_BPs.Replace("'", "''") & "', NULL, NULL, '" & Fx.ToSqlDate(TuNgay, False) & "', '" & Fx.ToSqlDate(DenNgay, False) & "'"
        ElseIf strID_BPs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            sqlCommand = sqlCommand & "iNQTTTSK_BoPhan NULL, '" & strID_BPs.Replace("'", "''") & "'"
        ElseIf strID_DTs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            sqlCommand = sqlCommand & "iNQTTTSK_DoiTuong_ID_DT '" & strID_DTs.Replace("'", "''") & "', NULL, NULL, '" & Fx.ToSqlDate(TuNgay, False) & "', '" & Fx.ToSqlDate(DenNgay, False) & "'"
        ElseIf strID_DTs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            sqlCommand = sqlCommand & "iNQTTTSK_DoiTuong_ID_DT '" & strID_DTs.Replace("'", "''") & "'"
        Else
            sqlCommand = ""
        End If

        Return sqlCommand

    End Function
#End Region

#Region "28. Dot thi tuyen dung"
    ''' <summary>
    ''' Same selection rules again with the iNQTTChuyen prefix; the branch order, NULL placeholders
    ''' and empty-string fallback mirror the two functions above.
    ''' </summary>
    Public Function Get_strSQL_rptQTTChuyen(Optional ByVal TuNgay As DateTime = Nothing, Optional ByVal DenNgay As DateTime = Nothing _
                                       , Optional ByVal strID_DVs As String = "" _
                                       , Optional ByVal strID_BPs As String = "" _
                                       , Optional ByVal strID_DTs As String = "") As String
        Dim sqlCommand As String
        sqlCommand = "EXEC "

        If strID_DVs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            sqlCommand = sqlCommand & "iNQTTChuyen_DoiTuong '" & strID_DVs.Replace("'", "''") & "', NULL, NULL, '" & Fx.ToSqlDate(TuNgay, False) & "', '" & Fx.ToSqlDate(DenNgay, False) & "'"
        ElseIf strID_DVs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            sqlCommand = sqlCommand & "iNQTTChuyen_DoiTuong '" & strID_DVs.Replace("'", "''") & "'"
        ElseIf strID_BPs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            sqlCommand = sqlCommand & "iNQTTChuyen_BoPhan NULL, '" & strID_BPs.Replace("'", "''") & "', NULL, NULL, '" & Fx.ToSqlDate(TuNgay, False) & "', '" & Fx.ToSqlDate(DenNgay, False) & "'"
        ElseIf strID_BPs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            sqlCommand = sqlCommand & "iNQTTChuyen_BoPhan NULL, '" & strID_BPs.Replace("'", "''") & "'"
        ElseIf strID_DTs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing Then
            sqlCommand = sqlCommand & "iNQTTChuyen_DoiTuong_ID_DT '" & strID_DTs.Replace("'", "''") & "', NULL, NULL, '" & Fx.ToSqlDate(TuNgay, False) & "', '" & Fx.ToSqlDate(DenNgay, False) & "'"
        ElseIf strID_DTs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing Then
            sqlCommand = sqlCommand & "iNQTTChuyen_DoiTuong_ID_DT '" & strID_DTs.Replace("'", "''") & "'"
        Else
            ' The result is empty when no list is given or when only one date is set.
            sqlCommand = ""
        End If

        Return sqlCommand

    End Function

#End Region
End Class
