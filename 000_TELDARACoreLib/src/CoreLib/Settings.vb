Imports System.IO

Namespace CoreLib

    ''' <summary>
    ''' The user's own settings on this machine (App.Settings): text values by key, kept in
    ''' settings.json in the user's application data folder (TELDARA). Save writes them.
    ''' </summary>
    Public Class AppSettings

        Private m_Values As Dictionary(Of String, String)

        Public Shared Property FilePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TELDARA", "settings.json")

        Public ReadOnly Property SettingValues As Dictionary(Of String, String)
            Get
                If m_Values Is Nothing Then
                    m_Values = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    If File.Exists(FilePath) Then
                        Try
                            Dim stored = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(File.ReadAllText(FilePath))
                            If stored IsNot Nothing Then
                                For Each kv As KeyValuePair(Of String, String) In stored
                                    m_Values(kv.Key) = kv.Value
                                Next
                            End If
                        Catch ex As Exception
                            LogHelper.SaveException(ex, "AppSettings")
                        End Try
                    End If
                End If
                Return m_Values
            End Get
        End Property

        Public Function GetValue(Of T)(ByVal key As String, ByVal defaultValue As T) As T
            Dim s As String = Nothing
            If key Is Nothing OrElse Not SettingValues.TryGetValue(key, s) Then Return defaultValue
            Return Extensions.DataHelper.GetValue(s, defaultValue)
        End Function

        Public Sub SetValue(ByVal key As String, ByVal value As Object)
            SettingValues(key) = If(value Is Nothing OrElse IsDBNull(value), "", Convert.ToString(value, Globalization.CultureInfo.CurrentCulture))
            Save()
        End Sub

        Public Sub RemoveValue(ByVal key As String)
            If SettingValues.Remove(key) Then Save()
        End Sub

        Public Sub Save()
            Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
            File.WriteAllText(FilePath, Newtonsoft.Json.JsonConvert.SerializeObject(SettingValues, Newtonsoft.Json.Formatting.Indented))
        End Sub

    End Class

    ''' <summary>The user's settings (App.Settings) under the name the forms use.</summary>
    Public NotInheritable Class MySettings
        Public Shared Function GetValue(Of T)(ByVal key As String, ByVal defaultValue As T) As T
            Return App.Settings.GetValue(key, defaultValue)
        End Function

        Public Shared Sub SetValue(ByVal key As String, ByVal value As Object)
            App.Settings.SetValue(key, value)
        End Sub
    End Class

    ''' <summary>
    ''' The program's setting files of forms and reports: Settings\&lt;name&gt;.json beside the
    ''' program, a JSON object whose sections (ReportList, ColumnInfo, InputPanel …) are read as lists
    ''' or tokens. A file missing there is taken from a resource "&lt;name&gt;.json" of the assembly
    ''' given to Load.
    ''' </summary>
    Public Class LocaleFile

        Public Shared Property Folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings")

        ''' <summary>The path of the named setting file; written from the assembly's resource, or as "{}" with create, when missing.</summary>
        Public Function Load(ByVal resourceAssembly As Reflection.Assembly, ByVal name As String, Optional ByVal create As Boolean = False) As String
            Dim file As String = PathOf(name)
            If IO.File.Exists(file) Then Return file
            If resourceAssembly IsNot Nothing Then
                Dim res As String = resourceAssembly.GetManifestResourceNames().FirstOrDefault(Function(r) r.EndsWith(name & ".json", StringComparison.OrdinalIgnoreCase))
                If res IsNot Nothing Then
                    Directory.CreateDirectory(Folder)
                    Using s As Stream = resourceAssembly.GetManifestResourceStream(res), f As FileStream = IO.File.Create(file)
                        s.CopyTo(f)
                    End Using
                    Return file
                End If
            End If
            If create Then
                Directory.CreateDirectory(Folder)
                IO.File.WriteAllText(file, "{}")
            End If
            Return file
        End Function

        ''' <summary>The setting file of the form: its SettingName (a FormBase), else its class name.</summary>
        Public Function Load(ByVal form As Form, Optional ByVal create As Boolean = False) As String
            If form Is Nothing Then Return PathOf("")
            Dim name As String = If(TypeOf form Is FormBase, DirectCast(form, FormBase).SettingName, form.GetType().Name)
            Return Load(form.GetType().Assembly, name, create)
        End Function

        Private Shared Function PathOf(ByVal nameOrPath As String) As String
            If String.IsNullOrEmpty(nameOrPath) Then Return Path.Combine(Folder, "_.json")
            If IO.File.Exists(nameOrPath) OrElse nameOrPath.EndsWith(".json", StringComparison.OrdinalIgnoreCase) Then Return nameOrPath
            Return Path.Combine(Folder, nameOrPath & ".json")
        End Function

        ''' <summary>The section of the named setting file (or file path); Nothing when there is none.</summary>
        Public Function GetToken(ByVal nameOrPath As String, ByVal section As String) As Newtonsoft.Json.Linq.JToken
            Dim file As String = PathOf(nameOrPath)
            If Not IO.File.Exists(file) Then Return Nothing
            Dim root As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(IO.File.ReadAllText(file))
            Return root.GetValue(section, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The section as a list of T (empty when the file or section is missing).</summary>
        Public Function GetList(Of T)(ByVal nameOrPath As String, ByVal section As String) As List(Of T)
            Dim token As Newtonsoft.Json.Linq.JToken = GetToken(nameOrPath, section)
            If token Is Nothing OrElse token.Type <> Newtonsoft.Json.Linq.JTokenType.Array Then Return New List(Of T)
            Return token.ToObject(Of List(Of T))()
        End Function

    End Class

    ''' <summary>The setting files of the current language, with the assembly whose resources hold their defaults.</summary>
    Public NotInheritable Class Locale

        Public Shared Property ResourceAssembly As Reflection.Assembly

        Public Shared Function GetList(Of T)(ByVal name As String, ByVal section As String) As List(Of T)
            Return LocaleHelper.CurrentLocale.GetList(Of T)(LocaleHelper.CurrentLocale.Load(ResourceAssembly, name, False), section)
        End Function

    End Class

End Namespace

Namespace CoreLib

    ''' <summary>A form's saved values (App.Settings entries "&lt;SettingName&gt;.&lt;key&gt;"); Save writes changed Values back.</summary>
    Public Class FormSettings
        Private ReadOnly m_Prefix As String

        Public Sub New(ByVal settingName As String)
            m_Prefix = settingName & "."
            For Each kv As KeyValuePair(Of String, String) In App.Settings.SettingValues
                If kv.Key.StartsWith(m_Prefix, StringComparison.OrdinalIgnoreCase) Then Values(kv.Key.Substring(m_Prefix.Length)) = kv.Value
            Next
        End Sub

        Public ReadOnly Property Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Sub Save()
            For Each kv As KeyValuePair(Of String, String) In Values
                App.Settings.SettingValues(m_Prefix & kv.Key) = kv.Value
            Next
            App.Settings.Save()
        End Sub
    End Class

    ''' <summary>Db under the names DbHelper uses.</summary>
    Public NotInheritable Class DbHelper
        Public Shared Function GetValue(Of T)(ByVal value As Object, Optional ByVal defaultValue As T = Nothing) As T
            Return Db.GetValue(value, defaultValue)
        End Function

        Public Shared Function IsNull(ByVal value As Object, ByVal defaultValue As Object) As Object
            Return Fx.Nz(value, defaultValue)
        End Function

        Public Shared Sub MappingDataTable(ByVal source As DataTable, ByVal mappings As IEnumerable(Of MappingInfo), ByVal languageMode As Integer, Optional ByVal showError As Boolean = False)
            Db.MappingDataTable(source, mappings, languageMode, showError)
        End Sub
    End Class

    ''' <summary>The settings table (Db.GetSysSetting) and the home currency.</summary>
    Public NotInheritable Class SystemSetting
        Public Shared Function GetValue(ByVal section As String, ByVal name As String, ByVal field As String, Optional ByVal defaultValue As String = "", Optional ByVal description As String = "") As String
            Return Db.GetSysSetting(section, name, field, defaultValue, description)
        End Function

        Public Shared ReadOnly Property CurrencyID As Integer
            Get
                Return SessionHelper.CurrencyID
            End Get
        End Property
    End Class

    ''' <summary>Lists of a form's setting file (see LocaleFile): JsonSetting.GetList(Of DataField)(formName, section).</summary>
    Public NotInheritable Class JsonSetting
        Public Shared Function GetList(Of T)(ByVal name As String, ByVal section As String) As List(Of T)
            Return LocaleHelper.CurrentLocale.GetList(Of T)(name, section)
        End Function
    End Class

    ''' <summary>Notices by message key: the key's text in the current language (the key itself when it has none).</summary>
    Public NotInheritable Class AppMsg
        Public Shared Sub ShowMsg(ByVal key As String, Optional ByVal seconds As Integer = 5, Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                  Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft)
            Fx.Alert(LocaleHelper.GetLocalized(key, key), seconds, icon, alignment)
        End Sub
    End Class

End Namespace
