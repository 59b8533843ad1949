' Stand-in for Microsoft SQL Server: turns the T-SQL that the program sends into MariaDB's dialect.
' MariaDB then computes every answer; nothing here knows the program's tables or queries.
'
' What it rewrites:
'   [name] -> `name`; N'..' -> '..' (a \ in a literal doubled: T-SQL has no escapes); comments dropped;
'   the dbo. prefix dropped; #tmp -> `#tmp`
'   WITH (NOLOCK ...) / (NOLOCK) table hints dropped; GO separators dropped
'   ISNULL -> IFNULL, LEN -> CHAR_LENGTH, GETDATE() -> NOW(), GETUTCDATE() -> UTC_TIMESTAMP(),
'   SCOPE_IDENTITY()/@@IDENTITY -> LAST_INSERT_ID(), @@ROWCOUNT -> ROW_COUNT(), NEWID() -> UUID(),
'   CHARINDEX -> LOCATE, DATALENGTH -> LENGTH, REPLICATE -> REPEAT, IIF -> IF, DB_NAME() -> DATABASE()
'   CAST(x AS type) / CONVERT(type, x [, style]) -> CAST with MariaDB's types, DATE_FORMAT/STR_TO_DATE
'   for date styles; FORMAT(date, 'yyyyMMdd') (a date pattern) -> DATE_FORMAT; CAST(x AS BIT) -> tsql_bit(x) (a helper function the stand-in installs, so that the
'   column comes back as a bit); DATEPART/DATENAME/DATEADD/DATEDIFF -> YEAR()/MONTH()/.../DATE_ADD/...
'   a + b where an operand is a string literal or a string expression -> CONCAT(a, b, ...)
'   SELECT TOP n ... -> SELECT ... LIMIT n; SELECT alias = expr -> expr AS alias; SELECT @v = expr -> INTO @v
'   SELECT x, * FROM t a -> SELECT x, a.* ...; SELECT ... INTO #t FROM -> CREATE TEMPORARY TABLE `#t` AS SELECT
'   FROM/JOIN dbo.fnX(args) -> the rows of CALL fnX(args) in a temporary table fnX (see below)
'   DELETE t WHERE ... -> DELETE FROM t WHERE ...; a column named SEPARATOR (reserved in MariaDB) -> `SEPARATOR`
'   SET NOCOUNT/ANSI_.../DATEFORMAT ... dropped; DECLARE @v type [= x] -> SET @v = x; PRINT dropped
'   EXEC proc @a = 1, 2 -> CALL proc(...) with the arguments in the procedure's own parameter order; a batch
'   that starts with a procedure's name (proc 1 / [proc] @a = 1) runs it as EXEC does
'   IF cond stmt [ELSE stmt] and BEGIN ... END, WHILE -> a MariaDB compound statement (BEGIN NOT ATOMIC ...)
'   BEGIN TRAN / COMMIT TRAN / ROLLBACK TRAN -> START TRANSACTION / COMMIT / ROLLBACK
'   CREATE TABLE #t / DROP TABLE #t -> temporary tables; T-SQL column types in CREATE/ALTER TABLE mapped.
'   CREATE PROCEDURE/FUNCTION/TRIGGER/VIEW batches pass through unchanged (write them in MariaDB's dialect).
'
' Conventions for database/NNN_Part.sql (MariaDB dialect):
'   * Procedures: CREATE PROCEDURE name(IN p_X type, ...) for a T-SQL parameter @X. A parameter matches
'     @X when it is named X, p_X, pX, _X or i_X (case-insensitive); prefer p_X, since a parameter named
'     like a column hides the column inside the body. Arguments the caller leaves out are NULL.
'     OUT/INOUT parameters serve callers' output parameters. A procedure returns rows with plain SELECTs.
'   * Table-valued functions (FROM dbo.fnX(a, b) / JOIN dbo.fnX(...)): MariaDB has none, so write a
'     PROCEDURE fnX with the function's parameters in the same order, returning ONE result set
'     (a plain SELECT, the columns the function returns):
'         CREATE PROCEDURE fnX(IN p_ID INT) BEGIN SELECT ... ; END
'     The stand-in runs CALL fnX(a, b) first, puts its rows into a temporary table named fnX, and the
'     statement reads FROM fnX (its alias kept). One call of a given fnX per statement.
'   * Scalar functions (dbo.fnY(...) elsewhere): a MariaDB FUNCTION fnY; the dbo. prefix is dropped.
'   * Types: int -> INT, bigint -> BIGINT, smallint -> SMALLINT, tinyint -> TINYINT UNSIGNED,
'     bit -> BIT(1) or TINYINT(1)/BOOLEAN, decimal(p,s)/numeric -> DECIMAL(p,s), money -> DECIMAL(19,4),
'     float -> DOUBLE, real -> FLOAT, datetime -> DATETIME (or DATETIME(3)), date -> DATE,
'     nvarchar(n)/varchar(n) -> VARCHAR(n), nvarchar(max)/ntext -> LONGTEXT, uniqueidentifier -> CHAR(36),
'     varbinary/image -> LONGBLOB; IDENTITY(1,1) -> AUTO_INCREMENT PRIMARY KEY.
'   * Strings are '...' (sql_mode has ANSI_QUOTES: "x" is a name; a backslash escapes, so write \\ for \);
'     concatenate with CONCAT() or ||; file encoding UTF-8; procedures between DELIMITER lines.
'   * What the program reads back: CHAR(36) columns come back as Guid (keep CHAR(36) for GUIDs only);
'     TINYINT(1)/BIT(1) as Boolean; an integer expression (COUNT, LAST_INSERT_ID...) as Int32 when it fits;
'     SUM/AVG of integers as Decimal (MariaDB's type); DATE as a date, DATETIME as DateTime.
'     An expression without alias is named by its text (SQL Server leaves it unnamed).
'   * Set TDS_TRACE=1 in the stand-in's environment to log every rewritten statement.


    Public Class Tok
        Public Kind As Char   ' W word, S string, Q quoted name, N number, O operator, _ whitespace
        Public Text As String
        Public Sub New(kind As Char, text As String)
            Me.Kind = kind : Me.Text = text
        End Sub
        Public Function Is_(ParamArray words As String()) As Boolean
            If Kind <> "W"c AndAlso Kind <> "O"c Then Return False
            For Each w In words
                If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class Rewriter
        Public Delegate Function ProcLookup(name As String) As List(Of String())

        Private ReadOnly Tk As New List(Of Tok)()       ' significant tokens only
        Private ReadOnly _lookup As ProcLookup
        Private _calls As List(Of String())

        Private Shared ReadOnly StartWords As String() = {"SELECT", "INSERT", "UPDATE", "DELETE", "EXEC", "EXECUTE", "DECLARE", "SET", "IF", "ELSE",
            "BEGIN", "END", "WHILE", "RETURN", "CREATE", "DROP", "ALTER", "TRUNCATE", "PRINT", "COMMIT", "ROLLBACK", "USE", "GO", "BREAK", "CONTINUE"}
        Private Shared ReadOnly ClauseEnd As String() = {"FROM", "INTO", "WHERE", "GROUP", "ORDER", "HAVING", "UNION", "EXCEPT", "INTERSECT", "LIMIT", "FOR", "OPTION"}
        Private Shared ReadOnly NotAlias As String() = {"WHERE", "JOIN", "INNER", "LEFT", "RIGHT", "FULL", "CROSS", "OUTER", "ORDER", "GROUP", "HAVING",
            "UNION", "ON", "LIMIT", "WITH", "SET", "OPTION", "FOR", "EXCEPT", "INTERSECT", "VALUES", "SELECT", "USING"}
        Private Shared ReadOnly StringFunctions As String() = {"LEFT", "RIGHT", "SUBSTRING", "LTRIM", "RTRIM", "UPPER", "LOWER", "REPLACE", "STR", "CHAR",
            "NCHAR", "SPACE", "REPLICATE", "DATENAME", "FORMAT", "QUOTENAME", "CONCAT", "TRIM", "REVERSE", "STUFF"}

        Private Sub New(lookup As ProcLookup)
            _lookup = lookup
        End Sub

        ''' <summary>T-SQL batch -> MariaDB statements.</summary>
        Public Shared Function Rewrite(sql As String, lookup As ProcLookup) As String
            Return Rewrite(sql, lookup, New List(Of String())())
        End Function

        ''' <summary>T-SQL batch -> MariaDB statements; tableCalls receives {fnX, "CALL `fnX`(args)"} for each
        ''' table function, whose rows the caller must put into temporary table fnX before running the text.</summary>
        Public Shared Function Rewrite(sql As String, lookup As ProcLookup, tableCalls As List(Of String())) As String
            Dim r As New Rewriter(lookup)
            r._calls = tableCalls
            r.Tokenize(sql)
            If r.Tk.Count = 0 Then Return ""
            Dim i = 0
            If r.Tk(0).Is_("CREATE", "ALTER") Then
                Dim k = 1
                If r.Tk.Count > 2 AndAlso r.Tk(1).Is_("OR") Then k = 3
                If k < r.Tk.Count AndAlso r.Tk(k).Is_("DEFINER") Then k += 3
                If k < r.Tk.Count AndAlso r.Tk(k).Is_("PROCEDURE", "PROC", "FUNCTION", "TRIGGER", "VIEW", "EVENT") Then Return sql
            End If
            If (r.Tk(0).Kind = "W"c OrElse r.Tk(0).Kind = "Q"c) AndAlso Not StartWords.Any(Function(w) r.Tk(0).Is_(w)) AndAlso Not r.Tk(0).Is_("WITH") AndAlso
               lookup(ProcName(r.Tk(0).Text)) IsNot Nothing Then r.Tk.Insert(0, New Tok("W"c, "EXEC"))
            Dim nodes = r.ParseList(i, False)
            Return String.Join(";" & vbLf, nodes.Select(Function(n) r.EmitNode(n, False)).Where(Function(s) s.Trim() <> ""))
        End Function

        Public Shared Function ProcName(name As String) As String
            Dim parts = name.Split("."c)
            Return parts(parts.Length - 1).Trim("["c, "]"c, "`"c, """"c)
        End Function

        ''' <summary>CALL proc(...) with the given (name, expression) arguments put in the procedure's order.</summary>
        Public Shared Function BuildCall(proc As String, args As List(Of KeyValuePair(Of String, String)), declared As List(Of String())) As String
            If declared Is Nothing Then Return "CALL `" & proc & "`(" & String.Join(", ", args.Select(Function(a) a.Value)) & ")"
            Dim vals(declared.Count - 1) As String
            Dim pos = 0
            For Each a In args
                If a.Key = "" Then
                    If pos < vals.Length Then vals(pos) = a.Value
                    pos += 1
                Else
                    Dim n = a.Key.TrimStart("@"c)
                    For k = 0 To declared.Count - 1
                        Dim d = declared(k)(0)
                        If {n, "p_" & n, "p" & n, "_" & n, "i_" & n}.Any(Function(c) String.Equals(c, d, StringComparison.OrdinalIgnoreCase)) Then vals(k) = a.Value : Exit For
                    Next
                End If
            Next
            For k = 0 To vals.Length - 1
                If vals(k) Is Nothing Then vals(k) = If(declared(k)(1) = "IN", "NULL", "@__unused" & k)
            Next
            Return "CALL `" & proc & "`(" & String.Join(", ", vals) & ")"
        End Function

        ' ---------------- tokens ----------------
        Private Sub Tokenize(s As String)
            Dim i = 0, n = s.Length
            Dim raw As New List(Of Tok)()
            While i < n
                Dim c = s(i)
                Dim j = i + 1
                If Char.IsWhiteSpace(c) Then
                    i += 1 : Continue While
                ElseIf c = "-"c AndAlso j < n AndAlso s(j) = "-"c Then
                    While j < n AndAlso s(j) <> vbLf : j += 1 : End While
                    i = j : Continue While
                ElseIf c = "/"c AndAlso j < n AndAlso s(j) = "*"c Then
                    Dim e = s.IndexOf("*/", j + 1, StringComparison.Ordinal)
                    i = If(e < 0, n, e + 2) : Continue While
                ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso j < n AndAlso s(j) = "'"c) Then
                    If c <> "'"c Then j += 1
                    Do
                        While j < n AndAlso s(j) <> "'"c : j += 1 : End While
                        If j + 1 < n AndAlso s(j + 1) = "'"c Then j += 2 Else Exit Do
                    Loop
                    j = Math.Min(j + 1, n)
                    raw.Add(New Tok("S"c, s.Substring(If(c = "'"c, i, i + 1), j - If(c = "'"c, i, i + 1)).Replace("\", "\\")))
                ElseIf c = "["c Then
                    Dim e = s.IndexOf("]"c, j)
                    If e < 0 Then e = n
                    raw.Add(New Tok("Q"c, "`" & s.Substring(j, e - j).Replace("`", "``") & "`")) : j = e + 1
                ElseIf c = """"c OrElse c = "`"c Then
                    Dim e = s.IndexOf(c, j)
                    If e < 0 Then e = n
                    raw.Add(New Tok("Q"c, "`" & s.Substring(j, e - j) & "`")) : j = e + 1
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso j < n AndAlso Char.IsDigit(s(j))) Then
                    While j < n AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "."c) : j += 1 : End While
                    raw.Add(New Tok("N"c, s.Substring(i, j - i)))
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c Then
                    While j < n AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse s(j) = "@"c OrElse s(j) = "#"c OrElse s(j) = "$"c) : j += 1 : End While
                    Dim w = s.Substring(i, j - i)
                    raw.Add(If(w.StartsWith("#"), New Tok("Q"c, "`" & w & "`"), New Tok("W"c, w)))
                Else
                    Dim two = If(j < n, s.Substring(i, 2), "")
                    If two = "<>" OrElse two = "!=" OrElse two = ">=" OrElse two = "<=" OrElse two = "||" OrElse two = "!<" OrElse two = "!>" Then j += 1
                    raw.Add(New Tok("O"c, s.Substring(i, j - i)))
                End If
                i = j
            End While
            ' local rewrites
            Dim k = 0
            While k < raw.Count
                Dim t = raw(k)
                Dim nx = If(k + 1 < raw.Count, raw(k + 1), Nothing)
                If (t.Is_("dbo") OrElse t.Text = "`dbo`") AndAlso nx IsNot Nothing AndAlso nx.Text = "." Then
                    If Tk.Count > 0 AndAlso Tk(Tk.Count - 1).Text = "." Then Tk.RemoveAt(Tk.Count - 1)  ' db.dbo.x / db..x
                    k += 2 : Continue While
                End If
                If t.Text = "." AndAlso nx IsNot Nothing AndAlso nx.Text = "." Then k += 1 : Continue While
                If (t.Is_("WITH") AndAlso nx IsNot Nothing AndAlso nx.Text = "(" AndAlso k + 2 < raw.Count AndAlso IsHint(raw(k + 2))) OrElse
                   (t.Text = "(" AndAlso nx IsNot Nothing AndAlso IsHint(nx)) Then
                    Dim e = k
                    While e < raw.Count AndAlso raw(e).Text <> ")" : e += 1 : End While
                    k = e + 1 : Continue While
                End If
                If t.Is_("SEPARATOR") AndAlso (nx Is Nothing OrElse nx.Kind <> "S"c) Then Tk.Add(New Tok("Q"c, "`SEPARATOR`")) : k += 1 : Continue While  ' a column name, reserved in MariaDB
                If t.Is_("@@IDENTITY") Then Tk.AddRange({New Tok("W"c, "LAST_INSERT_ID"), New Tok("O"c, "("), New Tok("O"c, ")")}) : k += 1 : Continue While
                If t.Is_("@@ROWCOUNT") Then Tk.AddRange({New Tok("W"c, "ROW_COUNT"), New Tok("O"c, "("), New Tok("O"c, ")")}) : k += 1 : Continue While
                Tk.Add(t) : k += 1
            End While
        End Sub

        Private Shared Function IsHint(t As Tok) As Boolean
            Return t.Is_("NOLOCK", "ROWLOCK", "UPDLOCK", "READPAST", "HOLDLOCK", "TABLOCK", "TABLOCKX", "PAGLOCK", "XLOCK", "READUNCOMMITTED", "READCOMMITTED", "NOWAIT", "SERIALIZABLE", "REPEATABLEREAD")
        End Function

        Private Function Match(i As Integer) As Integer
            Dim d = 0
            For j = i To Tk.Count - 1
                If Tk(j).Text = "(" AndAlso Tk(j).Kind = "O"c Then d += 1
                If Tk(j).Text = ")" AndAlso Tk(j).Kind = "O"c Then d -= 1 : If d = 0 Then Return j
            Next
            Return Tk.Count - 1
        End Function

        Private Function MatchCase(i As Integer, dir As Integer) As Integer
            Dim d = 0, j = i
            While j >= 0 AndAlso j < Tk.Count
                If Tk(j).Is_("CASE") Then d += dir
                If Tk(j).Is_("END") Then d -= dir
                If d = 0 Then Return j
                j += dir
            End While
            Return i
        End Function

        Private Function Txt(a As Integer, b As Integer) As String
            Return String.Join(" ", Tk.Skip(a).Take(b - a).Select(Function(x) x.Text))
        End Function

        ' ---------------- statements ----------------
        Private Class Node
            Public Kind As String          ' S simple, IF, WHILE, B block
            Public A, B As Integer         ' token range of a simple statement / condition
            Public Body As List(Of Node)
            Public ElseBody As List(Of Node)
        End Class

        Private Function ParseList(ByRef i As Integer, inBlock As Boolean) As List(Of Node)
            Dim l As New List(Of Node)()
            While i < Tk.Count
                If Tk(i).Text = ";" OrElse Tk(i).Is_("GO") Then i += 1 : Continue While
                If inBlock AndAlso Tk(i).Is_("END") Then Exit While
                l.Add(ParseOne(i))
            End While
            Return l
        End Function

        Private Function ParseOne(ByRef i As Integer) As Node
            Dim t = Tk(i)
            If t.Is_("IF", "WHILE") Then
                Dim n As New Node With {.Kind = t.Text.ToUpperInvariant(), .A = i + 1}
                i = ScanStatement(i + 1, True)
                n.B = i
                n.Body = ParseBody(i)
                While i < Tk.Count AndAlso Tk(i).Text = ";" : i += 1 : End While
                If i < Tk.Count AndAlso Tk(i).Is_("ELSE") Then
                    i += 1
                    n.ElseBody = ParseBody(i)
                End If
                Return n
            End If
            If t.Is_("BEGIN") AndAlso Not (i + 1 < Tk.Count AndAlso Tk(i + 1).Is_("TRAN", "TRANSACTION", "DISTRIBUTED")) Then
                i += 1
                Dim isCatch = i < Tk.Count AndAlso Tk(i).Is_("CATCH")
                If i < Tk.Count AndAlso Tk(i).Is_("TRY", "CATCH") Then i += 1
                Dim n As New Node With {.Kind = "B", .Body = ParseList(i, True)}
                If i < Tk.Count Then i += 1 ' END
                If i < Tk.Count AndAlso Tk(i).Is_("TRY", "CATCH") Then i += 1
                If isCatch Then n.Body.Clear()   ' errors reach the client as they are
                Return n
            End If
            Dim s As New Node With {.Kind = "S", .A = i}
            i = ScanStatement(i, False)
            s.B = i
            Return s
        End Function

        Private Function ParseBody(ByRef i As Integer) As List(Of Node)
            While i < Tk.Count AndAlso Tk(i).Text = ";" : i += 1 : End While
            If i >= Tk.Count Then Return New List(Of Node)()
            Dim n = ParseOne(i)
            Return If(n.Kind = "B", n.Body, New List(Of Node) From {n})
        End Function

        ''' <summary>End (exclusive) of the statement (or IF/WHILE condition) starting at a.</summary>
        Private Function ScanStatement(a As Integer, condition As Boolean) As Integer
            Dim first = Tk(a)
            Dim seenSet = False, insertOpen = first.Is_("INSERT"), caseDepth = 0
            Dim j = If(condition, a, a + 1)
            While j < Tk.Count
                Dim t = Tk(j)
                If t.Text = "(" AndAlso t.Kind = "O"c Then j = Match(j) + 1 : Continue While
                If t.Text = ";" Then Return j
                If t.Is_("CASE") Then caseDepth += 1
                If caseDepth > 0 Then
                    If t.Is_("END") Then caseDepth -= 1
                    j += 1 : Continue While
                End If
                If t.Kind = "W"c AndAlso StartWords.Any(Function(w) t.Is_(w)) AndAlso Not (condition AndAlso j = a) Then
                    Dim prev = If(j > 0, Tk(j - 1), Nothing)
                    Dim starts = True
                    If t.Is_("SELECT") AndAlso (insertOpen OrElse (prev IsNot Nothing AndAlso prev.Is_("UNION", "ALL", "EXCEPT", "INTERSECT", "DISTINCT"))) Then starts = False
                    If t.Is_("SET") AndAlso first.Is_("UPDATE") AndAlso Not seenSet AndAlso Not condition Then seenSet = True : starts = False
                    If prev IsNot Nothing AndAlso prev.Is_("ON", "FOR", "OR") Then starts = False
                    If t.Is_("IF") AndAlso prev IsNot Nothing AndAlso prev.Is_("TABLE", "PROCEDURE", "PROC", "VIEW", "FUNCTION", "INDEX", "TRIGGER", "DATABASE", "SCHEMA", "COLUMN", "EXISTS") Then starts = False
                    If t.Is_("SET") AndAlso first.Is_("ALTER", "CREATE") Then starts = False
                    If starts Then Return j
                End If
                If t.Is_("VALUES", "SELECT") Then insertOpen = False
                j += 1
            End While
            Return j
        End Function

        Private Function EmitNode(n As Node, inCompound As Boolean) As String
            Select Case n.Kind
                Case "S"
                    Return EmitStatement(n.A, n.B)
                Case "B"
                    Dim inner = String.Join("; ", n.Body.Select(Function(x) EmitNode(x, True)).Where(Function(x) x.Trim() <> ""))
                    If inner = "" Then Return ""
                    Return If(inCompound, "BEGIN " & inner & "; END", "BEGIN NOT ATOMIC " & inner & "; END")
                Case Else
                    Dim cond = Emit(n.A, n.B)
                    Dim body = Block(n.Body)
                    Dim s As String
                    If n.Kind = "IF" Then
                        s = "IF " & cond & " THEN " & body & If(n.ElseBody IsNot Nothing, " ELSE " & Block(n.ElseBody), "") & " END IF"
                    Else
                        s = "WHILE " & cond & " DO " & body & " END WHILE"
                    End If
                    Return If(inCompound, s, "BEGIN NOT ATOMIC " & s & "; END")
            End Select
        End Function

        Private Function Block(l As List(Of Node)) As String
            Dim parts = l.Select(Function(x) EmitNode(x, True)).Where(Function(x) x.Trim() <> "").ToList()
            If parts.Count = 0 Then Return "DO 0;"
            Return String.Join("; ", parts) & ";"
        End Function

        Private Function EmitStatement(a As Integer, b As Integer) As String
            If a >= b Then Return ""
            Dim t = Tk(a)
            Dim nx = If(a + 1 < b, Tk(a + 1), Nothing)
            If t.Is_("SET") AndAlso nx IsNot Nothing AndAlso nx.Is_("NOCOUNT", "ANSI_NULLS", "ANSI_WARNINGS", "ANSI_PADDING", "QUOTED_IDENTIFIER", "DATEFORMAT", "ARITHABORT",
                                                                  "XACT_ABORT", "CONCAT_NULL_YIELDS_NULL", "LANGUAGE", "DEADLOCK_PRIORITY", "LOCK_TIMEOUT", "NUMERIC_ROUNDABORT", "DATEFIRST", "ROWCOUNT", "ANSI_NULL_DFLT_ON", "IMPLICIT_TRANSACTIONS", "FMTONLY") Then Return ""
            If t.Is_("PRINT", "USE", "GO") Then Return ""
            If t.Is_("RETURN") Then Return ""
            If t.Is_("BEGIN") Then Return "START TRANSACTION"
            If t.Is_("COMMIT") Then Return "COMMIT"
            If t.Is_("ROLLBACK") Then Return If(nx IsNot Nothing AndAlso nx.Is_("TRAN", "TRANSACTION") AndAlso a + 2 < b, "ROLLBACK TO SAVEPOINT " & Tk(a + 2).Text, "ROLLBACK")
            If t.Is_("DECLARE") Then Return EmitDeclare(a + 1, b)
            If t.Is_("EXEC", "EXECUTE") Then Return EmitExec(a + 1, b)
            If t.Is_("SELECT") Then Return EmitSelect(a, b)
            If t.Is_("CREATE", "ALTER") AndAlso nx IsNot Nothing AndAlso nx.Is_("TABLE") Then Return EmitDdl(a, b)
            If t.Is_("DROP") AndAlso nx IsNot Nothing AndAlso nx.Is_("TABLE") AndAlso a + 2 < b AndAlso Tk(a + 2).Text.StartsWith("`#") Then Return "DROP TEMPORARY TABLE IF EXISTS " & Emit(a + 2, b)
            If t.Is_("DELETE") AndAlso nx IsNot Nothing AndAlso Not nx.Is_("FROM", "TOP") AndAlso FindWord(a + 1, b, "FROM") < 0 Then Return "DELETE FROM " & Emit(a + 1, b)  ' DELETE t WHERE ...
            If t.Is_("UPDATE", "DELETE") Then Return EmitTopLimit(a, b)
            Return Emit(a, b)
        End Function

        Private Function EmitTopLimit(a As Integer, b As Integer) As String
            ' UPDATE TOP (n) / DELETE TOP (n)
            For j = a + 1 To Math.Min(a + 2, b - 1)
                If Tk(j).Is_("TOP") AndAlso j + 1 < b Then
                    Dim e = If(Tk(j + 1).Text = "(", Match(j + 1), j + 1)
                    Return (Emit(a, j) & " " & Emit(e + 1, b) & " LIMIT " & Emit(j + 1, e + 1)).Trim()
                End If
            Next
            Return Emit(a, b)
        End Function

        Private Function EmitDeclare(a As Integer, b As Integer) As String
            Dim parts As New List(Of String)()
            For Each r In SplitCommas(a, b)
                If r.Item1 >= r.Item2 Then Continue For
                Dim name = Tk(r.Item1).Text
                Dim eq = -1
                For j = r.Item1 To r.Item2 - 1
                    If Tk(j).Text = "=" Then eq = j : Exit For
                    If Tk(j).Text = "(" Then j = Match(j)
                Next
                If r.Item1 + 1 < r.Item2 AndAlso Tk(r.Item1 + 1).Is_("TABLE") Then Continue For
                parts.Add("SET " & name & " = " & If(eq >= 0, Emit(eq + 1, r.Item2), "NULL"))
            Next
            Return String.Join("; ", parts)
        End Function

        Private Function EmitExec(a As Integer, b As Integer) As String
            If a + 1 < b AndAlso Tk(a).Text.StartsWith("@") AndAlso Tk(a + 1).Text = "=" Then a += 2
            If a >= b Then Return ""
            Dim nameEnd = a + 1
            While nameEnd + 1 < b AndAlso Tk(nameEnd).Text = "." : nameEnd += 2 : End While
            Dim proc = ProcName(Tk(nameEnd - 1).Text)
            If proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException("EXEC sp_executesql inside a batch")
            Dim args As New List(Of KeyValuePair(Of String, String))()
            For Each r In SplitCommas(nameEnd, b)
                Dim s = r.Item1, e = r.Item2
                If s >= e Then Continue For
                If e - 1 > s AndAlso Tk(e - 1).Is_("OUTPUT", "OUT") Then e -= 1
                If s + 1 < e AndAlso Tk(s).Text.StartsWith("@") AndAlso Tk(s + 1).Text = "=" Then
                    args.Add(New KeyValuePair(Of String, String)(Tk(s).Text, Emit(s + 2, e)))
                Else
                    args.Add(New KeyValuePair(Of String, String)("", Emit(s, e)))
                End If
            Next
            Return BuildCall(proc, args, _lookup(proc))
        End Function

        Private Function SplitCommas(a As Integer, b As Integer) As List(Of Tuple(Of Integer, Integer))
            Dim l As New List(Of Tuple(Of Integer, Integer))()
            Dim s = a, j = a, caseDepth = 0
            While j < b
                If Tk(j).Text = "(" AndAlso Tk(j).Kind = "O"c Then j = Match(j) + 1 : Continue While
                If Tk(j).Is_("CASE") Then caseDepth += 1
                If Tk(j).Is_("END") AndAlso caseDepth > 0 Then caseDepth -= 1
                If Tk(j).Text = "," AndAlso caseDepth = 0 Then l.Add(Tuple.Create(s, j)) : s = j + 1
                j += 1
            End While
            l.Add(Tuple.Create(s, b))
            Return l
        End Function

        Private Function FindWord(a As Integer, b As Integer, ParamArray words As String()) As Integer
            Dim j = a
            While j < b
                If Tk(j).Text = "(" AndAlso Tk(j).Kind = "O"c Then j = Match(j) + 1 : Continue While
                If Tk(j).Kind = "W"c AndAlso Tk(j).Is_(words) Then Return j
                j += 1
            End While
            Return -1
        End Function

        Private Function EmitSelect(a As Integer, b As Integer) As String
            Dim j = a + 1
            Dim head As New StringBuilder("SELECT")
            Dim limit As String = Nothing
            If j < b AndAlso Tk(j).Is_("DISTINCT", "ALL") Then head.Append(" " & Tk(j).Text) : j += 1
            If j < b AndAlso Tk(j).Is_("TOP") Then
                Dim e = If(Tk(j + 1).Text = "(", Match(j + 1), j + 1)
                Dim n = Emit(j + 1, e + 1)
                j = e + 1
                If j < b AndAlso Tk(j).Is_("PERCENT") Then j += 1 : n = Nothing
                If j + 1 < b AndAlso Tk(j).Is_("WITH") AndAlso Tk(j + 1).Is_("TIES") Then j += 2
                limit = n
            End If
            ' end of the select list
            Dim listEnd = FindWord(j, b, ClauseEnd)
            If listEnd < 0 Then listEnd = b
            ' the first table of FROM, for a bare * after other columns
            Dim fromAt = FindWord(listEnd, b, "FROM")
            Dim items = SplitCommas(j, listEnd)
            Dim outItems As New List(Of String)()
            Dim intoVars As New List(Of String)()
            For idx = 0 To items.Count - 1
                Dim s = items(idx).Item1, e = items(idx).Item2
                If s >= e Then Continue For
                If e - s = 1 AndAlso Tk(s).Text = "*" AndAlso idx > 0 AndAlso fromAt >= 0 Then
                    outItems.Add(FirstTable(fromAt + 1, b) & ".*")
                ElseIf e - s > 2 AndAlso Tk(s + 1).Text = "=" AndAlso (Tk(s).Kind = "W"c OrElse Tk(s).Kind = "Q"c OrElse Tk(s).Kind = "S"c) Then
                    If Tk(s).Text.StartsWith("@") Then
                        intoVars.Add(Tk(s).Text) : outItems.Add(Emit(s + 2, e))
                    Else
                        outItems.Add(Emit(s + 2, e) & " AS " & If(Tk(s).Kind = "S"c, "`" & Tk(s).Text.Trim("'"c) & "`", Tk(s).Text))
                    End If
                Else
                    outItems.Add(Emit(s, e))
                End If
            Next
            Dim sb As New StringBuilder()
            Dim rest = listEnd
            Dim createAs As String = Nothing
            If rest < b AndAlso Tk(rest).Is_("INTO") AndAlso rest + 1 < b Then
                Dim target = Tk(rest + 1).Text
                createAs = "CREATE " & If(target.StartsWith("`#"), "TEMPORARY ", "") & "TABLE " & target & " AS "
                rest += 2
            End If
            sb.Append(head.ToString()).Append(" ").Append(String.Join(", ", outItems))
            If intoVars.Count > 0 Then sb.Append(" INTO ").Append(String.Join(", ", intoVars))
            If rest < b Then sb.Append(" ").Append(EmitFrom(rest, b))
            If limit IsNot Nothing Then sb.Append(" LIMIT ").Append(limit)
            Return If(createAs, "") & sb.ToString()
        End Function

        Private Function FirstTable(a As Integer, b As Integer) As String
            If a >= b Then Return "*"
            Dim j = a
            Dim name As String
            If Tk(j).Text = "(" Then
                j = Match(j) + 1 : name = ""
            Else
                name = Tk(j).Text : j += 1
                While j + 1 < b AndAlso Tk(j).Text = "." : name &= "." & Tk(j + 1).Text : j += 2 : End While
                If j < b AndAlso Tk(j).Text = "(" Then j = Match(j) + 1
            End If
            If j < b AndAlso Tk(j).Is_("AS") Then j += 1
            If j < b AndAlso (Tk(j).Kind = "W"c OrElse Tk(j).Kind = "Q"c) AndAlso Not NotAlias.Any(Function(w) Tk(j).Is_(w)) Then Return Tk(j).Text
            Return name
        End Function

        ''' <summary>FROM ... with table functions in FROM/JOIN turned into CALL + temporary table.</summary>
        Private Function EmitFrom(a As Integer, b As Integer) As String
            Dim sb As New StringBuilder()
            Dim s = a, j = a
            While j < b
                If Tk(j).Text = "(" AndAlso Tk(j).Kind = "O"c Then j = Match(j) + 1 : Continue While
                If Tk(j).Is_("FROM", "JOIN", "APPLY") AndAlso j + 2 < b AndAlso Tk(j + 1).Kind = "W"c AndAlso Tk(j + 2).Text = "(" Then
                    Dim e = Match(j + 2)
                    Dim fn = Tk(j + 1).Text
                    Dim args = SplitCommas(j + 3, e).Where(Function(r) r.Item1 < r.Item2).Select(Function(r) Emit(r.Item1, r.Item2))
                    sb.Append(Emit(s, j + 1)).Append(" ")
                    _calls.Add({fn, "CALL `" & fn & "`(" & String.Join(", ", args) & ")"})
                    sb.Append("`" & fn & "`").Append(" ")
                    s = e + 1 : j = e + 1 : Continue While
                End If
                j += 1
            End While
            sb.Append(Emit(s, b))
            Return sb.ToString()
        End Function

        Private Function EmitDdl(a As Integer, b As Integer) As String
            Dim sb As New StringBuilder()
            Dim j = a
            While j < b
                Dim t = Tk(j)
                If t.Is_("TABLE") AndAlso j + 1 < b AndAlso Tk(j + 1).Text.StartsWith("`#") AndAlso Tk(a).Is_("CREATE") Then
                    sb.Append("TEMPORARY TABLE ") : j += 1 : Continue While
                End If
                If t.Kind = "W"c Then
                    Dim hasArgs = j + 1 < b AndAlso Tk(j + 1).Text = "("
                    Dim argText = If(hasArgs, Txt(j + 2, Match(j + 1)), "")
                    Dim nextJ = If(hasArgs, Match(j + 1) + 1, j + 1)
                    Dim mapped As String = Nothing
                    Select Case t.Text.ToUpperInvariant()
                        Case "NVARCHAR", "VARCHAR", "NCHAR", "CHAR"
                            mapped = If(argText.Equals("max", StringComparison.OrdinalIgnoreCase), "LONGTEXT", If(t.Text.ToUpperInvariant().EndsWith("VARCHAR"), "VARCHAR", "CHAR") & If(hasArgs, "(" & argText & ")", "(1)"))
                        Case "NTEXT", "TEXT" : mapped = "LONGTEXT"
                        Case "VARBINARY", "IMAGE" : mapped = If(hasArgs AndAlso Not argText.Equals("max", StringComparison.OrdinalIgnoreCase), "VARBINARY(" & argText & ")", "LONGBLOB")
                        Case "BIT" : If Not hasArgs Then mapped = "TINYINT(1)"
                        Case "TINYINT" : If Not hasArgs AndAlso Not (j + 1 < b AndAlso Tk(j + 1).Is_("UNSIGNED", "SIGNED")) Then mapped = "TINYINT UNSIGNED"
                        Case "MONEY" : mapped = "DECIMAL(19,4)"
                        Case "SMALLMONEY" : mapped = "DECIMAL(10,4)"
                        Case "UNIQUEIDENTIFIER" : mapped = "CHAR(36)"
                        Case "DATETIME2", "SMALLDATETIME", "DATETIMEOFFSET" : mapped = "DATETIME(" & If(hasArgs, Math.Min(6, CInt(Val(argText))).ToString(), "3") & ")"
                        Case "DATETIME" : If Not hasArgs Then mapped = "DATETIME(3)"
                        Case "FLOAT" : If Not hasArgs Then mapped = "DOUBLE"
                        Case "IDENTITY" : mapped = "AUTO_INCREMENT PRIMARY KEY"
                        Case "CLUSTERED", "NONCLUSTERED" : mapped = ""
                        Case "ADD" : mapped = If(Tk(a).Is_("ALTER"), "ADD COLUMN", "ADD") : nextJ = j + 1
                    End Select
                    If mapped IsNot Nothing Then
                        If t.Is_("ADD") Then sb.Append(mapped).Append(" ") : j = nextJ : Continue While
                        sb.Append(mapped).Append(" ") : j = nextJ : Continue While
                    End If
                End If
                If t.Text = "(" AndAlso t.Kind = "O"c Then
                    sb.Append("(") : j += 1 : Continue While
                End If
                sb.Append(t.Text).Append(" ")
                j += 1
            End While
            Return sb.ToString().Trim()
        End Function

        ' ---------------- expressions ----------------
        Private Function IsOperandStart(t As Tok) As Boolean
            Return t.Kind = "S"c OrElse t.Kind = "N"c OrElse t.Kind = "Q"c OrElse (t.Kind = "W"c AndAlso Not t.Is_("AND", "OR", "NOT", "SELECT", "WHERE", "ON", "THEN", "ELSE", "WHEN", "AS", "LIKE", "IN", "IS", "FROM", "BY", "SET", "VALUES", "RETURN", "CASE", "END", "BETWEEN")) OrElse t.Text = "("
        End Function

        Private Function OperandEnd(j As Integer, b As Integer) As Integer
            If j >= b Then Return j
            Dim t = Tk(j)
            If t.Text = "(" Then Return Match(j) + 1
            If t.Is_("CASE") Then Return MatchCase(j, 1) + 1
            If t.Kind = "S"c OrElse t.Kind = "N"c Then Return j + 1
            Dim e = j + 1
            While e + 1 < b AndAlso Tk(e).Text = "." : e += 2 : End While
            If e < b AndAlso Tk(e).Text = "(" Then e = Match(e) + 1
            Return e
        End Function

        Private Function OperandStart(j As Integer, a As Integer) As Integer
            ' j = index of the last token of the operand
            If j < a Then Return j + 1
            Dim t = Tk(j)
            Dim s = j
            If t.Text = ")" Then
                Dim d = 0
                For k = j To a Step -1
                    If Tk(k).Text = ")" Then d += 1
                    If Tk(k).Text = "(" Then d -= 1 : If d = 0 Then s = k : Exit For
                Next
                If s - 1 >= a AndAlso (Tk(s - 1).Kind = "W"c OrElse Tk(s - 1).Kind = "Q"c) AndAlso IsOperandStart(Tk(s - 1)) Then s -= 1 Else Return s
            ElseIf t.Is_("END") Then
                Return Math.Max(a, MatchCase(j, -1))
            ElseIf t.Kind = "O"c Then
                Return j + 1
            End If
            While s - 2 >= a AndAlso Tk(s - 1).Text = "." AndAlso (Tk(s - 2).Kind = "W"c OrElse Tk(s - 2).Kind = "Q"c) : s -= 2 : End While
            Return s
        End Function

        Private Function IsStringOperand(s As Integer, e As Integer) As Boolean
            If e - s = 1 AndAlso Tk(s).Kind = "S"c Then Return True
            Dim f = Tk(s)
            If f.Kind = "W"c AndAlso StringFunctions.Any(Function(w) f.Is_(w)) Then Return True
            If f.Is_("CAST", "CONVERT") Then Return Tk.Skip(s).Take(e - s).Any(Function(x) x.Is_("VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT", "NTEXT"))
            If f.Is_("ISNULL", "IFNULL", "COALESCE") AndAlso e - 2 > s AndAlso Tk(e - 2).Kind = "S"c Then Return True
            Return False
        End Function

        ''' <summary>Expression text for tokens [a, b): functions, types and + concatenation rewritten.</summary>
        Private Function Emit(a As Integer, b As Integer) As String
            ' string + chains at this level
            Dim chains As New Dictionary(Of Integer, Tuple(Of Integer, List(Of Tuple(Of Integer, Integer))))()
            Dim j = a
            While j < b
                If Tk(j).Text = "(" AndAlso Tk(j).Kind = "O"c Then j = Match(j) + 1 : Continue While
                If Tk(j).Is_("CASE") Then j = MatchCase(j, 1) + 1 : Continue While
                If Tk(j).Text = "+" AndAlso j > a AndAlso j + 1 < b AndAlso IsOperandStart(Tk(j + 1)) Then
                    Dim s = OperandStart(j - 1, a)
                    If s < j Then
                        Dim ops As New List(Of Tuple(Of Integer, Integer)) From {Tuple.Create(s, j)}
                        Dim k = j
                        While k < b AndAlso Tk(k).Text = "+" AndAlso k + 1 < b AndAlso IsOperandStart(Tk(k + 1))
                            Dim e = OperandEnd(k + 1, b)
                            ops.Add(Tuple.Create(k + 1, e))
                            k = e
                        End While
                        If ops.Any(Function(o) IsStringOperand(o.Item1, o.Item2)) Then
                            chains(s) = Tuple.Create(k, ops)
                        End If
                        j = k : Continue While
                    End If
                End If
                j += 1
            End While
            Dim sb As New StringBuilder()
            Dim i = a
            While i < b
                If chains.ContainsKey(i) Then
                    Dim c = chains(i)
                    sb.Append("CONCAT(").Append(String.Join(", ", c.Item2.Select(Function(o) Emit(o.Item1, o.Item2)))).Append(") ")
                    i = c.Item1 : Continue While
                End If
                Dim t = Tk(i)
                If t.Text = "(" AndAlso t.Kind = "O"c Then
                    Dim e = Match(i)
                    If i + 1 < e AndAlso Tk(i + 1).Is_("SELECT") Then
                        sb.Append("(").Append(EmitSelect(i + 1, e)).Append(") ")
                    Else
                        sb.Append("(").Append(Emit(i + 1, e)).Append(") ")
                    End If
                    i = e + 1 : Continue While
                End If
                If t.Kind = "W"c AndAlso i + 1 < b AndAlso Tk(i + 1).Text = "(" Then
                    Dim e = Match(i + 1)
                    Dim f = EmitFunction(t.Text.ToUpperInvariant(), i + 2, e)
                    If f IsNot Nothing Then sb.Append(f).Append(" ") : i = e + 1 : Continue While
                End If
                Dim nx = If(i + 1 < b, Tk(i + 1).Text, "")
                If (nx = "," OrElse nx = ")") AndAlso sb.Length > 0 AndAlso sb(sb.Length - 1) = " "c AndAlso t.Text = "," Then sb.Length -= 1
                sb.Append(t.Text).Append(If(t.Text = "." OrElse nx = "." OrElse nx = "," OrElse (nx = "(" AndAlso t.Kind = "W"c), "", " "))
                i += 1
            End While
            Return sb.ToString().TrimEnd()
        End Function

        ''' <summary>A date argument; a bare number n is the T-SQL day number (0 = 1900-01-01).</summary>
        Private Function DateArg(r As Tuple(Of Integer, Integer)) As String
            If r.Item2 - r.Item1 = 1 AndAlso Tk(r.Item1).Kind = "N"c Then Return "DATE_ADD(CAST('1900-01-01' AS DATETIME), INTERVAL " & Tk(r.Item1).Text & " DAY)"
            Dim d = Emit(r.Item1, r.Item2)
            If Tk(r.Item1).Is_("DATEDIFF") AndAlso Match(r.Item1 + 1) = r.Item2 - 1 Then Return "DATE_ADD(CAST('1900-01-01' AS DATETIME), INTERVAL (" & d & ") DAY)"
            If Tk(r.Item1).Kind = "S"c OrElse (r.Item2 - r.Item1 = 1 AndAlso Tk(r.Item1).Text.StartsWith("@")) Then d = "CAST(" & d & " AS DATETIME)"
            Return d
        End Function

        Private Function Args(a As Integer, b As Integer) As List(Of String)
            Return SplitCommas(a, b).Select(Function(r) Emit(r.Item1, r.Item2)).ToList()
        End Function

        ''' <summary>FORMAT(date, 'yyyyMMdd'): a .NET date pattern in a literal -> DATE_FORMAT; other formats stay.</summary>
        Private Function EmitFormat(a As Integer, b As Integer) As String
            Dim p = SplitCommas(a, b)
            If p.Count <> 2 OrElse p(1).Item2 - p(1).Item1 <> 1 OrElse Tk(p(1).Item1).Kind <> "S"c Then Return Nothing
            Dim pattern = Tk(p(1).Item1).Text.Trim("'"c)
            If Not System.Text.RegularExpressions.Regex.IsMatch(pattern, "^(yyyy|yy|MM|dd|HH|mm|ss|[-/ :.])+$") Then Return Nothing
            For Each m In {"yyyy:%Y", "yy:%y", "MM:%m", "dd:%d", "HH:%H", "mm:%i", "ss:%s"}
                pattern = pattern.Replace(m.Split(":"c)(0), m.Split(":"c)(1))
            Next
            Return "DATE_FORMAT(" & Emit(p(0).Item1, p(0).Item2) & ", '" & pattern & "')"
        End Function

        Private Shared Function Unit(part As String) As String
            Select Case part.ToLowerInvariant().Trim("'"c, "`"c)
                Case "year", "yy", "yyyy" : Return "YEAR"
                Case "quarter", "qq", "q" : Return "QUARTER"
                Case "month", "mm", "m" : Return "MONTH"
                Case "dayofyear", "dy", "y" : Return "DAYOFYEAR"
                Case "day", "dd", "d" : Return "DAY"
                Case "week", "wk", "ww", "iso_week", "isowk", "isoww" : Return "WEEK"
                Case "weekday", "dw" : Return "WEEKDAY"
                Case "hour", "hh" : Return "HOUR"
                Case "minute", "mi", "n" : Return "MINUTE"
                Case "second", "ss", "s" : Return "SECOND"
                Case "millisecond", "ms" : Return "MILLISECOND"
                Case Else : Return part.ToUpperInvariant()
            End Select
        End Function

        Private Shared Function DateStyle(style As String) As String
            Select Case style.Trim()
                Case "1" : Return "%m/%d/%y"
                Case "101" : Return "%m/%d/%Y"
                Case "2" : Return "%y.%m.%d"
                Case "102" : Return "%Y.%m.%d"
                Case "3" : Return "%d/%m/%y"
                Case "103" : Return "%d/%m/%Y"
                Case "4" : Return "%d.%m.%y"
                Case "104" : Return "%d.%m.%Y"
                Case "5" : Return "%d-%m-%y"
                Case "105" : Return "%d-%m-%Y"
                Case "106" : Return "%d %b %Y"
                Case "107" : Return "%b %d, %Y"
                Case "8", "108" : Return "%H:%i:%s"
                Case "10" : Return "%m-%d-%y"
                Case "110" : Return "%m-%d-%Y"
                Case "11" : Return "%y/%m/%d"
                Case "111" : Return "%Y/%m/%d"
                Case "12" : Return "%y%m%d"
                Case "112" : Return "%Y%m%d"
                Case "114" : Return "%H:%i:%s:%f"
                Case "20", "120" : Return "%Y-%m-%d %H:%i:%s"
                Case "21", "121" : Return "%Y-%m-%d %H:%i:%s.%f"
                Case "23" : Return "%Y-%m-%d"
                Case "126", "127" : Return "%Y-%m-%dT%H:%i:%s"
                Case Else : Return Nothing
            End Select
        End Function

        ''' <summary>MariaDB CAST target for a T-SQL type ("BIT" is handled by the caller).</summary>
        Private Function CastType(a As Integer, b As Integer) As String
            Dim name = Tk(a).Text.Trim("`"c).ToUpperInvariant()
            Dim arg = If(a + 1 < b AndAlso Tk(a + 1).Text = "(", Txt(a + 2, Match(a + 1)).Replace(" ", ""), "")
            Select Case name
                Case "VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT", "NTEXT", "SYSNAME"
                    Return If(arg = "" OrElse arg.Equals("max", StringComparison.OrdinalIgnoreCase), "CHAR", "CHAR(" & arg & ")")
                Case "INT", "INTEGER", "SMALLINT", "TINYINT", "BIGINT" : Return "SIGNED"
                Case "DECIMAL", "NUMERIC" : Return "DECIMAL(" & If(arg = "", "18,0", arg) & ")"
                Case "MONEY" : Return "DECIMAL(19,4)"
                Case "SMALLMONEY" : Return "DECIMAL(10,4)"
                Case "FLOAT", "REAL", "DOUBLE" : Return "DOUBLE"
                Case "DATETIME", "SMALLDATETIME", "DATETIMEOFFSET" : Return "DATETIME"
                Case "DATETIME2" : Return "DATETIME(" & If(arg = "", "6", Math.Min(6, CInt(arg)).ToString()) & ")"
                Case "DATE" : Return "DATE"
                Case "TIME" : Return "TIME"
                Case "UNIQUEIDENTIFIER" : Return "CHAR(36)"
                Case "VARBINARY", "BINARY", "IMAGE" : Return "BINARY"
                Case Else : Return Txt(a, b)
            End Select
        End Function

        Private Function EmitFunction(name As String, a As Integer, b As Integer) As String
            Select Case name
                Case "ISNULL" : Return "IFNULL(" & Emit(a, b) & ")"
                Case "LEN" : Return "CHAR_LENGTH(" & Emit(a, b) & ")"
                Case "GETDATE", "SYSDATETIME", "CURRENT_TIMESTAMP" : Return "NOW()"
                Case "GETUTCDATE", "SYSUTCDATETIME" : Return "UTC_TIMESTAMP()"
                Case "SCOPE_IDENTITY", "IDENT_CURRENT" : Return "LAST_INSERT_ID()"
                Case "NEWID" : Return "UUID()"
                Case "CHARINDEX" : Return "LOCATE(" & Emit(a, b) & ")"
                Case "DATALENGTH" : Return "LENGTH(" & Emit(a, b) & ")"
                Case "REPLICATE" : Return "REPEAT(" & Emit(a, b) & ")"
                Case "IIF" : Return "IF(" & Emit(a, b) & ")"
                Case "DB_NAME" : Return "DATABASE()"
                Case "FORMAT" : Return EmitFormat(a, b)
                Case "SUSER_SNAME", "USER_NAME", "SUSER_NAME" : Return "CURRENT_USER()"
                Case "CAST"
                    Dim asAt = FindWord(a, b, "AS")
                    If asAt < 0 Then Return Nothing
                    Dim x = Emit(a, asAt)
                    If Tk(asAt + 1).Is_("BIT") Then Return "tsql_bit(" & x & ")"
                    Return "CAST(" & x & " AS " & CastType(asAt + 1, b) & ")"
                Case "CONVERT"
                    Dim parts = SplitCommas(a, b)
                    If parts.Count < 2 Then Return Nothing
                    Dim ty = parts(0), x = Emit(parts(1).Item1, parts(1).Item2)
                    Dim tyName = Tk(ty.Item1).Text.Trim("`"c).ToUpperInvariant()
                    If tyName = "BIT" Then Return "tsql_bit(" & x & ")"
                    Dim target = CastType(ty.Item1, ty.Item2)
                    Dim fmt = If(parts.Count > 2, DateStyle(Txt(parts(2).Item1, parts(2).Item2)), Nothing)
                    If fmt IsNot Nothing Then
                        If target.StartsWith("CHAR") Then
                            Dim f = "DATE_FORMAT(" & x & ", '" & fmt & "')"
                            Return If(target = "CHAR", f, "LEFT(" & f & ", " & target.Substring(5).TrimEnd(")"c) & ")")
                        End If
                        If target.StartsWith("DATE") Then Return "IFNULL(STR_TO_DATE(" & x & ", '" & fmt & "'), CAST(" & x & " AS " & target & "))"
                    End If
                    Return "CAST(" & x & " AS " & target & ")"
                Case "DATEPART", "DATENAME"
                    Dim p = SplitCommas(a, b)
                    If p.Count <> 2 Then Return Nothing
                    Dim u = Unit(Txt(p(0).Item1, p(0).Item2)), x = Emit(p(1).Item1, p(1).Item2)
                    If name = "DATENAME" AndAlso u = "MONTH" Then Return "MONTHNAME(" & x & ")"
                    If name = "DATENAME" AndAlso u = "WEEKDAY" Then Return "DAYNAME(" & x & ")"
                    Dim v As String
                    Select Case u
                        Case "WEEKDAY" : v = "DAYOFWEEK(" & x & ")"
                        Case "MILLISECOND" : v = "FLOOR(MICROSECOND(" & x & ") / 1000)"
                        Case Else : v = u & "(" & x & ")"
                    End Select
                    Return If(name = "DATENAME", "CAST(" & v & " AS CHAR)", v)
                Case "DATEADD"
                    Dim p = SplitCommas(a, b)
                    If p.Count <> 3 Then Return Nothing
                    Dim u = Unit(Txt(p(0).Item1, p(0).Item2)), n = Emit(p(1).Item1, p(1).Item2), d = DateArg(p(2))
                    If u = "MILLISECOND" Then u = "MICROSECOND" : n = "(" & n & ") * 1000"
                    If u = "DAYOFYEAR" OrElse u = "WEEKDAY" Then u = "DAY"
                    Return "DATE_ADD(" & d & ", INTERVAL (" & n & ") " & u & ")"
                Case "DATEDIFF"
                    Dim p = SplitCommas(a, b)
                    If p.Count <> 3 Then Return Nothing
                    Dim u = Unit(Txt(p(0).Item1, p(0).Item2)), x = DateArg(p(1)), y = DateArg(p(2))
                    Select Case u
                        Case "DAY", "DAYOFYEAR", "WEEKDAY" : Return "DATEDIFF(" & y & ", " & x & ")"
                        Case "MONTH" : Return "((YEAR(" & y & ") - YEAR(" & x & ")) * 12 + MONTH(" & y & ") - MONTH(" & x & "))"
                        Case "YEAR" : Return "(YEAR(" & y & ") - YEAR(" & x & "))"
                        Case "MILLISECOND" : Return "FLOOR(TIMESTAMPDIFF(MICROSECOND, " & x & ", " & y & ") / 1000)"
                        Case Else : Return "TIMESTAMPDIFF(" & u & ", " & x & ", " & y & ")"
                    End Select
            End Select
            Return Nothing
        End Function
    End Class

    ''' <summary>Helper routines the rewrites rely on, installed in the database at start.</summary>
    Public Module Helpers
        Public Sub Install(mariaDb As String)
            For attempt = 1 To 30
                Try
                    Using c As New MySqlConnection(mariaDb)
                        c.Open()
                        Using cmd As New MySqlCommand("CREATE FUNCTION IF NOT EXISTS tsql_bit(v DOUBLE) RETURNS TINYINT(1) DETERMINISTIC RETURN IF(v IS NULL, NULL, v <> 0)", c)
                            cmd.ExecuteNonQuery()
                        End Using
                    End Using
                    Return
                Catch ex As Exception
                    Console.Error.WriteLine("MariaDB not ready: " & ex.Message)
                    Thread.Sleep(1000)
                End Try
            Next
        End Sub
    End Module
