' Builds the query text for three reports of bit9ReportMain from an optional date range and one of
' three ID-list strings. The three functions apply the same logic. The first non-empty list is
' used, checked in the order strID_DVs, strID_BPs, strID_DTs. The two dates, formatted by
' ToSQLDateString, are appended only when both are supplied. Each call works only on its own
' arguments, with no shared state or required call order, and it returns an empty string when no
' branch matches.
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports C1.Win.C1Report
Imports TELDARA.CoreSystem.XML
Imports TELDARA.CoreSystem.XML.Module
Imports TELDARA.CoreSystem.XML.CoreMetadata
Imports TELDARA.CoreSystem.XML.CoreMetadata.Common
Imports TELDARA.CoreSystem.SQLClientLibrary
Imports TELDARA.Controls.bitDateTime
Imports TELDARA.Controls

Partial Public Class bit9ReportMain

#Region "Report định biên"

#Region "QTHDLD"

    ''' <summary>
    ''' An omitted Date parameter takes its default value, so comparing it with Nothing tells
    ''' whether the caller passed a date. Every branch needs both dates set or both unset, so
    ''' passing only one date makes all branches fail and the result is "".
    ''' </summary>
    Public Function Get_strSQL_rptQTHDLD(Optional ByVal TuNgay As Date = Nothing, Optional ByVal DenNgay As Date = Nothing, _
                                         Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "", Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String

        ' Starting from an empty string gives the &= appends below a known base value.
        strSQL = ""

        ' strID_DVs is tested before the other lists, so when several are non-empty only the first
        ' one counts. For example, strID_DVs = "5" and strID_BPs = "9" with no dates gives "5".
        If (strID_DVs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing) Then
            ' The literal pieces around each value are empty, so the result is the ID text
            ' directly followed by the formatted TuNgay and then DenNgay, with nothing added
            ' between them here.
            strSQL &= "" & strID_DVs & "" & ToSQLDateString(TuNgay, False) & "" & ToSQLDateString(DenNgay, False) & ""
        ElseIf (strID_DVs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing) Then
            ' With no dates the result is the ID text alone, so "5" comes back as "5".
            strSQL &= "" & strID_DVs & ""
        ElseIf (strID_BPs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing) Then
            ' Reached only when strID_DVs is empty; it builds the same shape from the strID_BPs
            ' text.
            strSQL &= "" & strID_BPs & "" & ToSQLDateString(TuNgay, False) & "" & ToSQLDateString(DenNgay, False) & ""
        ElseIf (strID_BPs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing) Then
            strSQL &= "" & strID_BPs & ""
        ElseIf (strID_DTs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing) Then
            strSQL &= "" & strID_DTs & "" & ToSQLDateString(TuNgay, False) & "" & ToSQLDateString(DenNgay, False) & ""
        ElseIf (strID_DTs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing) Then
            strSQL &= "" & strID_DTs & ""
        Else
            ' Covers the case where all three lists are empty, and also the case where only one
            ' date is set; the result stays "".
            strSQL = ""
        End If

        ' An empty return means that no input combination matched.
        Return strSQL
    End Function

#End Region

#Region "QTKL"

    ''' <summary>
    ''' Uses the same rules and branch order as Get_strSQL_rptQTHDLD.
    ''' </summary>
    Public Function Get_strSQL_rptQTKL(Optional ByVal TuNgay As Date = Nothing, Optional ByVal DenNgay As Date = Nothing, _
                                       Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "", Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String

        strSQL = ""

        ' The first non-empty list wins, with either both dates or neither; a single date yields
        ' "".
        If (strID_DVs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing) Then
            strSQL &= "" & strID_DVs & "" & ToSQLDateString(TuNgay, False) & "" & ToSQLDateString(DenNgay, False) & ""
        ElseIf (strID_DVs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing) Then
            strSQL &= "" & strID_DVs & ""
        ElseIf (strID_BPs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing) Then
            strSQL &= "" & strID_BPs & "" & ToSQLDateString(TuNgay, False) & "" & ToSQLDateString(DenNgay, False) & ""
        ElseIf (strID_BPs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing) Then
            strSQL &= "" & strID_BPs & ""
        ElseIf (strID_DTs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing) Then
            strSQL &= "" & strID_DTs & "" & ToSQLDateString(TuNgay, False) & "" & ToSQLDateString(DenNgay, False) & ""
        ElseIf (strID_DTs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing) Then
            strSQL &= "" & strID_DTs & ""
        Else
            strSQL = ""
        End If

        Return strSQL
    End Function

#End Region

#Region "QTKT"

    ''' <summary>
    ''' Uses the same rules and branch order as the two functions above.
    ''' </summary>
    Public Function Get_strSQL_rptQTKT(Optional ByVal TuNgay As Date = Nothing, Optional ByVal DenNgay As Date = Nothing, _
                                       Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "", Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String

        strSQL = ""

        If (strID_DVs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing) Then
            strSQL &= "" & strID_DVs & "" & ToSQLDateString(TuNgay, False) & "" & ToSQLDateString(DenNgay, False) & ""
        ElseIf (strID_DVs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing) Then
            strSQL &= "" & strID_DVs & ""
        ElseIf (strID_BPs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing) Then
            strSQL &= "" & strID_BPs & "" & ToSQLDateString(TuNgay, False) & "" & ToSQLDateString(DenNgay, False) & ""
        ElseIf (strID_BPs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing) Then
            strSQL &= "" & strID_BPs & ""
        ElseIf (strID_DTs <> "" AndAlso TuNgay <> Nothing AndAlso DenNgay <> Nothing) Then
            strSQL &= "" & strID_DTs & "" & ToSQLDateString(TuNgay, False) & "" & ToSQLDateString(DenNgay, False) & ""
        ElseIf (strID_DTs <> "" AndAlso TuNgay = Nothing AndAlso DenNgay = Nothing) Then
            strSQL &= "" & strID_DTs & ""
        Else
            strSQL = ""
        End If

        ' Returns the built text, or "" when no branch applied.
        Return strSQL
    End Function

#End Region

#End Region

End Class
