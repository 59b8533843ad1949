Imports System.Globalization
Imports System.Runtime.CompilerServices

Namespace Extensions

    ''' <summary>Value helpers the parts use on cells, fields and texts.</summary>
    Public Module DataHelper

        ''' <summary>
        ''' True for Nothing, DBNull, blank text, numeric zero, Guid.Empty and DateTime.MinValue.
        ''' </summary>
        Public Function IsEmpty(ByVal value As Object) As Boolean
            If value Is Nothing OrElse IsDBNull(value) Then Return True
            If TypeOf value Is String Then Return DirectCast(value, String).Trim() = ""
            If TypeOf value Is Guid Then Return DirectCast(value, Guid) = Guid.Empty
            If TypeOf value Is DateTime Then Return DirectCast(value, DateTime) = DateTime.MinValue
            If IsNumericType(value.GetType()) Then Return Convert.ToDecimal(value) = 0D
            Return False
        End Function

        <Extension()>
        Public Function IsEmpty(ByVal value As String) As Boolean
            Return value Is Nothing OrElse value.Trim() = ""
        End Function

        ''' <summary>True for Nothing and ""; with ignoreWhiteSpace, also for text of blanks only.</summary>
        <Extension()>
        Public Function IsEmpty(ByVal value As String, ByVal ignoreWhiteSpace As Boolean) As Boolean
            If ignoreWhiteSpace Then Return String.IsNullOrWhiteSpace(value)
            Return String.IsNullOrEmpty(value)
        End Function

        <Extension()>
        Public Function IsEmpty(ByVal value As Decimal?) As Boolean
            Return Not value.HasValue OrElse value.Value = 0D
        End Function

        ' Extension forms for the value types callers test (not for Object: in a class, an
        ' unqualified IsEmpty(x) would otherwise bind to Me.IsEmpty()).
        <Extension()>
        Public Function IsEmpty(ByVal value As Integer?) As Boolean
            Return Not value.HasValue OrElse value.Value = 0
        End Function

        <Extension()>
        Public Function IsEmpty(ByVal value As Integer) As Boolean
            Return value = 0
        End Function

        <Extension()>
        Public Function IsEmpty(ByVal value As Long) As Boolean
            Return value = 0
        End Function

        <Extension()>
        Public Function IsEmpty(ByVal value As Decimal) As Boolean
            Return value = 0D
        End Function

        <Extension()>
        Public Function IsEmpty(ByVal value As Double) As Boolean
            Return value = 0.0
        End Function

        <Extension()>
        Public Function IsEmpty(ByVal value As Date) As Boolean
            Return value = Date.MinValue
        End Function

        <Extension()>
        Public Function IsEmpty(ByVal value As Guid) As Boolean
            Return value = Guid.Empty
        End Function

        Public Function IsNumericType(ByVal t As Type) As Boolean
            If t Is Nothing Then Return False
            t = If(Nullable.GetUnderlyingType(t), t)
            Select Case Type.GetTypeCode(t)
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function

        Public Function IsDatetimeType(ByVal t As Type) As Boolean
            If t Is Nothing Then Return False
            t = If(Nullable.GetUnderlyingType(t), t)
            Return t Is GetType(DateTime)
        End Function

        ''' <summary>The type of a type name as DataField.DataType holds it ("System.Decimal", or "Decimal").</summary>
        Private Function TypeOfName(ByVal typeName As String) As Type
            If String.IsNullOrEmpty(typeName) Then Return Nothing
            Return If(Type.GetType(typeName, False, True), Type.GetType("System." & typeName, False, True))
        End Function

        <Extension()>
        Public Function IsNumericType(ByVal typeName As String) As Boolean
            Return IsNumericType(TypeOfName(typeName))
        End Function

        <Extension()>
        Public Function IsDatetimeType(ByVal typeName As String) As Boolean
            Return IsDatetimeType(TypeOfName(typeName))
        End Function

        ''' <summary>The value, or defaultValue when it is Nothing or DBNull.</summary>
        Public Function IfNull(ByVal value As Object, ByVal defaultValue As Object) As Object
            Return If(value Is Nothing OrElse IsDBNull(value), defaultValue, value)
        End Function

        ''' <summary>The index of the first row of the table whose column equals the value; -1 when none.</summary>
        Public Function FindIndex(ByVal value As Object, ByVal column As String, ByVal table As DataTable) As Integer
            Return CoreLib.Db.RowIndex(table, column, value)
        End Function

        ''' <summary>The value as T; Nothing, DBNull or text that does not convert give T's default.</summary>
        Public Function Parse(Of T)(ByVal value As Object) As T
            Return GetValue(Of T)(value, Nothing)
        End Function

        ''' <summary>
        ''' Parse as an extension of numbers, text, dates and booleans (x.Parse(Of Integer)); not of
        ''' Object, so that an unqualified Parse(Of T)(x) in a class still means the function above.
        ''' </summary>
        <Extension()>
        Public Function Parse(Of T)(ByVal value As IConvertible) As T
            Return GetValue(Of T)(value, Nothing)
        End Function

        ''' <summary>The value as T, or defaultValue when it is Nothing, DBNull or not convertible.</summary>
        Public Function GetValue(Of T)(ByVal value As Object, ByVal defaultValue As T) As T
            If value Is Nothing OrElse IsDBNull(value) Then
                If GetType(T) Is GetType(String) AndAlso defaultValue Is Nothing Then Return DirectCast(CObj(""), T)
                Return defaultValue
            End If
            If TypeOf value Is T Then Return DirectCast(value, T)
            Dim target As Type = If(Nullable.GetUnderlyingType(GetType(T)), GetType(T))
            Try
                If target Is GetType(Guid) Then Return DirectCast(CObj(New Guid(value.ToString())), T)
                If target.IsEnum Then Return DirectCast([Enum].ToObject(target, value), T)
                If target Is GetType(Boolean) AndAlso TypeOf value Is String Then
                    Dim s As String = DirectCast(value, String).Trim()
                    Dim n As Decimal
                    If Decimal.TryParse(s, n) Then Return DirectCast(CObj(n <> 0D), T)
                End If
                Return DirectCast(Convert.ChangeType(value, target, CultureInfo.CurrentCulture), T)
            Catch
                Return defaultValue
            End Try
        End Function

        ''' <summary>
        ''' GetValue(x, 0) without a type: a number comes back as it is (a price or rate keeps its
        ''' decimals); anything else as GetValue(Of Integer).
        ''' </summary>
        Public Function GetValue(ByVal value As Object, ByVal defaultValue As Integer) As Object
            If value IsNot Nothing AndAlso IsNumericType(value.GetType()) Then Return value
            Return GetValue(Of Integer)(value, defaultValue)
        End Function

        ''' <summary>The value as Integer, or defaultValue when it does not convert.</summary>
        <Extension()>
        Public Function AsInt(ByVal value As IConvertible, Optional ByVal defaultValue As Integer = 0) As Integer
            Return GetValue(Of Integer)(value, defaultValue)
        End Function

        ''' <summary>True for Nothing and DBNull.</summary>
        Public Function IsNULL(ByVal value As Object) As Boolean
            Return value Is Nothing OrElse IsDBNull(value)
        End Function

        ''' <summary>The parts of the text between separators, trimmed, without empty ones.</summary>
        Public Function Split(ByVal value As String, ByVal separator As Char) As String()
            If String.IsNullOrEmpty(value) Then Return New String() {}
            Return value.Split(separator).Select(Function(x) x.Trim()).Where(Function(x) x <> "").ToArray()
        End Function

        Public Enum PascalCasingStyle As Integer
            KeepAccents = 0
            RemoveAccents = 1
        End Enum

        ''' <summary>
        ''' The words of the text joined with capital initials, without spaces or signs (for file
        ''' names): "Sổ chi tiết tài khoản" gives "SoChiTietTaiKhoan" with RemoveAccents.
        ''' </summary>
        <Extension()>
        Public Function GetPascalCaseName(ByVal value As String, Optional ByVal style As PascalCasingStyle = PascalCasingStyle.RemoveAccents) As String
            Dim text As String = If(style = PascalCasingStyle.RemoveAccents, TELDARA.StringExtensions.ToUnSignString(value), If(value, ""))
            Dim sb As New System.Text.StringBuilder()
            For Each word As String In System.Text.RegularExpressions.Regex.Split(text, "[^\p{L}\p{Nd}]+")
                If word = "" Then Continue For
                sb.Append(Char.ToUpper(word(0))).Append(word.Substring(1))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Width and height of the text in the program's font, wrapped at maxWidth when it is above 0.</summary>
        Public Function CalculateTextSize(ByVal text As String, ByVal maxWidth As Integer) As Size
            Dim proposed As New Size(If(maxWidth > 0, maxWidth, Integer.MaxValue), Integer.MaxValue)
            Dim flags As TextFormatFlags = If(maxWidth > 0, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine)
            Return TextRenderer.MeasureText(If(text, ""), CoreLib.App.FontNormal, proposed, flags)
        End Function

    End Module

End Namespace