Imports System.IO

Namespace CoreLib

    ''' <summary>
    ''' Texts in the user's language. Language mode 0 is Vietnamese, the texts as written in the
    ''' code. Another mode reads Languages\&lt;mode&gt;.txt beside the program ("key=text" lines); a
    ''' key found there replaces the Vietnamese text.
    ''' </summary>
    Public NotInheritable Class LocaleHelper

        ''' <summary>The setting files of forms and reports (see LocaleFile).</summary>
        Public Shared ReadOnly Property CurrentLocale As New LocaleFile()

        Private Shared m_Mode As Integer = -1
        Private Shared m_Texts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Private Shared ReadOnly Property Texts As Dictionary(Of String, String)
            Get
                If m_Mode <> App.LanguageMode Then
                    m_Mode = App.LanguageMode
                    m_Texts = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    Dim file As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Languages", m_Mode & ".txt")
                    If m_Mode <> 0 AndAlso IO.File.Exists(file) Then
                        For Each line As String In IO.File.ReadAllLines(file)
                            Dim i As Integer = line.IndexOf("="c)
                            If i > 0 Then m_Texts(line.Substring(0, i).Trim()) = line.Substring(i + 1)
                        Next
                    End If
                End If
                Return m_Texts
            End Get
        End Property

        ''' <summary>True and the translation in result when the key has one; else result = defaultText.</summary>
        Public Shared Function TryGetLocalized(ByVal key As String, ByVal defaultText As String, ByRef result As String) As Boolean
            Dim s As String = Nothing
            If key IsNot Nothing AndAlso Texts.TryGetValue(key, s) Then
                result = s
                Return True
            End If
            result = defaultText
            Return False
        End Function

        Public Shared Function GetLocalized(ByVal key As String, ByVal defaultText As String) As String
            Dim s As String = Nothing
            TryGetLocalized(key, defaultText, s)
            Return s
        End Function

        ''' <summary>
        ''' Sets the target's text property (propertyName, default Text) to the translation of
        ''' prefix + key (key: the target's Name when empty). False when there is none.
        ''' </summary>
        Public Shared Function SetLocalizedText(ByVal target As Object, Optional ByVal prefix As String = "", Optional ByVal key As String = "",
                                                Optional ByVal propertyName As String = "Text") As Boolean
            If target Is Nothing Then Return False
            If String.IsNullOrEmpty(propertyName) Then propertyName = "Text"
            Dim t As Type = target.GetType()
            If String.IsNullOrEmpty(key) Then
                Dim np As Reflection.PropertyInfo = t.GetProperty("Name", GetType(String))
                If np IsNot Nothing Then key = CStr(np.GetValue(target, Nothing))
            End If
            If String.IsNullOrEmpty(key) Then Return False
            Dim s As String = Nothing
            If Not Texts.TryGetValue(prefix & key, s) Then Return False
            Dim p As Reflection.PropertyInfo = t.GetProperty(propertyName, GetType(String))
            If p Is Nothing OrElse Not p.CanWrite Then Return False
            p.SetValue(target, s, Nothing)
            Return True
        End Function

    End Class

End Namespace
