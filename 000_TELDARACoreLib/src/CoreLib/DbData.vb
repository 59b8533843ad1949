Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions

Namespace CoreLib

    ' Db's helpers on rows and tables: lookups, existence checks, saving changed rows, scripts,
    ' codes, rounding, the change stamps that cached lists compare, and localized names.
    Partial Public NotInheritable Class Db

#Region "Change stamps"
        Private Shared ReadOnly ChangeLock As New Object
        Private Shared m_Stamp As Long
        Private Shared m_AnyChange As Long
        Private Shared ReadOnly m_TableChange As New Dictionary(Of String, Long)(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly WriteTarget As New Regex("\b(?:INSERT\s+INTO|UPDATE|DELETE\s+FROM|DELETE|MERGE\s+INTO|TRUNCATE\s+TABLE)\s+(?:\[?dbo\]?\.)?\[?([A-Za-z_][A-Za-z0-9_]*)\]?", RegexOptions.IgnoreCase)

        Friend Shared Function CurrentStamp() As Long
            SyncLock ChangeLock
                Return m_Stamp
            End SyncLock
        End Function

        ''' <summary>
        ''' Records that a write ran: the tables an INSERT/UPDATE/DELETE names, or every table when
        ''' the command is a procedure or names none.
        ''' </summary>
        Friend Shared Sub NoteWrite(ByVal commandText As String, ByVal storedProcedure As Boolean)
            SyncLock ChangeLock
                m_Stamp += 1
                Dim found As Boolean = False
                If Not storedProcedure AndAlso Not ProcName.IsMatch(commandText) Then
                    For Each m As Match In WriteTarget.Matches(commandText)
                        m_TableChange(m.Groups(1).Value) = m_Stamp
                        found = True
                    Next
                End If
                If Not found Then m_AnyChange = m_Stamp
            End SyncLock
        End Sub

        ''' <summary>
        ''' -1 when the table (or, through a procedure, any table) was written by the program after
        ''' the cache entry of that key was committed (DefaultCache.CommitChanged), else 0.
        ''' </summary>
        Public Shared Function CompareChanged(ByVal cacheKey As String, ByVal tableName As String) As Integer
            Dim committed As Long = DefaultCache.CommittedStamp(cacheKey)
            SyncLock ChangeLock
                Dim t As Long = 0
                If tableName IsNot Nothing Then m_TableChange.TryGetValue(tableName.Replace("[", "").Replace("]", "").Replace("dbo.", ""), t)
                Return If(Math.Max(t, m_AnyChange) > committed, -1, 0)
            End SyncLock
        End Function
#End Region

#Region "Lookups"
        Private Shared Function Quote(ByVal name As String) As String
            Return "[" & name.Replace("[", "").Replace("]", "") & "]"
        End Function

        ''' <summary>The rows of the table whose column equals the value.</summary>
        Public Shared Function SelectItems(ByVal tableName As String, ByVal column As String, ByVal value As Object) As DataRow()
            Dim t As DataTable = LoadTable("SELECT * FROM " & Quote(tableName) & " WHERE " & Quote(column) & " = @VALUE", New DbParameter("@VALUE", value))
            Return t.Select()
        End Function

        ''' <summary>
        ''' The first row whose column equals the value: from a DataTable, or read from the table
        ''' of that name (only the listed columns, and the extra condition when given). Nothing when none.
        ''' </summary>
        Public Shared Function GetRowInfo(ByVal source As Object, ByVal column As String, ByVal value As Object,
                                          Optional ByVal columns As String = "*", Optional ByVal condition As String = Nothing) As DataRow
            If source Is Nothing Then Return Nothing
            If TypeOf source Is DataTable Then
                Dim t As DataTable = DirectCast(source, DataTable)
                If Not t.Columns.Contains(column) Then Return Nothing
                For Each r As DataRow In t.Rows
                    If r.RowState = DataRowState.Deleted Then Continue For
                    If SameValue(r(column), value) Then Return r
                Next
                Return Nothing
            End If
            Dim sql As String = "SELECT " & If(String.IsNullOrEmpty(columns), "*", columns) & " FROM " & Quote(CStr(source)) &
                                " WHERE " & Quote(column) & " = @VALUE" & If(String.IsNullOrEmpty(condition), "", " AND (" & condition & ")")
            Dim dt As DataTable = LoadTable(sql, New DbParameter("@VALUE", value))
            Return If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
        End Function

        Private Shared Function SameValue(ByVal a As Object, ByVal b As Object) As Boolean
            If a Is Nothing OrElse IsDBNull(a) Then Return b Is Nothing OrElse IsDBNull(b)
            If b Is Nothing OrElse IsDBNull(b) Then Return False
            If Extensions.DataHelper.IsNumericType(a.GetType()) AndAlso (Extensions.DataHelper.IsNumericType(b.GetType()) OrElse IsNumeric(b)) Then
                Return Convert.ToDecimal(a) = Convert.ToDecimal(b)
            End If
            Return String.Equals(a.ToString(), b.ToString(), StringComparison.CurrentCultureIgnoreCase)
        End Function

        ''' <summary>Index in the table's rows of the first row whose column equals the value, -1 when none.</summary>
        Public Shared Function RowIndex(ByVal table As DataTable, ByVal column As String, ByVal value As Object) As Integer
            If table Is Nothing OrElse Not table.Columns.Contains(column) Then Return -1
            For i As Integer = 0 To table.Rows.Count - 1
                If table.Rows(i).RowState <> DataRowState.Deleted AndAlso SameValue(table.Rows(i)(column), value) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>The column's values joined by commas; with checkColumn, only of the rows where it is true.</summary>
        Public Shared Function ColumnToString(ByVal table As DataTable, ByVal column As String, Optional ByVal checkColumn As String = "") As String
            Dim list As New List(Of String)
            If table Is Nothing Then Return ""
            For Each r As DataRow In table.Rows
                If r.RowState = DataRowState.Deleted Then Continue For
                If checkColumn <> "" AndAlso Not GetValue(r(checkColumn), False) Then Continue For
                If Not IsDBNull(r(column)) Then list.Add(r(column).ToString())
            Next
            Return String.Join(",", list)
        End Function

        ''' <summary>
        ''' The returnColumn values of every row below the given id in the parent/child hierarchy
        ''' (children only, or all descendants when recursive), joined by commas. The source is a
        ''' DataTable or the name of a table.
        ''' </summary>
        Public Shared Function GetChildInfo(ByVal source As Object, ByVal returnColumn As String, ByVal idColumn As String, ByVal parentColumn As String,
                                            ByVal id As Object, Optional ByVal recursive As Boolean = True) As String
            Dim t As DataTable = TryCast(source, DataTable)
            If t Is Nothing Then t = LoadTable("SELECT " & Quote(returnColumn) & If(returnColumn = idColumn, "", ", " & Quote(idColumn)) & ", " & Quote(parentColumn) & " FROM " & Quote(CStr(source)))
            Dim result As New List(Of String)
            Dim seen As New HashSet(Of String)
            Dim level As New List(Of Object) From {id}
            While level.Count > 0
                Dim nextLevel As New List(Of Object)
                For Each r As DataRow In t.Rows
                    If r.RowState = DataRowState.Deleted Then Continue For
                    For Each p As Object In level
                        If SameValue(r(parentColumn), p) AndAlso Not SameValue(r(idColumn), p) Then
                            Dim key As String = r(idColumn).ToString()
                            If seen.Add(key) Then
                                result.Add(r(returnColumn).ToString())
                                nextLevel.Add(r(idColumn))
                            End If
                            Exit For
                        End If
                    Next
                Next
                If Not recursive Then Exit While
                level = nextLevel
            End While
            Return String.Join(",", result)
        End Function

        ''' <summary>Whether the table has a row whose column equals the value.</summary>
        Public Shared Function Exist(ByVal tableName As String, ByVal column As String, ByVal value As Object, Optional ByVal showError As Boolean = False) As Boolean
            Return GetValue(ExecuteScalar("SELECT COUNT(*) FROM " & Quote(tableName) & " WHERE " & Quote(column) & " = @VALUE",
                                          New DbParameter("@VALUE", value), showError), 0) > 0
        End Function

        ''' <summary>Whether another row (idColumn other than idValue) already has that code.</summary>
        Public Shared Function IsExistExID(ByVal tableName As String, ByVal codeColumn As String, ByVal codeValue As Object,
                                           ByVal idColumn As String, ByVal idValue As Object, Optional ByVal showError As Boolean = False) As Boolean
            Return GetValue(ExecuteScalar("SELECT COUNT(*) FROM " & Quote(tableName) & " WHERE " & Quote(codeColumn) & " = @CODE AND " & Quote(idColumn) & " <> @ID",
                                          New DbParameter() {New DbParameter("@CODE", codeValue), New DbParameter("@ID", idValue)}, showError), 0) > 0
        End Function
#End Region

#Region "Saving changed rows"
        ''' <summary>
        ''' Writes the changed rows of a table to the database table: deleted rows are deleted,
        ''' modified rows updated, added rows inserted (without the key, which the database
        ''' assigns when it is empty). A row is found by its key, or by codeColumn when the key is
        ''' empty. Only columns that the database table has are written. All in one transaction.
        ''' </summary>
        Public Shared Function SaveTable(ByVal table As DataTable, ByVal tableName As String, ByVal keyColumn As String, Optional ByVal codeColumn As String = "") As Integer
            Return SaveRows(tableName, table, keyColumn, codeColumn)
        End Function

        ''' <summary>As SaveTable; keyColumn Nothing takes the table's primary key, else its first column. Returns the rows written.</summary>
        Public Shared Function UpdateAdapter(ByVal tableName As String, ByVal table As DataTable, ByVal keyColumn As String) As Integer
            Return SaveRows(tableName, table, keyColumn, "")
        End Function

        Private Shared Function SaveRows(ByVal tableName As String, ByVal table As DataTable, ByVal keyColumn As String, ByVal codeColumn As String) As Integer
            If table Is Nothing Then Return 0
            Dim schema As DataTable = LoadTable("SELECT * FROM " & Quote(tableName) & " WHERE 1 = 0")
            If String.IsNullOrEmpty(keyColumn) Then
                keyColumn = If(table.PrimaryKey.Length > 0, table.PrimaryKey(0).ColumnName, schema.Columns(0).ColumnName)
            End If
            Dim cols As List(Of String) = (From c As DataColumn In table.Columns Where schema.Columns.Contains(c.ColumnName) AndAlso Not c.ReadOnly
                                           Select c.ColumnName).ToList()
            Dim ownTransaction As Boolean = m_Transaction Is Nothing
            If ownTransaction Then BeginTransaction()
            Dim count As Integer = 0
            Try
                For Each r As DataRow In table.Rows
                    Select Case r.RowState
                        Case DataRowState.Deleted
                            count += Execute("DELETE FROM " & Quote(tableName) & " WHERE " & Quote(keyColumn) & " = @KEY",
                                             New DbParameter("@KEY", r(keyColumn, DataRowVersion.Original)))
                        Case DataRowState.Modified, DataRowState.Added
                            Dim key As Object = r(keyColumn)
                            Dim hasKey As Boolean = Not Extensions.DataHelper.IsEmpty(key)
                            Dim whereCol As String = keyColumn
                            Dim whereVal As Object = key
                            If Not hasKey AndAlso codeColumn <> "" AndAlso table.Columns.Contains(codeColumn) Then
                                whereCol = codeColumn
                                whereVal = r(codeColumn)
                            End If
                            Dim exists As Boolean = (hasKey OrElse whereCol <> keyColumn) AndAlso Exist(tableName, whereCol, whereVal)
                            Dim args As New List(Of DbParameter)
                            For i As Integer = 0 To cols.Count - 1
                                args.Add(New DbParameter("@P" & i, r(cols(i))))
                            Next
                            If exists Then
                                Dim sets As New List(Of String)
                                For i As Integer = 0 To cols.Count - 1
                                    If cols(i) <> keyColumn Then sets.Add(Quote(cols(i)) & " = @P" & i)
                                Next
                                args.Add(New DbParameter("@WHERE", whereVal))
                                count += Execute("UPDATE " & Quote(tableName) & " SET " & String.Join(", ", sets) & " WHERE " & Quote(whereCol) & " = @WHERE", args)
                            Else
                                Dim names As New List(Of String)
                                Dim values As New List(Of String)
                                For i As Integer = 0 To cols.Count - 1
                                    If cols(i) = keyColumn AndAlso Not hasKey Then Continue For
                                    names.Add(Quote(cols(i)))
                                    values.Add("@P" & i)
                                Next
                                count += Execute("INSERT INTO " & Quote(tableName) & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", values) & ")", args)
                            End If
                    End Select
                Next
                If ownTransaction Then Commit()
            Catch
                If ownTransaction Then RollBack()
                Throw
            End Try
            Return count
        End Function
#End Region

#Region "Scripts"
        ''' <summary>
        ''' Runs a T-SQL script made of batches separated by lines holding GO; label names it in the
        ''' log, timeoutSeconds limits each batch (0: no limit).
        ''' </summary>
        Public Shared Sub ExecuteBatchCommands(ByVal script As String, Optional ByVal label As String = "", Optional ByVal timeoutSeconds As Integer = 0)
            For Each batch As String In Regex.Split(If(script, ""), "^\s*GO\s*$|\sGO\s", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If batch.Trim() = "" Then Continue For
                Try
                    Using cmd As SqlClient.SqlCommand = CreateCommand(batch, Nothing, False)
                        cmd.CommandType = CommandType.Text
                        cmd.CommandTimeout = timeoutSeconds
                        cmd.ExecuteNonQuery()
                    End Using
                    NoteWrite(batch, False)
                Catch ex As Exception
                    LogHelper.SaveToFile(ex.Message, label, batch)
                    Throw
                End Try
            Next
        End Sub

        ''' <summary>
        ''' Runs one of the database engine's install scripts: Scripts\&lt;name&gt; (".sql" added when
        ''' missing) beside the program. A script that is not installed raises FileNotFoundException.
        ''' </summary>
        Public Shared Sub ExecuteScriptEngineRessource(ByVal name As String)
            Dim file As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Scripts", name)
            If Not IO.File.Exists(file) AndAlso Not name.EndsWith(".sql", StringComparison.OrdinalIgnoreCase) Then file &= ".sql"
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Không tìm thấy kịch bản cơ sở dữ liệu: " & name, file)
            ExecuteBatchCommands(IO.File.ReadAllText(file), name)
        End Sub
#End Region

#Region "Codes, hashes, rounding"
        ''' <summary>
        ''' The next code after the given one: the number in the part at position incPos (parts
        ''' split by the separator; the last part when incPos is past the end) goes up by one with
        ''' its width kept ("PX-0009" gives "PX-0010"); a part without digits gets "1" appended.
        ''' </summary>
        Public Shared Function AutoCode(ByVal code As String, ByVal separator As Char, ByVal incPos As Integer) As String
            If String.IsNullOrEmpty(code) Then Return "1"
            Dim parts As String() = code.Split(separator)
            Dim i As Integer = Math.Max(0, Math.Min(incPos, parts.Length - 1))
            Dim m As Match = Regex.Match(parts(i), "(\d+)(?!.*\d)")
            If m.Success Then
                Dim n As String = (Decimal.Parse(m.Value) + 1D).ToString().PadLeft(m.Value.Length, "0"c)
                parts(i) = parts(i).Substring(0, m.Index) & n & parts(i).Substring(m.Index + m.Length)
            Else
                parts(i) &= "1"
            End If
            Return String.Join(separator.ToString(), parts)
        End Function

        ''' <summary>The @names in a parameter list or SQL text, in order, each once ("@TU_NGAY,@DEN_NGAY").</summary>
        Public Shared Function GetSqlParameters(ByVal text As String) As List(Of String)
            Dim list As New List(Of String)
            For Each m As Match In Regex.Matches(If(text, ""), "@[A-Za-z_][A-Za-z0-9_]*")
                If Not list.Contains(m.Value) Then list.Add(m.Value)
            Next
            Return list
        End Function

        ''' <summary>A key for a command and its parameter values (for caching its result).</summary>
        Public Shared Function GetCommandHash(ByVal sql As String, Optional ByVal parameters As Object = Nothing) As String
            Dim sb As New StringBuilder(If(sql, ""))
            For Each p As SqlClient.SqlParameter In ToSqlParameters(parameters)
                sb.Append("|").Append(p.ParameterName).Append("=").Append(If(p.Value Is Nothing OrElse IsDBNull(p.Value), "NULL", Convert.ToString(p.Value, Globalization.CultureInfo.InvariantCulture)))
            Next
            Using md5 As MD5 = MD5.Create()
                Return BitConverter.ToString(md5.ComputeHash(Encoding.UTF8.GetBytes(sb.ToString()))).Replace("-", "")
            End Using
        End Function

        ''' <summary>Money and amounts: App.RoundingDecimalDigits places, halves away from zero.</summary>
        Public Shared Function Round(ByVal value As Decimal) As Decimal
            Return Math.Round(value, App.RoundingDecimalDigits, MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>Quantities and rates: App.RoundingAdvancedDecimalDigits places.</summary>
        Public Shared Function RoundAdvanced(ByVal value As Decimal) As Decimal
            Return Math.Round(value, App.RoundingAdvancedDecimalDigits, MidpointRounding.AwayFromZero)
        End Function
#End Region

#Region "Localized names"
        ''' <summary>
        ''' Where a table's names in other languages come from: the localized table, its key
        ''' column, the source table's column it matches, and the field mappings ("Name:TARGET" or
        ''' "TARGET=Name", separated by ';' or ',').
        ''' </summary>
        Public Shared Function CreateLocalizationConfig(ByVal localizedTable As String, ByVal keyColumn As String, ByVal sourceColumn As String, ByVal transformMappings As String) As MappingInfo
            Dim info As New MappingInfo With {.TableName = localizedTable, .KeyColumn = keyColumn, .SourceColumn = sourceColumn}
            For Each entry As String In If(transformMappings, "").Split(";"c, ","c)
                If entry.Contains(":") Then
                    Dim p As String() = entry.Split(":"c)
                    info.Fields(p(1).Trim()) = p(0).Trim()
                ElseIf entry.Contains("=") Then
                    Dim p As String() = entry.Split("="c)
                    info.Fields(p(0).Trim()) = p(1).Trim()
                End If
            Next
            Return info
        End Function

        ''' <summary>
        ''' Fills the source rows' target columns from each mapping's localized table for that
        ''' language (the rows whose LanguageMode column equals it, when the table has one). Target
        ''' columns missing from the source are added. Language 0 (Vietnamese) changes nothing.
        ''' </summary>
        Public Shared Sub MappingDataTable(ByVal source As DataTable, ByVal mappings As IEnumerable(Of MappingInfo), ByVal languageMode As Integer, Optional ByVal showError As Boolean = False)
            If source Is Nothing OrElse mappings Is Nothing OrElse languageMode = 0 Then Return
            For Each info As MappingInfo In mappings
                Dim loc As DataTable = LoadTable("SELECT * FROM " & Quote(info.TableName), showError)
                Dim byKey As New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase)
                For Each r As DataRow In loc.Rows
                    If loc.Columns.Contains("LanguageMode") AndAlso GetValue(r("LanguageMode"), 0) <> languageMode Then Continue For
                    byKey(r(info.KeyColumn).ToString()) = r
                Next
                For Each target As String In info.Fields.Keys
                    If Not source.Columns.Contains(target) Then source.Columns.Add(target, GetType(String))
                Next
                For Each r As DataRow In source.Rows
                    Dim lr As DataRow = Nothing
                    If Not byKey.TryGetValue(r(info.SourceColumn).ToString(), lr) Then Continue For
                    For Each kv As KeyValuePair(Of String, String) In info.Fields
                        If loc.Columns.Contains(kv.Value) Then r(kv.Key) = lr(kv.Value)
                    Next
                Next
            Next
        End Sub
#End Region

    End Class

    ''' <summary>One localization mapping (see Db.CreateLocalizationConfig): target column → localized table field.</summary>
    Public Class MappingInfo
        Public Property TableName As String
        Public Property KeyColumn As String
        Public Property SourceColumn As String
        Public ReadOnly Property Fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    End Class

    ''' <summary>
    ''' The program's in-memory cache of loaded lists, by key. CommitChanged stamps an entry as
    ''' current; Db.CompareChanged tells whether its table was written since.
    ''' </summary>
    Public NotInheritable Class DefaultCache

        Private Shared ReadOnly m_Items As New Dictionary(Of String, Object)
        Private Shared ReadOnly m_Stamps As New Dictionary(Of String, Long)

        Public Shared Function GetCache(ByVal key As String) As Object
            Dim v As Object = Nothing
            SyncLock m_Items
                m_Items.TryGetValue(If(key, ""), v)
            End SyncLock
            Return v
        End Function

        ''' <summary>The cached value as T, or defaultValue when there is none.</summary>
        Public Shared Function GetCache(Of T)(ByVal key As String, ByVal defaultValue As T) As T
            Return Extensions.DataHelper.GetValue(GetCache(key), defaultValue)
        End Function

        Public Shared Sub SetCache(ByVal key As String, ByVal value As Object)
            SyncLock m_Items
                m_Items(If(key, "")) = value
            End SyncLock
        End Sub

        Public Shared Sub CommitChanged(ByVal key As String)
            SyncLock m_Items
                m_Stamps(If(key, "")) = Db.CurrentStamp()
            End SyncLock
        End Sub

        Friend Shared Function CommittedStamp(ByVal key As String) As Long
            Dim s As Long = -1
            SyncLock m_Items
                If Not m_Stamps.TryGetValue(If(key, ""), s) Then s = -1
            End SyncLock
            Return s
        End Function

        ''' <summary>True when the table was written after the entry was committed (or it never was).</summary>
        Public Shared Function CompareChanged(ByVal key As String, ByVal tableName As String) As Boolean
            Return Db.CompareChanged(key, tableName) < 0
        End Function

    End Class

End Namespace
