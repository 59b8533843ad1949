' Points a FlexReport and its nested subreports at the current database by giving each one the
' same connection string from BuildConnectionString. Both SetupReportConnection overloads set the
' connection on the given report, look through its fields for embedded subreports, and recurse
' into each one. Subreport record sources come from either one string applied everywhere or a
' Hashtable keyed by each subreport field's Tag. BuildConnectionString chooses between a LocalDB
' file-attach string and an OLE DB server string, based on the configured server name.
#Region " Imports "

Imports TELDARA.CoreLib
Imports System.Collections
Imports System.Data.sqlclient
Imports C1.Win.FlexReport
Imports TELDARA.Extensions
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports C1.Win.FlexReport.Formatter

#End Region ' Imports 
Partial Public Class ReportsClass
    Inherits TELDARA.Corelib.ReportInfo

#Region " Methods "

    ''' <summary>
    ''' Set DBAccess cho ReportFile theo DBAccess hiện hành
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub SetupReportConnection(ByVal _C1Report As Object, ByVal _DataSourceSubReport As String)
        'Gán DBAccess cho Report
        _C1Report.DataSource.ConnectionString = Me.BuildConnectionString


        Dim _SubReport As C1.Win.FlexReport.C1FlexReport
        ' The report is late-bound as Object, so Fields must yield FieldBase instances or the
        ' loop's cast fails at run time.
        For Each obj As C1.Win.FlexReport.FieldBase In _C1Report.Fields
            If obj.GetType Is GetType(C1.Win.FlexReport.SubreportField) Then
                _SubReport = CType(obj, C1.Win.FlexReport.SubreportField).Subreport
            ElseIf obj.GetType Is GetType(C1.Win.FlexReport.Field) Then
                _SubReport = CType(obj, C1.Win.FlexReport.Field).Subreport
            Else
                ' Cleared here so that a non-subreport field never reuses the previous field's
                ' subreport.
                _SubReport = Nothing
            End If


            If Not _SubReport Is Nothing Then
                ' The record source is assigned even when empty; only the choice of overload for
                ' the recursion depends on it.
                _SubReport.DataSource.RecordSource = _DataSourceSubReport

                If _DataSourceSubReport <> "" Then
                    ' Every nesting level gets the same record source. For example, "Orders"
                    ' passed in is applied to subreports and to their own subreports.
                    SetupReportConnection(_SubReport, _DataSourceSubReport)
                Else
                    SetupReportConnection(_SubReport)
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Set DBAccess cho ReportFile theo DBAccess hiện hành
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub SetupReportConnection(ByVal _C1Report As Object, ByVal _htDataSourceSubReport As Hashtable)
        'Gán DBAccess cho Report
        _C1Report.DataSource.ConnectionString = Me.BuildConnectionString


        Dim _aSubReportField As C1.Win.FlexReport.SubreportField
        Dim _SubReport As C1.Win.FlexReport.C1FlexReport

        For Each objReportObj As C1.Win.FlexReport.FieldBase In _C1Report.Fields
            ' Reset for each field, because this branch chain has no Else that would clear it.
            _SubReport = Nothing
            If objReportObj.GetType Is GetType(C1.Win.FlexReport.SubreportField) Then
                _aSubReportField = CType(objReportObj, C1.Win.FlexReport.SubreportField)

                _SubReport = _aSubReportField.Subreport

            ElseIf objReportObj.GetType Is GetType(C1.Win.FlexReport.Field) Then
                _SubReport = CType(objReportObj, C1.Win.FlexReport.Field).Subreport

            End If


            If Not _SubReport Is Nothing Then
                ' A subreport whose Tag is null, or whose Tag is not a key in the table, keeps its
                ' existing record source but is still connected and searched.
                If Not DataHelper.IsNULL(objReportObj.Tag) Then
                    Dim _Key = objReportObj.Tag.ToString
                    If _htDataSourceSubReport.ContainsKey(_Key) Then
                        _SubReport.DataSource.RecordSource = CType(_htDataSourceSubReport(_Key), String)
                    End If
                End If

                ' The whole table is passed down, so keys can match Tags at any depth.
                SetupReportConnection(_SubReport, _htDataSourceSubReport)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns the string assigned to the top report and to every subreport. The name is looked up
    ''' case-insensitively, and a non-matching server falls through to the OLE DB strings at the
    ''' end.
    ''' </summary>
    Function BuildConnectionString() As String
        '-- Xu ly loai ket noi CurrentConnectionString
        Dim sCurrentConnectionString As String = ""
        ' Exact-name match. For example, server "(LocalDB)" with database "Sales" gives file
        ' "Sales.mdf" and Server=(LocalDB)\v11.0.
        If Db.DB_SERVER.ToUpper = "(TELDARA.ENGINE)" Or Db.DB_SERVER.ToUpper = "(LOCALDB)" Then
            '-- Truong hop su dung SQLEXPRESS
            Dim sDatabase As String
            sDatabase = Db.DB_DATABASE
            If Not sDatabase.ToUpper.EndsWith(".MDF") And Not sDatabase.ToUpper.EndsWith(".DATA") Then
                sDatabase = sDatabase & ".mdf"
            End If
            ' Lookup order is the given path (relative to the current directory), then
            ' D:\TELDARA\Data, then C:\TELDARA\Data. The last candidate is used even if it does
            ' not exist.
            Dim sFileName As String = sDatabase
            If Not File.Exists(sDatabase) Then
                sDatabase = Path.Combine("D:\TELDARA\Data", sFileName)
            End If
            If Not File.Exists(sDatabase) Then
                sDatabase = Path.Combine("C:\TELDARA\Data", sFileName)
            End If

            ' Initial Catalog keeps the raw database name, while AttachDBFileName gets the
            ' extended and located path.
            sCurrentConnectionString = "Server=" & Microsoft.VisualBasic.Strings.Replace(Db.DB_SERVER, "(TELDARA.ENGINE)", "(LocalDb)", 1, -1, CompareMethod.Text) & "\v11.0;Initial Catalog=" & Db.DB_DATABASE & ";Integrated Security=SSPI;AttachDBFileName = " & sDatabase & ";"

            Return sCurrentConnectionString

        ElseIf Db.DB_SERVER.ToUpper.StartsWith("(TELDARA.ENGINE)") Or Db.DB_SERVER.ToUpper.StartsWith("(LOCALDB)") Then
            '-- Truong hop su dung SQLEXPRESS
            Dim sDatabase As String
            sDatabase = Db.DB_DATABASE
            If Not sDatabase.ToUpper.EndsWith(".MDF") And Not sDatabase.ToUpper.EndsWith(".DATA") Then
                sDatabase = sDatabase & ".mdf"
            End If
            Dim sFileName As String = sDatabase
            If sDatabase.ToUpper.EndsWith(".MDF") Or sDatabase.ToUpper.EndsWith(".DATA") Then
                If Not File.Exists(sDatabase) Then
                    sDatabase = Path.Combine("D:\TELDARA\Data", sFileName)
                End If
                If Not File.Exists(sDatabase) Then
                    sDatabase = Path.Combine("C:\TELDARA\Data", sFileName)
                End If
            End If


            sCurrentConnectionString = "Server=" & Microsoft.VisualBasic.Strings.Replace(Db.DB_SERVER, "(TELDARA.Engine)", "(localdb)", 1, -1, CompareMethod.Text) & ";Initial Catalog=" & Db.DB_DATABASE & ";Integrated Security=SSPI;AttachDBFileName = " & sDatabase & ";"

            Return sCurrentConnectionString

        End If

        ' With integrated security, the Windows identity is used and no user or password is
        ' written into the string.
        If Db.DB_INTEGRATEDWS Then
            sCurrentConnectionString = "Provider=SQLOLEDB.1;Integrated Security=SSPI;Initial Catalog=" & Db.DB_DATABASE & ";Data Source=" & Db.DB_SERVER & ";"
        Else
            sCurrentConnectionString = "Provider=SQLOLEDB.1;Data Source=" & Db.DB_SERVER & ";Initial Catalog=" & Db.DB_DATABASE & ";User ID=" & Db.DB_USER & ";Password=" & Db.DB_PASSWORD & ";"
        End If

        Return sCurrentConnectionString
    End Function

#End Region ' Methods

End Class
