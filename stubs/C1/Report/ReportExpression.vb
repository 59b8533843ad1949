' Part of the report engine stand-in (see FlexReport.vb): the expressions of calculated fields and
' section scripts, in VB-like syntax: literals ("text", 12.5, True), column names, Page, Pages, field
' references (Name, Name.Tag, Name.Value, Name.Text), script objects from the GetScriptObject event
' (Obj.Method(args)), operators (^ * / \ Mod + - & = <> < > <= >= Not And Or AndAlso OrElse),
' aggregates over the rows in scope (Sum, Count, Avg, Min, Max) and common VB functions.
Imports System.Globalization
Imports System.Text

Namespace C1.Win.FlexReport

    ''' <summary>What an expression sees while it runs.</summary>
    Friend Class EvalContext
        Public Report As C1FlexReport
        Public Renderer As ReportRenderer
        Public Row As DataRowView
        Public ScopeRows As IList(Of DataRowView) = New List(Of DataRowView)
        Public Page As Integer
        Public Pages As Integer
    End Class

    Friend Class ReportExpression

        Private Shared ReadOnly Cache As New Dictionary(Of String, Func(Of EvalContext, Object))
        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Private ReadOnly m_Tokens As New List(Of String)
        Private m_Pos As Integer

        ''' <summary>Compiles (once per text) and returns the expression.</summary>
        Public Shared Function Compile(text As String) As Func(Of EvalContext, Object)
            SyncLock Cache
                Dim f As Func(Of EvalContext, Object) = Nothing
                If Cache.TryGetValue(text, f) Then Return f
                Dim p As New ReportExpression(text)
                f = p.ParseExpr()
                If p.m_Pos < p.m_Tokens.Count Then Throw New FormatException("Unexpected '" & p.m_Tokens(p.m_Pos) & "' in expression: " & text)
                Cache(text) = f
                Return f
            End SyncLock
        End Function

        Public Shared Function Evaluate(text As String, ctx As EvalContext) As Object
            Return Unwrap(Compile(text)(ctx), ctx)
        End Function

        Private Sub New(text As String)
            Tokenize(text)
        End Sub

#Region "Tokens"
        Private Sub Tokenize(s As String)
            Dim i As Integer = 0
            While i < s.Length
                Dim c As Char = s(i)
                If Char.IsWhiteSpace(c) OrElse c = "_"c AndAlso i + 1 < s.Length AndAlso Char.IsWhiteSpace(s(i + 1)) Then
                    i += 1
                ElseIf c = """"c Then
                    Dim sb As New StringBuilder("""")
                    i += 1
                    While i < s.Length
                        If s(i) = """"c Then
                            If i + 1 < s.Length AndAlso s(i + 1) = """"c Then sb.Append(""""c) : i += 2 : Continue While
                            Exit While
                        End If
                        sb.Append(s(i)) : i += 1
                    End While
                    i += 1
                    m_Tokens.Add(sb.ToString())
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1))) Then
                    Dim j As Integer = i
                    While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c) : j += 1 : End While
                    m_Tokens.Add(s.Substring(i, j - i)) : i = j
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "["c Then
                    Dim j As Integer = i
                    If c = "["c Then
                        j = s.IndexOf("]"c, i)
                        If j < 0 Then j = s.Length - 1
                        m_Tokens.Add(s.Substring(i + 1, j - i - 1)) : i = j + 1
                    Else
                        While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c) : j += 1 : End While
                        m_Tokens.Add(s.Substring(i, j - i)) : i = j
                    End If
                Else
                    Dim two As String = If(i + 1 < s.Length, s.Substring(i, 2), "")
                    If two = "<>" OrElse two = "<=" OrElse two = ">=" Then
                        m_Tokens.Add(two) : i += 2
                    Else
                        m_Tokens.Add(c.ToString()) : i += 1
                    End If
                End If
            End While
        End Sub

        Private Function Peek() As String
            Return If(m_Pos < m_Tokens.Count, m_Tokens(m_Pos), Nothing)
        End Function

        Private Function PeekIs(ParamArray words As String()) As Boolean
            Dim t As String = Peek()
            Return t IsNot Nothing AndAlso words.Any(Function(w) String.Equals(w, t, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Sub Expect(t As String)
            If Not PeekIs(t) Then Throw New FormatException("Expected '" & t & "'")
            m_Pos += 1
        End Sub
#End Region

#Region "Parser (each level returns a closure)"
        Private Function ParseExpr() As Func(Of EvalContext, Object)
            Dim l = ParseAnd()
            While PeekIs("Or", "OrElse")
                m_Pos += 1
                Dim a = l, b = ParseAnd()
                l = Function(c) ToBool(V(a, c)) OrElse ToBool(V(b, c))
            End While
            Return l
        End Function

        Private Function ParseAnd() As Func(Of EvalContext, Object)
            Dim l = ParseNot()
            While PeekIs("And", "AndAlso")
                m_Pos += 1
                Dim a = l, b = ParseNot()
                l = Function(c) ToBool(V(a, c)) AndAlso ToBool(V(b, c))
            End While
            Return l
        End Function

        Private Function ParseNot() As Func(Of EvalContext, Object)
            If PeekIs("Not") Then
                m_Pos += 1
                Dim a = ParseNot()
                Return Function(c) Not ToBool(V(a, c))
            End If
            Return ParseCompare()
        End Function

        Private Function ParseCompare() As Func(Of EvalContext, Object)
            Dim l = ParseConcat()
            While PeekIs("=", "<>", "<", ">", "<=", ">=")
                Dim op As String = Peek() : m_Pos += 1
                Dim a = l, b = ParseConcat()
                l = Function(c)
                        Dim x As Object = V(a, c), y As Object = V(b, c)
                        Dim r As Integer = CompareValues(x, y)
                        Select Case op
                            Case "=" : Return r = 0
                            Case "<>" : Return r <> 0
                            Case "<" : Return r < 0
                            Case ">" : Return r > 0
                            Case "<=" : Return r <= 0
                            Case Else : Return r >= 0
                        End Select
                    End Function
            End While
            Return l
        End Function

        Private Function ParseConcat() As Func(Of EvalContext, Object)
            Dim l = ParseAdd()
            While PeekIs("&")
                m_Pos += 1
                Dim a = l, b = ParseAdd()
                l = Function(c) ToText(V(a, c), c) & ToText(V(b, c), c)
            End While
            Return l
        End Function

        Private Function ParseAdd() As Func(Of EvalContext, Object)
            Dim l = ParseMul()
            While PeekIs("+", "-")
                Dim op As String = Peek() : m_Pos += 1
                Dim a = l, b = ParseMul()
                If op = "+" Then
                    l = Function(c)
                            Dim x As Object = V(a, c), y As Object = V(b, c)
                            If TypeOf x Is String OrElse TypeOf y Is String Then
                                If Not (IsNumeric(x) AndAlso IsNumeric(y)) Then Return ToText(x, c) & ToText(y, c)
                            End If
                            Return x + y
                        End Function
                Else
                    l = Function(c) V(a, c) - V(b, c)
                End If
            End While
            Return l
        End Function

        Private Function ParseMul() As Func(Of EvalContext, Object)
            Dim l = ParseUnary()
            While PeekIs("*", "/", "\", "Mod")
                Dim op As String = Peek().ToLowerInvariant() : m_Pos += 1
                Dim a = l, b = ParseUnary()
                l = Function(c)
                        Dim x As Object = V(a, c), y As Object = V(b, c)
                        Select Case op
                            Case "*" : Return x * y
                            Case "/" : Return x / y
                            Case "\" : Return x \ y
                            Case Else : Return x Mod y
                        End Select
                    End Function
            End While
            Return l
        End Function

        Private Function ParseUnary() As Func(Of EvalContext, Object)
            If PeekIs("-") Then
                m_Pos += 1
                Dim a = ParseUnary()
                Return Function(c) -V(a, c)
            End If
            If PeekIs("+") Then m_Pos += 1 : Return ParseUnary()
            Dim l = ParsePostfix()
            If PeekIs("^") Then
                m_Pos += 1
                Dim a = l, b = ParseUnary()
                Return Function(c) V(a, c) ^ V(b, c)
            End If
            Return l
        End Function

        Private Function ParseArgs() As List(Of Func(Of EvalContext, Object))
            Dim args As New List(Of Func(Of EvalContext, Object))
            Expect("(")
            If Not PeekIs(")") Then
                Do
                    If PeekIs("*") Then
                        m_Pos += 1
                        args.Add(Function(c) 1)
                    Else
                        args.Add(ParseExpr())
                    End If
                    If PeekIs(",") Then m_Pos += 1 Else Exit Do
                Loop
            End If
            Expect(")")
            Return args
        End Function

        Private Function ParsePostfix() As Func(Of EvalContext, Object)
            Dim l = ParsePrimary()
            While PeekIs(".")
                m_Pos += 1
                Dim member As String = Peek() : m_Pos += 1
                Dim args As List(Of Func(Of EvalContext, Object)) = Nothing
                If PeekIs("(") Then args = ParseArgs()
                Dim target = l
                l = Function(c)
                        Dim o As Object = target(c)
                        Dim a As Object() = If(args Is Nothing, New Object() {}, args.Select(Function(x) V(x, c)).ToArray())
                        Return GetMember(o, member, a, c)
                    End Function
            End While
            Return l
        End Function

        Private Function ParsePrimary() As Func(Of EvalContext, Object)
            Dim t As String = Peek()
            If t Is Nothing Then Throw New FormatException("Incomplete expression")
            m_Pos += 1
            If t = "(" Then
                Dim e = ParseExpr()
                Expect(")")
                Return e
            End If
            If t.StartsWith("""") Then
                Dim s As String = t.Substring(1)
                Return Function(c) s
            End If
            If Char.IsDigit(t(0)) OrElse t(0) = "."c Then
                Dim d As Decimal = Decimal.Parse(t, NumberStyles.Float, Inv)
                If t.Contains(".") Then Return Function(c) d
                If d <= Integer.MaxValue Then
                    Dim n As Integer = CInt(d)
                    Return Function(c) n
                End If
                Return Function(c) d
            End If
            Select Case t.ToLowerInvariant()
                Case "true" : Return Function(c) True
                Case "false" : Return Function(c) False
                Case "nothing", "null" : Return Function(c) Nothing
            End Select
            If PeekIs("(") AndAlso IsFunction(t) Then
                Dim args = ParseArgs()
                Return MakeFunction(t.ToLowerInvariant(), args)
            End If
            Dim name As String = t
            Return Function(c) Resolve(name, c)
        End Function
#End Region

#Region "Values"
        ''' <summary>Runs a part and turns a field reference into the field's value.</summary>
        Private Shared Function V(f As Func(Of EvalContext, Object), c As EvalContext) As Object
            Return Unwrap(f(c), c)
        End Function

        Friend Shared Function Unwrap(o As Object, c As EvalContext) As Object
            If TypeOf o Is Field Then Return c.Renderer.FieldValue(DirectCast(o, Field), c)
            If TypeOf o Is DBNull Then Return Nothing
            Return o
        End Function

        Private Shared Function Resolve(name As String, c As EvalContext) As Object
            Dim table As DataTable = If(c.Row IsNot Nothing, c.Row.DataView.Table, c.Renderer.Table)
            If table IsNot Nothing AndAlso table.Columns.Contains(name) Then
                If c.Row Is Nothing Then Return Nothing
                Dim v As Object = c.Row(name)
                Return If(TypeOf v Is DBNull, Nothing, v)
            End If
            Select Case name.ToLowerInvariant()
                Case "page" : Return c.Page
                Case "pages" : Return c.Pages
            End Select
            Dim fld As Field = c.Renderer.FindField(name)
            If fld IsNot Nothing Then Return fld
            Dim obj As Object = c.Report.OnGetScriptObject(name)
            If obj IsNot Nothing Then Return obj
            Throw New ArgumentException("Unknown name in expression: " & name)
        End Function

        Private Shared Function GetMember(o As Object, member As String, args As Object(), c As EvalContext) As Object
            If TypeOf o Is Field Then
                Dim f As Field = DirectCast(o, Field)
                Select Case member.ToLowerInvariant()
                    Case "value" : Return c.Renderer.FieldValue(f, c)
                    Case "tag" : Return f.Tag
                    Case "text" : Return f.Text
                End Select
            End If
            If o Is Nothing Then Throw New NullReferenceException("No object for ." & member)
            If args.Length = 0 Then
                Dim p As Reflection.PropertyInfo = o.GetType().GetProperty(member, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If p IsNot Nothing AndAlso p.GetIndexParameters().Length = 0 Then Return p.GetValue(o, Nothing)
            End If
            Return CallByName(o, member, CallType.Method, args)
        End Function

        Friend Shared Function ToBool(o As Object) As Boolean
            If o Is Nothing Then Return False
            If TypeOf o Is String Then
                Dim s As String = DirectCast(o, String).Trim()
                If s = "" Then Return False
                Dim d As Double
                If Double.TryParse(s, NumberStyles.Float, Inv, d) Then Return d <> 0
            End If
            Return CBool(o)
        End Function

        Private Shared Function ToText(o As Object, c As EvalContext) As String
            If o Is Nothing Then Return ""
            If TypeOf o Is IFormattable Then Return DirectCast(o, IFormattable).ToString(Nothing, c.Report.Culture)
            Return o.ToString()
        End Function

        Private Shared Function ToNum(o As Object) As Decimal
            If o Is Nothing Then Return 0
            If TypeOf o Is Boolean Then Return If(CBool(o), 1, 0)
            Return Convert.ToDecimal(o, Inv)
        End Function

        Friend Shared Function CompareValues(x As Object, y As Object) As Integer
            If x Is Nothing AndAlso y Is Nothing Then Return 0
            If x Is Nothing Then x = If(TypeOf y Is String, CObj(""), CObj(0))
            If y Is Nothing Then y = If(TypeOf x Is String, CObj(""), CObj(0))
            If IsNumericValue(x) AndAlso IsNumericValue(y) Then Return ToNum(x).CompareTo(ToNum(y))
            If TypeOf x Is Date AndAlso TypeOf y Is Date Then Return CDate(x).CompareTo(CDate(y))
            If TypeOf x Is Boolean OrElse TypeOf y Is Boolean Then Return ToBool(x).CompareTo(ToBool(y))
            Return String.Compare(x.ToString(), y.ToString(), StringComparison.CurrentCulture)
        End Function

        Private Shared Function IsNumericValue(o As Object) As Boolean
            Return TypeOf o Is Byte OrElse TypeOf o Is Short OrElse TypeOf o Is Integer OrElse TypeOf o Is Long OrElse
                TypeOf o Is Single OrElse TypeOf o Is Double OrElse TypeOf o Is Decimal
        End Function
#End Region

#Region "Functions"
        Private Shared ReadOnly Aggregates As String() = {"sum", "count", "avg", "min", "max"}
        Private Shared ReadOnly Functions As String() = {"abs", "iif", "cbool", "cdbl", "cdec", "cint", "clng", "cstr", "cdate", "format",
            "len", "left", "right", "mid", "trim", "ltrim", "rtrim", "ucase", "lcase", "round", "int", "fix", "year", "month", "day",
            "now", "date", "today", "isnull", "isdbnull", "val", "space", "replace", "instr", "str", "chr", "formatnumber", "isnothing"}

        Private Shared Function IsFunction(name As String) As Boolean
            Dim n As String = name.ToLowerInvariant()
            Return Aggregates.Contains(n) OrElse Functions.Contains(n)
        End Function

        Private Function MakeFunction(name As String, args As List(Of Func(Of EvalContext, Object))) As Func(Of EvalContext, Object)
            If Aggregates.Contains(name) Then
                Dim inner = If(args.Count > 0, args(0), Function(c As EvalContext) CObj(1))
                Return Function(c) Aggregate(name, inner, c)
            End If
            Return Function(c)
                       Dim a As Object() = args.Select(Function(x) V(x, c)).ToArray()
                       Return CallFunction(name, a, c)
                   End Function
        End Function

        Private Shared Function Aggregate(name As String, inner As Func(Of EvalContext, Object), c As EvalContext) As Object
            Dim saved As DataRowView = c.Row
            Dim total As Decimal = 0, n As Integer = 0
            Dim best As Object = Nothing
            Try
                For Each r As DataRowView In c.ScopeRows
                    c.Row = r
                    Dim value As Object = V(inner, c)
                    If value Is Nothing Then Continue For
                    n += 1
                    Select Case name
                        Case "sum", "avg" : total += ToNum(value)
                        Case "min" : If best Is Nothing OrElse CompareValues(value, best) < 0 Then best = value
                        Case "max" : If best Is Nothing OrElse CompareValues(value, best) > 0 Then best = value
                    End Select
                Next
            Finally
                c.Row = saved
            End Try
            Select Case name
                Case "sum" : Return total
                Case "count" : Return n
                Case "avg" : Return If(n = 0, CObj(Nothing), total / n)
                Case Else : Return best
            End Select
        End Function

        Private Shared Function CallFunction(name As String, a As Object(), c As EvalContext) As Object
            Dim s0 As String = If(a.Length > 0 AndAlso a(0) IsNot Nothing, ToText(a(0), c), "")
            Select Case name
                Case "abs" : Return Math.Abs(ToNum(a(0)))
                Case "iif" : Return If(ToBool(a(0)), a(1), a(2))
                Case "cbool" : Return ToBool(a(0))
                Case "cdbl" : Return CDbl(If(a(0), 0))
                Case "cdec" : Return CDec(If(a(0), 0))
                Case "cint" : Return CInt(If(a(0), 0))
                Case "clng" : Return CLng(If(a(0), 0))
                Case "cstr", "str" : Return s0
                Case "cdate" : Return CDate(a(0))
                Case "format", "formatnumber"
                    If a(0) Is Nothing Then Return ""
                    Dim fmt As String = If(a.Length > 1, ToText(a(1), c), "")
                    If name = "formatnumber" Then fmt = "N" & If(a.Length > 1, fmt, "2")
                    If TypeOf a(0) Is IFormattable Then Return DirectCast(a(0), IFormattable).ToString(fmt, c.Report.Culture)
                    Return s0
                Case "len" : Return s0.Length
                Case "left" : Return Strings.Left(s0, CInt(a(1)))
                Case "right" : Return Strings.Right(s0, CInt(a(1)))
                Case "mid" : Return If(a.Length > 2, Mid(s0, CInt(a(1)), CInt(a(2))), Mid(s0, CInt(a(1))))
                Case "trim" : Return s0.Trim()
                Case "ltrim" : Return s0.TrimStart()
                Case "rtrim" : Return s0.TrimEnd()
                Case "ucase" : Return s0.ToUpper()
                Case "lcase" : Return s0.ToLower()
                Case "round" : Return Math.Round(ToNum(a(0)), If(a.Length > 1, CInt(a(1)), 0), MidpointRounding.AwayFromZero)
                Case "int" : Return Math.Floor(ToNum(a(0)))
                Case "fix" : Return Math.Truncate(ToNum(a(0)))
                Case "year" : Return CDate(a(0)).Year
                Case "month" : Return CDate(a(0)).Month
                Case "day" : Return CDate(a(0)).Day
                Case "now" : Return DateTime.Now
                Case "date", "today" : Return DateTime.Today
                Case "isnull" : Return If(a.Length > 1, If(a(0), a(1)), CObj(a(0) Is Nothing))
                Case "isdbnull", "isnothing" : Return a(0) Is Nothing
                Case "val" : Return Conversion.Val(s0)
                Case "space" : Return New String(" "c, CInt(a(0)))
                Case "replace" : Return s0.Replace(ToText(a(1), c), ToText(a(2), c))
                Case "instr" : Return InStr(s0, ToText(a(1), c))
                Case "chr" : Return ChrW(CInt(a(0))).ToString()
            End Select
            Throw New MissingMethodException(name)
        End Function
#End Region

    End Class

End Namespace
