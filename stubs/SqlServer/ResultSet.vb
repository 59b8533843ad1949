' Stand-in for Microsoft SQL Server: sends one MariaDB result set as COLMETADATA, ROW and DONE tokens,
' choosing for each column the SQL Server type that SqlClient maps to the matching .NET type.


    Public Module ResultSet

        Public Sub Send(rd As MySqlDataReader, target As TdsWriter, doneToken As Integer)
            Dim w As New TdsWriter()   ' the whole set is built first, so that a failure leaves no half token
            Dim n = rd.FieldCount
            Dim schema = rd.GetSchemaTable()
            Dim rows As New List(Of Object())()
            While rd.Read()
                Dim vals(n - 1) As Object
                For i = 0 To n - 1
                    If rd.IsDBNull(i) Then
                        vals(i) = DBNull.Value
                    Else
                        Try
                            vals(i) = rd.GetValue(i)
                        Catch ex As Exception When Not TypeOf ex Is MySqlException
                            vals(i) = rd.GetString(i)
                        End Try
                    End If
                Next
                rows.Add(vals)
            End While
            Dim types(n - 1) As TdsType
            w.Byte1(&H81) : w.UInt16(n)
            For i = 0 To n - 1
                Dim s = schema.Rows(i)
                Dim flags = &H9
                If Not IsDBNull(s("IsAutoIncrement")) AndAlso CBool(s("IsAutoIncrement")) Then flags = flags Or &H10
                types(i) = Choose(rd, i, s, rows)
                w.Int32(0) : w.UInt16(flags) : w.TypeInfo(types(i)) : w.BVarChar(rd.GetName(i))
            Next
            For Each r In rows
                w.Byte1(&HD1)
                For i = 0 To n - 1
                    w.Value(types(i), r(i))
                Next
            Next
            w.Done(doneToken, &H11, &HC1, rows.Count)
            target.Bytes(w.Buf.ToArray())
        End Sub

        Private Function Int(s As DataRow, name As String) As Integer
            If s.Table.Columns.Contains(name) AndAlso Not IsDBNull(s(name)) Then Return CInt(Math.Min(CLng(s(name)), Integer.MaxValue))
            Return 0
        End Function

        Private Function Choose(rd As MySqlDataReader, i As Integer, s As DataRow, rows As List(Of Object())) As TdsType
            Dim ft = rd.GetFieldType(i)
            Dim typeName = rd.GetDataTypeName(i).ToUpperInvariant()
            Dim size = Int(s, "ColumnSize")
            Dim computed = IsDBNull(s("BaseColumnName")) OrElse CStr(s("BaseColumnName")) = ""
            Dim values = rows.Select(Function(r) r(i)).Where(Function(v) Not TypeOf v Is DBNull)
            If ft Is GetType(Boolean) OrElse (typeName = "BIT" AndAlso size = 1) Then Return New TdsType(&H68, 1)
            If ft Is GetType(Byte) Then Return New TdsType(&H26, 1)
            If ft Is GetType(SByte) OrElse ft Is GetType(Int16) Then Return New TdsType(&H26, 2)
            If ft Is GetType(UInt16) OrElse ft Is GetType(Int32) Then Return New TdsType(&H26, 4)
            If ft Is GetType(UInt32) OrElse ft Is GetType(Int64) OrElse ft Is GetType(UInt64) Then
                ' computed integers (COUNT, LAST_INSERT_ID, arithmetic) are int in SQL Server when they fit
                If computed AndAlso values.All(Function(v) Convert.ToDecimal(v) >= Integer.MinValue AndAlso Convert.ToDecimal(v) <= Integer.MaxValue) Then Return New TdsType(&H26, 4)
                Return New TdsType(&H26, 8)
            End If
            If ft Is GetType(Decimal) Then
                Dim prec = Math.Min(38, Int(s, "NumericPrecision")), scale = Math.Min(Int(s, "NumericScale"), 30)
                If prec <= 0 Then prec = 38
                If prec <= scale Then prec = Math.Min(38, scale + 1)
                Return New TdsType(&H6A, 17, CByte(prec), CByte(scale))
            End If
            If ft Is GetType(Double) Then Return New TdsType(&H6D, 8)
            If ft Is GetType(Single) Then Return New TdsType(&H6D, 4)
            If ft Is GetType(DateTime) Then
                If typeName = "DATE" Then Return New TdsType(&H28)
                If values.All(Function(v) TypeOf v Is DateTime AndAlso CDate(v).Year >= 1753) Then Return New TdsType(&H6F, 8)
                Return New TdsType(&H2A, 0, 0, 7)
            End If
            If ft Is GetType(TimeSpan) Then Return New TdsType(&H29, 0, 0, 7)
            If ft Is GetType(Guid) Then Return New TdsType(&H24, 16)
            If ft Is GetType(Byte()) Then
                Dim longest = If(values.Any(), values.Max(Function(v) If(TypeOf v Is Byte(), DirectCast(v, Byte()).Length, 0)), 0)
                If size > 0 AndAlso size <= 8000 AndAlso longest <= size Then Return New TdsType(&HA5, size)
                Return New TdsType(&HA5, &HFFFF)
            End If
            Dim longestText = If(values.Any(), values.Max(Function(v) Tds.AsString(v).Length), 0)
            If size > 0 AndAlso size <= 4000 AndAlso longestText <= size Then Return New TdsType(&HE7, size * 2)
            Return New TdsType(&HE7, &HFFFF)
        End Function
    End Module
