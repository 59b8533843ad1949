Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Text

' In the root namespace TELDARA rather than TELDARA.Extensions: code of the parts (all under
' TELDARA) finds these before Microsoft.VisualBasic.Strings, so that an unqualified Left(s, n) is
' not ambiguous between the two.
    Public Module StringExtensions

        ''' <summary>The first length characters (the whole text when shorter).</summary>
        <Extension()>
        Public Function Left(ByVal value As String, ByVal length As Integer) As String
            If value Is Nothing Then Return ""
            Return If(value.Length <= length, value, value.Substring(0, Math.Max(0, length)))
        End Function

        ''' <summary>The text without Vietnamese accents: "Đơn vị" gives "Don vi".</summary>
        <Extension()>
        Public Function ToUnSignString(ByVal value As String) As String
            If value Is Nothing Then Return ""
            Dim sb As New StringBuilder()
            For Each ch As Char In value.Normalize(NormalizationForm.FormD)
                If CharUnicodeInfo.GetUnicodeCategory(ch) <> UnicodeCategory.NonSpacingMark Then sb.Append(ch)
            Next
            Return sb.ToString().Normalize(NormalizationForm.FormC).Replace("đ"c, "d"c).Replace("Đ"c, "D"c)
        End Function

        ''' <summary>
        ''' The text unaccented, with every run of characters other than letters and digits
        ''' replaced by the separator, trimmed of it at both ends: "Bảng lương T1/2024" gives
        ''' "Bang_luong_T1_2024".
        ''' </summary>
        <Extension()>
        Public Function ToSlugString(ByVal value As String, Optional ByVal separator As String = "-") As String
            Dim sb As New StringBuilder()
            Dim pending As Boolean = False
            For Each ch As Char In ToUnSignString(value)
                If Char.IsLetterOrDigit(ch) AndAlso AscW(ch) < 128 Then
                    If pending AndAlso sb.Length > 0 Then sb.Append(separator)
                    pending = False
                    sb.Append(ch)
                Else
                    pending = True
                End If
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The text with DataView.RowFilter's LIKE wildcards and quotes escaped: [ ] * % become [[] []] [*] [%], ' becomes ''.</summary>
        <Extension()>
        Public Function EscapeRowFilerWildcards(ByVal value As String) As String
            If value Is Nothing Then Return ""
            Dim sb As New StringBuilder()
            For Each ch As Char In value
                Select Case ch
                    Case "["c, "]"c, "*"c, "%"c
                        sb.Append("["c).Append(ch).Append("]"c)
                    Case "'"c
                        sb.Append("''")
                    Case Else
                        sb.Append(ch)
                End Select
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The two texts joined by the separator; either alone when the other is empty.</summary>
        <Extension()>
        Public Function JoinString(ByVal value As String, ByVal other As String, Optional ByVal separator As String = ",") As String
            If String.IsNullOrEmpty(value) Then Return If(other, "")
            If String.IsNullOrEmpty(other) Then Return value
            Return value & separator & other
        End Function

        ''' <summary>A stored flag as Boolean: "1", "true", "yes" (any case) are True, "0", "false", "no" False, anything else the default.</summary>
        <Extension()>
        Public Function AsBool(ByVal value As String, Optional ByVal defaultValue As Boolean = False) As Boolean
            Select Case If(value, "").Trim().ToLowerInvariant()
                Case "1", "true", "yes", "-1"
                    Return True
                Case "0", "false", "no"
                    Return False
            End Select
            Return defaultValue
        End Function

    End Module
