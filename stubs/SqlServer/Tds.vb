' Stand-in for Microsoft SQL Server: the TDS 7.4 wire format (what System.Data.SqlClient speaks):
' reading request payloads, TYPE_INFO and parameter values, and writing tokens and typed values.
Imports System.Numerics


    ''' <summary>A TDS type as TYPE_INFO describes it.</summary>
    Public Class TdsType
        Public Code As Byte
        Public Length As Integer       ' max length (bytes); &HFFFF for PLP (max) types
        Public Precision As Byte
        Public Scale As Byte
        Public Collation As Byte()

        Public Sub New(code As Byte, Optional length As Integer = 0, Optional precision As Byte = 0, Optional scale As Byte = 0)
            Me.Code = code : Me.Length = length : Me.Precision = precision : Me.Scale = scale
        End Sub

        Public ReadOnly Property IsPlp As Boolean
            Get
                Return Length = &HFFFF AndAlso (Code = &HE7 OrElse Code = &HA5 OrElse Code = &HA7 OrElse Code = &HEF OrElse Code = &HAD OrElse Code = &HAF)
            End Get
        End Property

        ''' <summary>The nullable form of a fixed-length type (for RETURNVALUE).</summary>
        Public Function Nullable() As TdsType
            Select Case Code
                Case &H30 : Return New TdsType(&H26, 1)
                Case &H34 : Return New TdsType(&H26, 2)
                Case &H38 : Return New TdsType(&H26, 4)
                Case &H7F : Return New TdsType(&H26, 8)
                Case &H32 : Return New TdsType(&H68, 1)
                Case &H3B : Return New TdsType(&H6D, 4)
                Case &H3E : Return New TdsType(&H6D, 8)
                Case &H3C : Return New TdsType(&H6E, 8)
                Case &H7A : Return New TdsType(&H6E, 4)
                Case &H3D : Return New TdsType(&H6F, 8)
                Case &H3A : Return New TdsType(&H6F, 4)
                Case &H37 : Return New TdsType(&H6A, Length, Precision, Scale)
                Case &H3F : Return New TdsType(&H6C, Length, Precision, Scale)
                Case &H23 : Return New TdsType(&HA7, &HFFFF) With {.Collation = Collation}
                Case &H63 : Return New TdsType(&HE7, &HFFFF) With {.Collation = Collation}
                Case &H22 : Return New TdsType(&HA5, &HFFFF)
                Case &H27 : Return New TdsType(&HA7, Length) With {.Collation = If(Collation, Tds.DefaultCollation)}
                Case &H2F : Return New TdsType(&HAF, Length) With {.Collation = If(Collation, Tds.DefaultCollation)}
                Case &H25 : Return New TdsType(&HA5, Length)
                Case &H2D : Return New TdsType(&HAD, Length)
                Case Else : Return Me
            End Select
        End Function
    End Class

    ''' <summary>Reads a request payload (little-endian).</summary>
    Public Class TdsReader
        Public ReadOnly Data As Byte()
        Public Pos As Integer

        Public Sub New(data As Byte(), Optional pos As Integer = 0)
            Me.Data = data : Me.Pos = pos
        End Sub

        Public ReadOnly Property AtEnd As Boolean
            Get
                Return Pos >= Data.Length
            End Get
        End Property
        Public Function ReadByte() As Byte
            Pos += 1 : Return Data(Pos - 1)
        End Function
        Public Function ReadUInt16() As Integer
            Pos += 2 : Return BitConverter.ToUInt16(Data, Pos - 2)
        End Function
        Public Function ReadInt32() As Integer
            Pos += 4 : Return BitConverter.ToInt32(Data, Pos - 4)
        End Function
        Public Function ReadUInt32() As UInteger
            Pos += 4 : Return BitConverter.ToUInt32(Data, Pos - 4)
        End Function
        Public Function ReadInt64() As Long
            Pos += 8 : Return BitConverter.ToInt64(Data, Pos - 8)
        End Function
        Public Function ReadBytes(n As Integer) As Byte()
            Dim b(n - 1) As Byte
            Buffer.BlockCopy(Data, Pos, b, 0, n) : Pos += n : Return b
        End Function
        Public Function ReadUnicode(chars As Integer) As String
            Dim s = Encoding.Unicode.GetString(Data, Pos, chars * 2) : Pos += chars * 2 : Return s
        End Function
        Public Function ReadBVarChar() As String
            Return ReadUnicode(ReadByte())
        End Function
        Public Function ReadUsVarChar() As String
            Return ReadUnicode(ReadUInt16())
        End Function

        ''' <summary>Skips ALL_HEADERS at the start of a batch, RPC or transaction request.</summary>
        Public Sub SkipAllHeaders()
            Dim total = BitConverter.ToInt32(Data, Pos)
            If total >= 4 AndAlso Pos + total <= Data.Length Then Pos += total
        End Sub

        Public Function ReadTypeInfo() As TdsType
            Dim t As New TdsType(ReadByte())
            Select Case t.Code
                Case &H1F : t.Length = 0
                Case &H30, &H32 : t.Length = 1
                Case &H34 : t.Length = 2
                Case &H38, &H3A, &H3B, &H7A : t.Length = 4
                Case &H3C, &H3D, &H3E, &H7F : t.Length = 8
                Case &H24, &H26, &H68, &H6D, &H6E, &H6F : t.Length = ReadByte()
                Case &H6A, &H6C, &H37, &H3F
                    t.Length = ReadByte() : t.Precision = ReadByte() : t.Scale = ReadByte()
                Case &H28
                Case &H29, &H2A, &H2B : t.Scale = ReadByte()
                Case &H2F, &H27, &H2D, &H25 : t.Length = ReadByte()
                Case &HA5, &HAD : t.Length = ReadUInt16()
                Case &HA7, &HAF, &HE7, &HEF
                    t.Length = ReadUInt16() : t.Collation = ReadBytes(5)
                Case &H22 : t.Length = ReadInt32()
                Case &H23, &H63
                    t.Length = ReadInt32() : t.Collation = ReadBytes(5)
                Case &HF1
                    t.Length = &HFFFF
                    If ReadByte() <> 0 Then ReadBVarChar() : ReadBVarChar() : ReadUsVarChar()
                Case &H62 : t.Length = ReadInt32()
                Case Else : Throw New NotSupportedException("TDS type 0x" & t.Code.ToString("X2"))
            End Select
            Return t
        End Function

        Private Function ReadPlp() As Byte()
            Dim total = ReadInt64()
            If total = -1 Then Return Nothing
            Dim ms As New MemoryStream()
            Do
                Dim n = ReadInt32()
                If n = 0 Then Exit Do
                ms.Write(Data, Pos, n) : Pos += n
            Loop
            Return ms.ToArray()
        End Function

        ''' <summary>Reads a value of the given type; DBNull for NULL.</summary>
        Public Function ReadValue(t As TdsType) As Object
            Dim raw As Byte()
            Select Case t.Code
                Case &H1F : Return DBNull.Value
                Case &H30, &H32, &H34, &H38, &H3A, &H3B, &H7A, &H3C, &H3D, &H3E, &H7F
                    raw = ReadBytes(t.Length)
                Case &HA5, &HAD, &HA7, &HAF, &HE7, &HEF, &HF1
                    If t.Length = &HFFFF Then
                        raw = ReadPlp()
                    Else
                        Dim n = ReadUInt16()
                        raw = If(n = &HFFFF, Nothing, ReadBytes(n))
                    End If
                Case &H22, &H23, &H63, &H62
                    Dim n = ReadInt32()
                    raw = If(n = -1 OrElse (t.Code = &H62 AndAlso n = 0), Nothing, ReadBytes(Math.Max(n, 0)))
                Case Else
                    Dim n As Integer = ReadByte()
                    raw = If(n = 0 AndAlso t.Code <> &H2F AndAlso t.Code <> &H27 AndAlso t.Code <> &H2D AndAlso t.Code <> &H25, Nothing, ReadBytes(n))
                    If n = &HFF AndAlso (t.Code = &H2F OrElse t.Code = &H27) Then raw = Nothing
            End Select
            If raw Is Nothing Then Return DBNull.Value
            Return Tds.Decode(t, raw)
        End Function
    End Class

    ''' <summary>Builds a response token stream.</summary>
    Public Class TdsWriter
        Public ReadOnly Buf As New MemoryStream()

        Public Sub Byte1(b As Integer)
            Buf.WriteByte(CByte(b And &HFF))
        End Sub
        Public Sub UInt16(v As Integer)
            Bytes(BitConverter.GetBytes(CUShort(v And &HFFFF)))
        End Sub
        Public Sub Int32(v As Integer)
            Bytes(BitConverter.GetBytes(v))
        End Sub
        Public Sub Int64(v As Long)
            Bytes(BitConverter.GetBytes(v))
        End Sub
        Public Sub Bytes(b As Byte())
            Buf.Write(b, 0, b.Length)
        End Sub
        Public Sub BVarChar(s As String)
            If s Is Nothing Then s = ""
            If s.Length > 255 Then s = s.Substring(0, 255)
            Byte1(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
        End Sub
        Public Sub UsVarChar(s As String)
            If s Is Nothing Then s = ""
            If s.Length > 65535 Then s = s.Substring(0, 65535)
            UInt16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
        End Sub

        Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
            Dim n = Encoding.Unicode.GetBytes(newValue), o = Encoding.Unicode.GetBytes(oldValue)
            Byte1(&HE3) : UInt16(3 + n.Length + o.Length) : Byte1(type)
            Byte1(newValue.Length) : Bytes(n) : Byte1(oldValue.Length) : Bytes(o)
        End Sub
        Public Sub EnvChangeBytes(type As Integer, newValue As Byte(), oldValue As Byte())
            Byte1(&HE3) : UInt16(3 + newValue.Length + oldValue.Length) : Byte1(type)
            Byte1(newValue.Length) : Bytes(newValue) : Byte1(oldValue.Length) : Bytes(oldValue)
        End Sub

        ''' <summary>DONE (&HFD), DONEPROC (&HFE) or DONEINPROC (&HFF).</summary>
        Public Sub Done(token As Integer, status As Integer, curCmd As Integer, count As Long)
            Byte1(token) : UInt16(status) : UInt16(curCmd) : Int64(count)
        End Sub

        Public Sub [Error](number As Integer, state As Integer, severity As Integer, message As String, proc As String)
            Dim body As New TdsWriter()
            body.Int32(number) : body.Byte1(state) : body.Byte1(severity)
            body.UsVarChar(message) : body.BVarChar("TELDARA") : body.BVarChar(proc) : body.Int32(1)
            Byte1(&HAA) : UInt16(CInt(body.Buf.Length)) : Bytes(body.Buf.ToArray())
        End Sub

        Public Sub TypeInfo(t As TdsType)
            Byte1(t.Code)
            Select Case t.Code
                Case &H26, &H68, &H6D, &H6E, &H6F, &H24 : Byte1(t.Length)
                Case &H6A, &H6C : Byte1(t.Length) : Byte1(t.Precision) : Byte1(t.Scale)
                Case &H29, &H2A, &H2B : Byte1(t.Scale)
                Case &HA5, &HAD : UInt16(t.Length)
                Case &HA7, &HAF, &HE7, &HEF : UInt16(t.Length) : Bytes(If(t.Collation, Tds.DefaultCollation))
            End Select
        End Sub

        Private Sub Plp(b As Byte())
            Int64(b.Length)
            If b.Length > 0 Then Int32(b.Length) : Bytes(b)
            Int32(0)
        End Sub

        ''' <summary>Writes a value in the (nullable) type t; Nothing/DBNull as NULL.</summary>
        Public Sub Value(t As TdsType, v As Object)
            Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
            Select Case t.Code
                Case &HA5, &HAD, &HA7, &HAF, &HE7, &HEF
                    If isNull Then
                        If t.IsPlp Then Int64(-1) Else UInt16(&HFFFF)
                        Return
                    End If
                    Dim b As Byte()
                    If t.Code = &HA5 OrElse t.Code = &HAD Then
                        b = If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.UTF8.GetBytes(Tds.AsString(v)))
                    ElseIf t.Code = &HE7 OrElse t.Code = &HEF Then
                        b = Encoding.Unicode.GetBytes(Tds.AsString(v))
                    Else
                        b = Tds.CodePage(t.Collation).GetBytes(Tds.AsString(v))
                    End If
                    If t.IsPlp Then
                        Plp(b)
                    Else
                        If b.Length > t.Length Then ReDim Preserve b(t.Length - 1)
                        UInt16(b.Length) : Bytes(b)
                    End If
                    Return
            End Select
            If isNull Then Byte1(0) : Return
            Select Case t.Code
                Case &H26
                    Byte1(t.Length)
                    Dim l = Convert.ToInt64(v)
                    Select Case t.Length
                        Case 1 : Byte1(CInt(l))
                        Case 2 : UInt16(CInt(l))
                        Case 4 : Int32(CInt(l))
                        Case Else : Int64(l)
                    End Select
                Case &H68
                    Byte1(1) : Byte1(If(Convert.ToBoolean(v), 1, 0))
                Case &H6D
                    Byte1(t.Length)
                    If t.Length = 4 Then Bytes(BitConverter.GetBytes(Convert.ToSingle(v))) Else Bytes(BitConverter.GetBytes(Convert.ToDouble(v)))
                Case &H6E
                    Dim units = CLng(Decimal.Round(Convert.ToDecimal(v) * 10000D))
                    Byte1(t.Length)
                    If t.Length = 4 Then Int32(CInt(units)) Else Int32(CInt(units >> 32)) : Int32(CInt(units And &HFFFFFFFFL))
                Case &H6A, &H6C
                    Byte1(17)
                    Dim d = Convert.ToDecimal(v)
                    Byte1(If(d < 0, 0, 1))
                    Dim mag = BigInteger.Abs(Tds.Scaled(d, t.Scale))
                    Dim mb = mag.ToByteArray()
                    Dim o(15) As Byte
                    Buffer.BlockCopy(mb, 0, o, 0, Math.Min(16, mb.Length))
                    Bytes(o)
                Case &H6F
                    Dim d = Tds.AsDate(v)
                    Dim days = CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays)
                    If t.Length = 4 Then
                        Byte1(4) : UInt16(days) : UInt16(CInt(d.TimeOfDay.TotalMinutes))
                    Else
                        Dim ticks = CLng(Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond))
                        If ticks >= 25920000L Then days += 1 : ticks = 0
                        Byte1(8) : Int32(days) : Int32(CInt(ticks))
                    End If
                Case &H28
                    Byte1(3) : Day3(Tds.AsDate(v))
                Case &H2A
                    Dim d = Tds.AsDate(v)
                    Byte1(Tds.TimeLen(t.Scale) + 3) : Time(d.TimeOfDay.Ticks, t.Scale) : Day3(d)
                Case &H29
                    Dim ts = If(TypeOf v Is TimeSpan, DirectCast(v, TimeSpan), Tds.AsDate(v).TimeOfDay)
                    Byte1(Tds.TimeLen(t.Scale)) : Time(ts.Ticks, t.Scale)
                Case &H24
                    Dim g = If(TypeOf v Is Guid, DirectCast(v, Guid), New Guid(v.ToString()))
                    Byte1(16) : Bytes(g.ToByteArray())
                Case Else
                    Throw New NotSupportedException("writing TDS type 0x" & t.Code.ToString("X2"))
            End Select
        End Sub

        Private Sub Day3(d As DateTime)
            Dim days = CInt((d.Date - DateTime.MinValue).TotalDays)
            Byte1(days) : Byte1(days >> 8) : Byte1(days >> 16)
        End Sub
        Private Sub Time(ticks As Long, scale As Integer)
            Dim units = ticks \ CLng(Math.Pow(10, 7 - scale))
            Dim b = BitConverter.GetBytes(units)
            Buf.Write(b, 0, Tds.TimeLen(scale))
        End Sub
    End Class

    Public Module Tds
        ''' <summary>Latin1_General_CI_AS.</summary>
        Public ReadOnly DefaultCollation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

        Public Function TimeLen(scale As Integer) As Integer
            Return If(scale <= 2, 3, If(scale <= 4, 4, 5))
        End Function

        Public Function AsString(v As Object) As String
            If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(v, Byte()))
            If TypeOf v Is DateTime Then Return DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", Globalization.CultureInfo.InvariantCulture)
            Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Function AsDate(v As Object) As DateTime
            If TypeOf v Is DateTime Then Return DirectCast(v, DateTime)
            If TypeOf v Is DateTimeOffset Then Return DirectCast(v, DateTimeOffset).DateTime
            Return Convert.ToDateTime(v, Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Function Scaled(d As Decimal, scale As Integer) As BigInteger
            Dim bits = Decimal.GetBits(d)
            Dim mag = (New BigInteger(CUInt(bits(2) And &HFFFFFFFFL)) << 64) + (New BigInteger(CUInt(bits(1) And &HFFFFFFFFL)) << 32) + New BigInteger(CUInt(bits(0) And &HFFFFFFFFL))
            Dim s = (bits(3) >> 16) And &HFF
            If s < scale Then
                mag *= BigInteger.Pow(10, scale - s)
            ElseIf s > scale Then
                Dim p = BigInteger.Pow(10, s - scale)
                Dim r As BigInteger
                mag = BigInteger.DivRem(mag, p, r)
                If r * 2 >= p Then mag += 1
            End If
            Return If(bits(3) < 0, -mag, mag)
        End Function

        Public Function CodePage(collation As Byte()) As Encoding
            Try
                If collation IsNot Nothing Then
                    Dim lcid = collation(0) Or (CInt(collation(1)) << 8) Or ((CInt(collation(2)) And &HF) << 16)
                    Return Encoding.GetEncoding(New Globalization.CultureInfo(lcid).TextInfo.ANSICodePage)
                End If
            Catch
            End Try
            Return Encoding.GetEncoding(1252)
        End Function

        Private Function DecodeTime(raw As Byte(), offset As Integer, len As Integer, scale As Integer) As Long
            Dim b(7) As Byte
            Buffer.BlockCopy(raw, offset, b, 0, len)
            Return BitConverter.ToInt64(b, 0) * CLng(Math.Pow(10, 7 - scale))
        End Function
        Private Function DecodeDay3(raw As Byte(), offset As Integer) As DateTime
            Return DateTime.MinValue.AddDays(raw(offset) Or (CInt(raw(offset + 1)) << 8) Or (CInt(raw(offset + 2)) << 16))
        End Function

        ''' <summary>Turns a non-NULL TDS value into its .NET value.</summary>
        Public Function Decode(t As TdsType, raw As Byte()) As Object
            Select Case t.Code
                Case &H30 : Return raw(0)
                Case &H32, &H68 : Return raw(0) <> 0
                Case &H34 : Return BitConverter.ToInt16(raw, 0)
                Case &H38 : Return BitConverter.ToInt32(raw, 0)
                Case &H7F : Return BitConverter.ToInt64(raw, 0)
                Case &H26
                    Select Case raw.Length
                        Case 1 : Return raw(0)
                        Case 2 : Return BitConverter.ToInt16(raw, 0)
                        Case 4 : Return BitConverter.ToInt32(raw, 0)
                        Case Else : Return BitConverter.ToInt64(raw, 0)
                    End Select
                Case &H3B : Return BitConverter.ToSingle(raw, 0)
                Case &H3E : Return BitConverter.ToDouble(raw, 0)
                Case &H6D : Return If(raw.Length = 4, CDbl(BitConverter.ToSingle(raw, 0)), BitConverter.ToDouble(raw, 0))
                Case &H3C, &H7A, &H6E
                    If raw.Length = 4 Then Return BitConverter.ToInt32(raw, 0) / 10000D
                    Dim units = (CLng(BitConverter.ToInt32(raw, 0)) << 32) Or CLng(BitConverter.ToUInt32(raw, 4))
                    Return units / 10000D
                Case &H3A, &H3D, &H6F
                    If raw.Length = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(raw, 0)).AddMinutes(BitConverter.ToUInt16(raw, 2))
                    Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(raw, 0)).AddTicks(CLng(Math.Round(BitConverter.ToUInt32(raw, 4) * TimeSpan.TicksPerSecond / 300.0)))
                Case &H28 : Return DecodeDay3(raw, 0)
                Case &H29 : Return New TimeSpan(DecodeTime(raw, 0, raw.Length, t.Scale))
                Case &H2A : Return DecodeDay3(raw, raw.Length - 3).AddTicks(DecodeTime(raw, 0, raw.Length - 3, t.Scale))
                Case &H2B : Return DecodeDay3(raw, raw.Length - 5).AddTicks(DecodeTime(raw, 0, raw.Length - 5, t.Scale))
                Case &H6A, &H6C, &H37, &H3F
                    Dim mb(raw.Length - 1) As Byte
                    Buffer.BlockCopy(raw, 1, mb, 0, raw.Length - 1)
                    Dim mag As New BigInteger(mb)
                    If raw(0) = 0 Then mag = -mag
                    Return CDec(mag) / CDec(BigInteger.Pow(10, t.Scale))
                Case &H24 : Return New Guid(raw)
                Case &HE7, &HEF, &H63, &HF1 : Return Encoding.Unicode.GetString(raw)
                Case &HA7, &HAF, &H23, &H27, &H2F : Return CodePage(t.Collation).GetString(raw)
                Case &H62 : Return DBNull.Value
                Case Else : Return raw
            End Select
        End Function
    End Module
