' Stand-in for Microsoft SQL Server: one client connection. Answers pre-login, login, SQL batches,
' RPC calls (sp_executesql and procedures by name), transaction requests and attention, and runs
' every statement on its own MariaDB connection after Rewriter has turned the T-SQL into MariaDB's.


    Public Class RpcParam
        Public Name As String
        Public IsOutput As Boolean
        Public Type As TdsType
        Public Value As Object
    End Class

    Public Class Session
        Private ReadOnly _client As TcpClient
        Private ReadOnly _stream As NetworkStream
        Private ReadOnly _mariaDb As String
        Private _packetSize As Integer = 4096
        Private _db As MySqlConnection
        Private _database As String = "TELDARA"
        Private _tran As Long
        Private Shared _tranCounter As Long

        Public Sub New(client As TcpClient, mariaDb As String)
            _client = client : _stream = client.GetStream() : _mariaDb = mariaDb
        End Sub

        Public Sub Run()
            Try
                Do
                    Dim type As Integer, status As Integer
                    Dim msg = ReadMessage(type, status)
                    If msg Is Nothing Then Exit Do
                    Dim w As New TdsWriter()
                    Try
                        If (status And &H18) <> 0 AndAlso _db IsNot Nothing Then ResetConnection((status And &H10) <> 0, w)
                        Select Case type
                            Case &H12 : PreLogin(w)
                            Case &H10 : Login(New TdsReader(msg), w)
                            Case &H1 : Batch(New TdsReader(msg), w)
                            Case &H3 : Rpc(New TdsReader(msg), w)
                            Case &HE : Transaction(New TdsReader(msg), w)
                            Case &H6 : w.Done(&HFD, &H20, 0, 0)
                            Case Else : w.Error(40000, 1, 20, "Unsupported TDS message type " & type, "") : w.Done(&HFD, 2, 0, 0)
                        End Select
                    Catch ex As Exception When Not TypeOf ex Is IOException AndAlso Not TypeOf ex Is SocketException
                        Console.Error.WriteLine(ex.ToString())
                        w = New TdsWriter()
                        w.Error(50000, 1, 16, ex.Message, "")
                        w.Done(&HFD, 2, 0, 0)
                    End Try
                    Send(w)
                Loop
            Catch ex As IOException
            Catch ex As SocketException
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString())
            Finally
                If _db IsNot Nothing Then _db.Dispose()
                _client.Close()
            End Try
        End Sub

        ' ---- packets ----
        Private Function ReadFully(n As Integer) As Byte()
            Dim b(n - 1) As Byte, got = 0
            While got < n
                Dim r = _stream.Read(b, got, n - got)
                If r <= 0 Then Return Nothing
                got += r
            End While
            Return b
        End Function

        Private Function ReadMessage(ByRef type As Integer, ByRef status As Integer) As Byte()
            Dim ms As New MemoryStream()
            Dim first = True
            Do
                Dim h = ReadFully(8)
                If h Is Nothing Then Return Nothing
                If first Then type = h(0) : status = h(1) : first = False
                Dim len = (CInt(h(2)) << 8) Or h(3)
                If len > 8 Then
                    Dim body = ReadFully(len - 8)
                    If body Is Nothing Then Return Nothing
                    ms.Write(body, 0, body.Length)
                End If
                If (h(1) And 1) <> 0 Then Exit Do
            Loop
            Return ms.ToArray()
        End Function

        Private Sub Send(w As TdsWriter)
            Dim data = w.Buf.ToArray()
            Dim chunk = _packetSize - 8, pos = 0, id = 1
            Do
                Dim n = Math.Min(chunk, data.Length - pos)
                Dim last = pos + n >= data.Length
                Dim p(n + 7) As Byte
                p(0) = 4 : p(1) = If(last, CByte(1), CByte(0))
                p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And &HFF)
                p(6) = CByte(id And &HFF)
                Buffer.BlockCopy(data, pos, p, 8, n)
                _stream.Write(p, 0, p.Length)
                pos += n : id += 1
                If last Then Exit Do
            Loop
        End Sub

        ' ---- pre-login and login ----
        Private Sub PreLogin(w As TdsWriter)
            ' VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS
            Dim opts = {New Byte() {0, 11, 0, &HB, &HB8, 0, 0}, New Byte() {1, 2}, New Byte() {2, 0}, New Byte() {3}, New Byte() {4, 0}}
            Dim offset = opts.Length * 5 + 1
            For Each o In opts
                w.Byte1(o(0)) : w.Byte1(offset >> 8) : w.Byte1(offset And &HFF)
                w.Byte1((o.Length - 1) >> 8) : w.Byte1((o.Length - 1) And &HFF)
                offset += o.Length - 1
            Next
            w.Byte1(&HFF)
            For Each o In opts
                w.Buf.Write(o, 1, o.Length - 1)
            Next
        End Sub

        Private Function LoginString(r As TdsReader, at As Integer) As String
            Dim off = BitConverter.ToUInt16(r.Data, at), len = BitConverter.ToUInt16(r.Data, at + 2)
            Return Encoding.Unicode.GetString(r.Data, off, len * 2)
        End Function

        Private Sub Login(r As TdsReader, w As TdsWriter)
            Dim requested = BitConverter.ToInt32(r.Data, 8)
            If requested >= 512 AndAlso requested <= 32767 Then _packetSize = requested
            Dim dbName = LoginString(r, 68)
            If dbName <> "" Then _database = dbName
            Try
                OpenDb()
            Catch ex As Exception
                w.Error(4060, 1, 11, "Cannot open database """ & _database & """ requested by the login. " & ex.Message, "")
                w.Done(&HFD, 2, 0, 0)
                Return
            End Try
            w.EnvChange(1, _database, "master")
            w.EnvChangeBytes(7, DefaultCollation, New Byte() {})
            w.EnvChange(2, "us_english", "")
            Dim ack As New TdsWriter()
            ack.Byte1(1) : ack.Bytes(New Byte() {&H74, 0, 0, 4}) : ack.BVarChar("Microsoft SQL Server") : ack.Bytes(New Byte() {11, 0, &HB, &HB8})
            w.Byte1(&HAD) : w.UInt16(CInt(ack.Buf.Length)) : w.Bytes(ack.Buf.ToArray())
            w.EnvChange(4, _packetSize.ToString(), "4096")
            w.Done(&HFD, 0, 0, 0)
        End Sub

        Private Sub OpenDb()
            Dim b As New MySqlConnectionStringBuilder(_mariaDb) With {.Database = _database}
            _db = New MySqlConnection(b.ConnectionString)
            _db.Open()
        End Sub

        Private Sub ResetConnection(keepTran As Boolean, w As TdsWriter)
            If _tran <> 0 AndAlso keepTran Then Return
            _tran = 0
            _db.Dispose()
            OpenDb()
            w.EnvChange(18, "", "")
        End Sub

        ' ---- requests ----
        Private Sub Batch(r As TdsReader, w As TdsWriter)
            r.SkipAllHeaders()
            Dim sql = r.ReadUnicode((r.Data.Length - r.Pos) \ 2)
            Execute(sql, New List(Of RpcParam)(), False, w)
        End Sub

        Private Sub Rpc(r As TdsReader, w As TdsWriter)
            r.SkipAllHeaders()
            Do
                Dim nameLen = r.ReadUInt16()
                Dim name As String
                If nameLen = &HFFFF Then
                    Dim id = r.ReadUInt16()
                    name = If(id = 10, "sp_executesql", "#" & id)
                Else
                    name = r.ReadUnicode(nameLen)
                End If
                r.ReadUInt16() ' option flags
                Dim ps As New List(Of RpcParam)()
                While Not r.AtEnd AndAlso r.Data(r.Pos) <> &H80 AndAlso r.Data(r.Pos) <> &HFF
                    Dim p As New RpcParam()
                    p.Name = r.ReadBVarChar()
                    p.IsOutput = (r.ReadByte() And 1) <> 0
                    p.Type = r.ReadTypeInfo()
                    p.Value = r.ReadValue(p.Type)
                    ps.Add(p)
                End While
                Dim more = Not r.AtEnd
                If more Then r.Pos += 1
                CallRpc(name, ps, w, more)
                If Not more OrElse r.AtEnd Then Exit Do
            Loop
        End Sub

        Private Sub CallRpc(name As String, ps As List(Of RpcParam), w As TdsWriter, more As Boolean)
            Dim moreFlag = If(more, 1, 0)
            If name.StartsWith("#") Then
                w.Error(2812, 62, 16, "Could not find stored procedure '" & name & "'.", "")
                w.Done(&HFE, 2 Or moreFlag, 0, 0)
                Return
            End If
            Dim ok As Boolean
            Dim outValues As New List(Of Object)()
            If name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse name.EndsWith(".sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                Dim stmt = If(ps.Count > 0, Convert.ToString(ps(0).Value), "")
                Dim args = ps.Skip(2).ToList()
                ok = Execute(stmt, args, True, w)
                For Each p In args
                    outValues.Add(p.Value)
                Next
                FinishRpc(w, args, outValues, ok, moreFlag)
            Else
                ok = ExecuteProc(Rewriter.ProcName(name), ps, w, outValues)
                FinishRpc(w, ps, outValues, ok, moreFlag)
            End If
        End Sub

        Private Sub FinishRpc(w As TdsWriter, ps As List(Of RpcParam), outValues As List(Of Object), ok As Boolean, moreFlag As Integer)
            w.Byte1(&H79) : w.Int32(If(ok, 0, -6))
            For i = 0 To ps.Count - 1
                Dim p = ps(i)
                If Not p.IsOutput Then Continue For
                Dim t = p.Type.Nullable()
                w.Byte1(&HAC) : w.UInt16(i) : w.BVarChar(p.Name) : w.Byte1(1) : w.Int32(0) : w.UInt16(1)
                w.TypeInfo(t)
                w.Value(t, If(i < outValues.Count, outValues(i), DBNull.Value))
            Next
            w.Done(&HFE, If(ok, 0, 2) Or moreFlag, 0, 0)
        End Sub

        Private Function ExecuteProc(proc As String, ps As List(Of RpcParam), w As TdsWriter, outValues As List(Of Object)) As Boolean
            Dim declared = ProcParams(proc)
            Dim args As New List(Of KeyValuePair(Of String, String))()
            Dim pre As New StringBuilder()
            Dim outVars As New Dictionary(Of Integer, String)()
            Dim named As New List(Of RpcParam)()
            For i = 0 To ps.Count - 1
                Dim p = ps(i)
                If p.Name = "" Then p.Name = "@__p" & i
                Dim expr = p.Name
                If p.IsOutput Then
                    Dim v = "@__out" & i
                    outVars(i) = v
                    pre.Append("SET ").Append(v).Append(" = ").Append(p.Name).Append("; ")
                    expr = v
                End If
                args.Add(New KeyValuePair(Of String, String)(If(ps(i).Name.StartsWith("@__p"), "", p.Name), expr))
                named.Add(p)
            Next
            Dim sql = pre.ToString() & Rewriter.BuildCall(proc, args, declared)
            Dim ok = RunMaria(sql, named, True, w, True)
            For i = 0 To ps.Count - 1
                outValues.Add(ps(i).Value)
            Next
            If ok AndAlso outVars.Count > 0 Then
                Try
                    Using cmd As New MySqlCommand("SELECT " & String.Join(", ", outVars.Values), _db)
                        Using rd = cmd.ExecuteReader()
                            If rd.Read() Then
                                Dim k = 0
                                For Each i In outVars.Keys
                                    outValues(i) = rd.GetValue(k) : k += 1
                                Next
                            End If
                        End Using
                    End Using
                Catch ex As MySqlException
                    w.Error(ex.Number, 1, 16, ex.Message, proc) : ok = False
                End Try
            End If
            Return ok
        End Function

        Private Function ProcParams(name As String) As List(Of String())
            Using cmd As New MySqlCommand("SELECT p.PARAMETER_NAME, p.PARAMETER_MODE FROM information_schema.ROUTINES r LEFT JOIN information_schema.PARAMETERS p " &
                                          "ON p.SPECIFIC_SCHEMA = r.ROUTINE_SCHEMA AND p.SPECIFIC_NAME = r.ROUTINE_NAME AND p.ROUTINE_TYPE = 'PROCEDURE' " &
                                          "WHERE r.ROUTINE_SCHEMA = DATABASE() AND r.ROUTINE_NAME = @n AND r.ROUTINE_TYPE = 'PROCEDURE' ORDER BY p.ORDINAL_POSITION", _db)
                cmd.Parameters.AddWithValue("@n", name)
                Using rd = cmd.ExecuteReader()
                    Dim found = False
                    Dim l As New List(Of String())()
                    While rd.Read()
                        found = True
                        If Not rd.IsDBNull(0) Then l.Add({rd.GetString(0), rd.GetString(1)})
                    End While
                    Return If(found, l, Nothing)
                End Using
            End Using
        End Function

        ''' <summary>Runs T-SQL text (a batch or sp_executesql's statement); False when it failed.</summary>
        Private Function Execute(sql As String, ps As List(Of RpcParam), inRpc As Boolean, w As TdsWriter) As Boolean
            Dim text As String
            Dim calls As New List(Of String())()
            Try
                text = Rewriter.Rewrite(sql, AddressOf ProcParams, calls)
            Catch ex As Exception
                w.Error(102, 1, 15, "Incorrect syntax: " & ex.Message, "")
                w.Done(If(inRpc, &HFF, &HFD), 2, 0, 0)
                Return False
            End Try
            Try
                For Each c In calls
                    TableFunction(c(0), c(1), ps)
                Next
            Catch ex As MySqlException
                w.Error(ErrorNumber(ex.Number), 1, 16, ex.Message, "")
                w.Done(If(inRpc, &HFF, &HFD), 2, 0, 0)
                Return False
            End Try
            Return RunMaria(text, ps, inRpc, w, False)
        End Function

        ''' <summary>Runs the procedure that stands for table function fn and keeps its rows in temporary table fn.</summary>
        Private Sub TableFunction(fn As String, callSql As String, ps As List(Of RpcParam))
            Dim cols As New List(Of String)()
            Dim rows As New List(Of Object())()
            Using cmd As New MySqlCommand(callSql, _db)
                For Each p In ps
                    If p.Name <> "" AndAlso Not cmd.Parameters.Contains(p.Name) Then cmd.Parameters.AddWithValue(p.Name, p.Value)
                Next
                Using rd = cmd.ExecuteReader()
                    Dim schema = rd.GetSchemaTable()
                    For i = 0 To rd.FieldCount - 1
                        Dim name = rd.GetName(i), k = 1
                        While cols.Any(Function(c) c.StartsWith("`" & name & "` ", StringComparison.OrdinalIgnoreCase))
                            k += 1 : name = rd.GetName(i) & k
                        End While
                        cols.Add("`" & name & "` " & MariaType(rd.GetFieldType(i), rd.GetDataTypeName(i), schema.Rows(i)))
                    Next
                    While rd.Read()
                        Dim v(rd.FieldCount - 1) As Object
                        rd.GetValues(v)
                        rows.Add(v)
                    End While
                    While rd.NextResult() : End While
                End Using
            End Using
            Run("DROP TEMPORARY TABLE IF EXISTS `" & fn & "`")
            Run("CREATE TEMPORARY TABLE `" & fn & "` (" & String.Join(", ", cols) & ")")
            For start = 0 To rows.Count - 1 Step 200
                Using cmd As New MySqlCommand()
                    cmd.Connection = _db
                    Dim sb As New StringBuilder("INSERT INTO `" & fn & "` VALUES ")
                    For r = start To Math.Min(rows.Count, start + 200) - 1
                        If r > start Then sb.Append(", ")
                        sb.Append("(")
                        For c = 0 To cols.Count - 1
                            If c > 0 Then sb.Append(", ")
                            sb.Append("@v").Append(r).Append("_").Append(c)
                            cmd.Parameters.AddWithValue("@v" & r & "_" & c, rows(r)(c))
                        Next
                        sb.Append(")")
                    Next
                    cmd.CommandText = sb.ToString()
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Sub

        Private Shared Function MariaType(ft As Type, typeName As String, s As DataRow) As String
            Dim size = If(IsDBNull(s("ColumnSize")), 0, CLng(s("ColumnSize")))
            If ft Is GetType(Boolean) Then Return "TINYINT(1)"
            If ft Is GetType(Byte) Then Return "TINYINT UNSIGNED"
            If ft Is GetType(SByte) Then Return "TINYINT"
            If ft Is GetType(Int16) Then Return "SMALLINT"
            If ft Is GetType(Int32) OrElse ft Is GetType(UInt16) Then Return "INT"
            If ft Is GetType(Int64) OrElse ft Is GetType(UInt32) Then Return "BIGINT"
            If ft Is GetType(UInt64) Then Return "BIGINT UNSIGNED"
            If ft Is GetType(Decimal) Then
                Dim p = If(IsDBNull(s("NumericPrecision")), 38, CInt(s("NumericPrecision"))), sc = If(IsDBNull(s("NumericScale")), 0, CInt(s("NumericScale")))
                Return "DECIMAL(" & Math.Min(65, Math.Max(p, sc + 1)) & "," & Math.Min(30, sc) & ")"
            End If
            If ft Is GetType(Double) Then Return "DOUBLE"
            If ft Is GetType(Single) Then Return "FLOAT"
            If ft Is GetType(DateTime) Then Return If(typeName.ToUpperInvariant() = "DATE", "DATE", "DATETIME(6)")
            If ft Is GetType(TimeSpan) Then Return "TIME(6)"
            If ft Is GetType(Guid) Then Return "CHAR(36)"
            If ft Is GetType(Byte()) Then Return "LONGBLOB"
            Return If(size > 0 AndAlso size <= 4000, "VARCHAR(" & size & ")", "LONGTEXT")
        End Function

        Private Function RunMaria(text As String, ps As List(Of RpcParam), inRpc As Boolean, w As TdsWriter, isProc As Boolean) As Boolean
            Dim doneToken = If(inRpc, &HFF, &HFD)
            Dim affected = -1
            Dim ok = True
            If Environment.GetEnvironmentVariable("TDS_TRACE") = "1" Then Console.WriteLine("SQL: " & text)
            If text.Trim() <> "" Then
                Try
                    Using cmd As New MySqlCommand(text, _db)
                        cmd.CommandTimeout = 0
                        For Each p In ps
                            If p.Name <> "" AndAlso Not cmd.Parameters.Contains(p.Name) Then cmd.Parameters.AddWithValue(p.Name, p.Value)
                        Next
                        Using rd = cmd.ExecuteReader()
                            Do
                                If rd.FieldCount > 0 Then ResultSet.Send(rd, w, doneToken)
                            Loop While rd.NextResult()
                            affected = rd.RecordsAffected
                        End Using
                    End Using
                Catch ex As MySqlException
                    w.Error(ErrorNumber(ex.Number), 1, 16, ex.Message, "")
                    ok = False
                Catch ex As Exception
                    w.Error(50000, 1, 16, ex.Message, "")
                    ok = False
                End Try
            End If
            Dim status = If(ok, 0, 2)
            If inRpc Then
                If affected >= 0 Then w.Done(&HFF, &H11 Or status, &HC3, affected) Else If Not ok Then w.Done(&HFF, 1 Or status, 0, 0)
            Else
                w.Done(&HFD, If(affected >= 0, &H10, 0) Or status, If(affected >= 0, &HC3, 0), Math.Max(affected, 0))
            End If
            Return ok
        End Function

        ''' <summary>SQL Server's numbers for the errors that callers test for; others keep MariaDB's.</summary>
        Private Shared Function ErrorNumber(n As Integer) As Integer
            Select Case n
                Case 1062 : Return 2627          ' duplicate key
                Case 1451, 1452 : Return 547     ' foreign key
                Case 1048 : Return 515           ' NULL into NOT NULL
                Case 1146 : Return 208           ' invalid object name
                Case 1054 : Return 207           ' invalid column name
                Case 1205, 1213 : Return 1205    ' deadlock / lock wait
                Case Else : Return n
            End Select
        End Function

        ' ---- transactions ----
        Private Sub Transaction(r As TdsReader, w As TdsWriter)
            r.SkipAllHeaders()
            Dim kind = r.ReadUInt16()
            Try
                Select Case kind
                    Case 5 ' begin
                        Dim iso = r.ReadByte()
                        BeginTran(iso, w)
                    Case 7, 8 ' commit, rollback
                        Dim name = r.ReadBVarChar()
                        Dim flags = If(r.AtEnd, 0, r.ReadByte())
                        If kind = 8 AndAlso name <> "" Then
                            Run("ROLLBACK TO SAVEPOINT `" & name & "`")
                        Else
                            Run(If(kind = 7, "COMMIT", "ROLLBACK"))
                            Dim old = BitConverter.GetBytes(_tran)
                            _tran = 0
                            w.EnvChangeBytes(If(kind = 7, 9, 10), New Byte() {}, old)
                            If (flags And 1) <> 0 Then BeginTran(If(r.AtEnd, 0, r.ReadByte()), w)
                        End If
                    Case 9 ' save
                        Run("SAVEPOINT `" & r.ReadBVarChar() & "`")
                    Case Else
                        w.Error(8525, 1, 16, "Distributed transactions are not supported.", "")
                        w.Done(&HFD, 2, 0, 0) : Return
                End Select
                w.Done(&HFD, 0, 0, 0)
            Catch ex As MySqlException
                w.Error(ErrorNumber(ex.Number), 1, 16, ex.Message, "")
                w.Done(&HFD, 2, 0, 0)
            End Try
        End Sub

        Private Sub BeginTran(iso As Integer, w As TdsWriter)
            Dim level = {"", "READ UNCOMMITTED", "READ COMMITTED", "REPEATABLE READ", "SERIALIZABLE", "REPEATABLE READ"}
            If iso > 0 AndAlso iso < level.Length Then Run("SET TRANSACTION ISOLATION LEVEL " & level(iso))
            Run("START TRANSACTION")
            _tran = Interlocked.Increment(_tranCounter)
            w.EnvChangeBytes(8, BitConverter.GetBytes(_tran), New Byte() {})
        End Sub

        Private Sub Run(sql As String)
            Using cmd As New MySqlCommand(sql, _db)
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class
