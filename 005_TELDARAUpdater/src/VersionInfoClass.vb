Imports System.IO
Imports System.Net
''' <summary>
''' Holds one application's update settings together with version data read from an update server.
''' It saves those settings as a single-row XML DataSet and compares the installed version with the
''' one the server publishes.
''' </summary>
Public Class VersionInfoClass

    ''' <summary>
    ''' GetUrlType only ever yields FileServer or WebServer. Any value other than FileServer is
    ''' treated as a "/"-separated path by GetPath, GetFilename and ReadVersionInfo.
    ''' </summary>
    Enum eUrlType
        None = 0
        FileServer = 1
        FtpServer = 2
        WebServer = 3
    End Enum
    ''' <summary>
    ''' Read from the server's side: Newer means the server holds a higher version than the client,
    ''' and Older means the client is ahead.
    ''' </summary>
    Enum eVersionState
        Unknown = -1
        Equal = 0
        Older = 1
        Newer = 2
    End Enum

    Private mAppID As Integer = 0
    Private mAppName As String
    Private mAppDescription As String
    Private mDatabaseVersion As String
    Private mClientVersion As String
    Private mAutoCheckUpdate As Boolean = True
    Private mCheckOnStartup As Boolean = True
    Private mUpdateServerUrl As String

    Private mProcessName As String
    Private mWaitParentToExitPeriod As Integer
    Private mKillParentAfterWait As Boolean
    Private mRunApplication As String
    Private mLastUpdate As DateTime

    ''' <summary>
    ''' Set during GetServerVersion and ReadVersionInfo, and holds "-1" when no version could be
    ''' read. CheckServerVersion parses this field rather than the value GetServerVersion returns.
    ''' </summary>
    Public mServerVersion As String
    Public mUpdatePackUrl As String
    ''' <summary>
    ''' The folder or URL prefix of the server info file, set by GetServerVersion. ReadVersionInfo
    ''' prefixes it to the package name, so ReadVersionInfo must run after it is set.
    ''' </summary>
    Public mServerPath As String
    Public mDeploymentPath As String
    Public mConfigurationFile As String
    ''' <summary>
    ''' The server info file is fetched into this TEMP folder, read, then deleted.
    ''' </summary>
    Public mDownloadDir As String = System.Environment.GetEnvironmentVariable("TEMP")
    Public mDownloadFile As String = ""


    ''' <summary>
    ''' Built with the default argument, so every log line goes both to the file beside the
    ''' executable and to the console.
    ''' </summary>
    Private log As New BitsLog2

    ''' <summary>
    ''' Empty until ReadVersionInfo loads a Description; while empty, the VersionInfo property
    ''' substitutes a fixed message.
    ''' </summary>
    Private mVersionInfo As String = ""

    Private mVersionState As eVersionState = eVersionState.Unknown

    Private mUrlType As eUrlType


    ''' <summary>
    ''' The full temp path of the fetched info file: mDownloadDir, a backslash, then the file name
    ''' taken from the server URL.
    ''' </summary>
    Private mServerInfo_downloaded_file As String

    ''' <summary>
    ''' Parameterless instances start from the built-in defaults set in ResetValue.
    ''' </summary>
    Public Sub New()
        ResetValue()
    End Sub

    Public Sub New(AppID As Integer, AppName As String, AppDescription As String, DatabaseVersion As String, ClientVersion As String, _
                   AutoCheckUpdate As Boolean, CheckOnStartup As Boolean, UrlType As Integer, UpdateServerUrl As String, _
                   ProcessName As String, WaitParentToExitPeriod As Integer, KillParentAfterWait As Boolean, RunApplication As String, _
                    LastUpdate As DateTime)
        ' This constructor does not call ResetValue, so only the passed values are set. The
        ' integer UrlType is stored in the enum field with no range check.
        mAppID = AppID
        mAppName = AppName
        mAppDescription = AppDescription
        mDatabaseVersion = DatabaseVersion
        Me.ClientVersion = ClientVersion
        mAutoCheckUpdate = AutoCheckUpdate
        mCheckOnStartup = CheckOnStartup
        mUrlType = UrlType
        mUpdateServerUrl = UpdateServerUrl

        mProcessName = ProcessName
        mWaitParentToExitPeriod = WaitParentToExitPeriod
        mKillParentAfterWait = KillParentAfterWait
        mRunApplication = RunApplication
        mLastUpdate = LastUpdate

    End Sub


    <System.ComponentModel.Category("ReadOnly"), _
     System.ComponentModel.Description("Mã số chương trình (không nên thay đổi)")> _
     Public ReadOnly Property AppID As Integer
        Get
            Return mAppID
        End Get
    End Property

    <System.ComponentModel.Category("ReadOnly"), _
   System.ComponentModel.Description("Tên chương trình (không nên thay đổi)")> _
    Public Property AppName As String
        Get
            Return mAppName
        End Get
        Set(value As String)
            mAppName = value
        End Set
    End Property


    <System.ComponentModel.Category("ReadOnly"), _
     System.ComponentModel.Description("Mô tả chương trình (không nên thay đổi)")> _
    Public Property AppDescription As String
        Get
            Return mAppDescription
        End Get
        Set(value As String)
            mAppDescription = value
        End Set
    End Property

    <System.ComponentModel.Category("ReadOnly"), _
     System.ComponentModel.Description("Phiên bản cơ sở dữ liệu (không nên thay đổi)")> _
    Public ReadOnly Property DatabaseVersion As String
        Get
            Return mDatabaseVersion
        End Get
    End Property

    <System.ComponentModel.Category("AppSetting"), _
         System.ComponentModel.Description("Phiên bản hiện tại của chương trình (Hệ thống tự động cập nhật theo phiên bản)")> _
    Public Property ClientVersion As String
        Get
            Return mClientVersion
        End Get
        Set(value As String)
            mClientVersion = value
        End Set
    End Property

    <System.ComponentModel.Category("AppSetting"), _
      System.ComponentModel.Description("Đặt chế độ tự động kiểm tra phiên bản (True: Bật/False: Tắt)")> _
    Public Property AutoCheckUpdate As Boolean
        Get
            Return mAutoCheckUpdate
        End Get
        Set(value As Boolean)
            mAutoCheckUpdate = value
        End Set
    End Property
    <System.ComponentModel.Category("AppSetting"), _
     System.ComponentModel.Description("Chế độ kiểm tra phiên bản lúc bắt đầu chạy chương trình hay sau khi thoát chương trình(True: Trước/False: Sau)")> _
    Public Property CheckOnStartup As Boolean
        Get
            Return mCheckOnStartup
        End Get
        Set(value As Boolean)
            mCheckOnStartup = value
        End Set
    End Property

    <System.ComponentModel.Category("AppSetting"), _
     System.ComponentModel.Description("Địa chỉ kiểm tra và cập nhật phiên bản (URL hoặc thư mục Share của máy chủ)" + vbCrLf + _
                                       "VD: http://vendor.example/cnsupdate/TELDARA.ServerVersion.xml hoặc \\ServerName\teldaraUpdate$\TELDARA.ServerVersion.xml")> _
    Public Property UpdateServerUrl As String
        Get
            Return mUpdateServerUrl
        End Get
        Set(value As String)
            mUpdateServerUrl = value
        End Set
    End Property

    <System.ComponentModel.Category("ReadOnly"), _
     System.ComponentModel.Description("Tên Process cần thoát trước khi cập nhật phiên bản(không nên thay đổi)")> _
    Public Property ProcessName As String
        Get
            Return mProcessName
        End Get
        Set(value As String)
            mProcessName = value
        End Set
    End Property

    <System.ComponentModel.Category("ReadOnly"), _
     System.ComponentModel.Description("Thời gian chờ chương trình chính thoát trước khi cập nhật phiên bản(không nên thay đổi)")> _
    Public Property WaitParentToExitPeriod As Integer
        Get
            Return mWaitParentToExitPeriod
        End Get
        Set(value As Integer)
            mWaitParentToExitPeriod = value
        End Set
    End Property

    <System.ComponentModel.Category("ReadOnly"), _
     System.ComponentModel.Description("Tự động thoát chương trình khi hết thời gian chờ (không nên thay đổi)")> _
    Public Property KillParentAfterWait As Boolean
        Get
            Return mKillParentAfterWait
        End Get
        Set(value As Boolean)
            mKillParentAfterWait = value
        End Set
    End Property

    <System.ComponentModel.Category("ReadOnly"), _
     System.ComponentModel.Description("Tên chương trình được gọi sau khi cập nhật phiên bản xong (không nên thay đổi)")> _
    Public Property RunApplication As String
        Get
            Return mRunApplication
        End Get
        Set(value As String)
            mRunApplication = value
        End Set
    End Property

    <System.ComponentModel.Category("ReadOnly"), _
         System.ComponentModel.Description("Thời điểm update cuối cùng (không nên thay đổi)")> _
    Public Property LastUpdate As Date
        Get
            Return mLastUpdate
        End Get
        Set(value As Date)
            mLastUpdate = value
        End Set
    End Property

    ''' <summary>
    ''' Copies one row into the settings, replacing DBNull with "", 0, False, None or Nothing.
    ''' Because of On Error Resume Next, a missing column or a failed conversion does not stop the
    ''' later columns from being read.
    ''' </summary>
    Public Sub ImportFromDR(drbit9VersionInfo As DataRow)
        On Error Resume Next
        If Not IsDBNull(drbit9VersionInfo("AppID")) Then
            ' AppID and DatabaseVersion have read-only properties, so their backing fields are set
            ' directly here.
            mAppID = CInt(drbit9VersionInfo("AppID"))
        Else
            mAppID = 0
        End If
        If Not IsDBNull(drbit9VersionInfo("AppName")) Then
            AppName = CStr(drbit9VersionInfo("AppName"))
        Else
            AppName = ""
        End If
        If Not IsDBNull(drbit9VersionInfo("AppDescription")) Then
            AppDescription = CStr(drbit9VersionInfo("AppDescription"))
        Else
            AppDescription = ""
        End If
        If Not IsDBNull(drbit9VersionInfo("DatabaseVersion")) Then
            mDatabaseVersion = CStr(drbit9VersionInfo("DatabaseVersion"))
        Else
            mDatabaseVersion = ""
        End If

        If Not IsDBNull(drbit9VersionInfo("ClientVersion")) Then
            ClientVersion = CStr(drbit9VersionInfo("ClientVersion"))
        Else
            ClientVersion = ""
        End If

        If Not IsDBNull(drbit9VersionInfo("AutoCheckUpdate")) Then
            AutoCheckUpdate = CBool(drbit9VersionInfo("AutoCheckUpdate"))
        Else
            AutoCheckUpdate = False
        End If

        If Not IsDBNull(drbit9VersionInfo("CheckOnStartup")) Then
            CheckOnStartup = CBool(drbit9VersionInfo("CheckOnStartup"))
        Else
            CheckOnStartup = False
        End If

        If Not IsDBNull(drbit9VersionInfo("UrlType")) Then
            ' The integer column value is converted implicitly to eUrlType.
            UrlType = CInt(drbit9VersionInfo("UrlType"))
        Else
            UrlType = VersionInfoClass.eUrlType.None
        End If

        If Not IsDBNull(drbit9VersionInfo("UpdateServerUrl")) Then
            UpdateServerUrl = CStr(drbit9VersionInfo("UpdateServerUrl"))
        Else
            UpdateServerUrl = ""
        End If

        If Not IsDBNull(drbit9VersionInfo("ProcessName")) Then
            ProcessName = CStr(drbit9VersionInfo("ProcessName"))
        Else
            ProcessName = ""
        End If
        If Not IsDBNull(drbit9VersionInfo("WaitParentToExitPeriod")) Then
            WaitParentToExitPeriod = CInt(drbit9VersionInfo("WaitParentToExitPeriod"))
        Else
            WaitParentToExitPeriod = 0
        End If
        If Not IsDBNull(drbit9VersionInfo("KillParentAfterWait")) Then
            KillParentAfterWait = CBool(drbit9VersionInfo("KillParentAfterWait"))
        Else
            KillParentAfterWait = False
        End If
        If Not IsDBNull(drbit9VersionInfo("RunApplication")) Then
            RunApplication = CStr(drbit9VersionInfo("RunApplication"))
        Else
            RunApplication = ""
        End If
        If Not IsDBNull(drbit9VersionInfo("LastUpdate")) Then
            LastUpdate = CDate(drbit9VersionInfo("LastUpdate"))
        Else
            LastUpdate = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Writes every setting into the row, using the same column names as intDataset. Any exception,
    ''' such as a missing column or a type mismatch, is swallowed, and the columns written before it
    ''' keep their new values.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("AppID") = AppID
            dr("AppName") = AppName
            dr("AppDescription") = AppDescription
            dr("DatabaseVersion") = DatabaseVersion
            dr("ClientVersion") = ClientVersion
            dr("AutoCheckUpdate") = AutoCheckUpdate
            dr("CheckOnStartup") = CheckOnStartup
            dr("UrlType") = UrlType
            dr("UpdateServerUrl") = UpdateServerUrl
            dr("ProcessName") = ProcessName
            dr("WaitParentToExitPeriod") = WaitParentToExitPeriod
            dr("KillParentAfterWait") = KillParentAfterWait
            dr("RunApplication") = RunApplication
            dr("LastUpdate") = LastUpdate
        Catch ex As Exception

        End Try

    End Sub


    <System.ComponentModel.Category("AppSetting"), _
           System.ComponentModel.Description("Tệp tin lưu cấu hình Updater")> _
    Public ReadOnly Property ConfigurationFile As String
        Get
            ' Recomputed from the startup folder on every read; the backing field is overwritten
            ' each time.
            mConfigurationFile = Application.StartupPath + "\TELDARA.Updater.config"
            Return mConfigurationFile
        End Get
    End Property

    <System.ComponentModel.Category("ReadOnly"), _
           System.ComponentModel.Description("Thông tin phiên bản")> _
    Public ReadOnly Property VersionInfo As String
        Get
            ' Falls back to a fixed message when no server description has been loaded.
            If mVersionInfo = "" Then
                mVersionInfo = " Xin quý vị xem chi tiết cập nhật các phiên bản tại https://www.vendor.example"
            End If
            Return mVersionInfo
        End Get
    End Property

    <System.ComponentModel.Category("ReadOnly"), _
           System.ComponentModel.Description("Tình trạng phiên bản hiện tại so với phiên bản trên máy chủ (không nên thay đổi)")> _
    Public Property VersionState As eVersionState
        Get
            Return mVersionState
        End Get
        Set(value As eVersionState)
            mVersionState = value
        End Set
    End Property

    <System.ComponentModel.Category("AppSetting"), _
           System.ComponentModel.Description("Kiểu đường dẫn là dạng Weblink hay đường dẫn thư mục (Quy định kiểu đường dẫn đến đĩa chỉ cập nhật phiên bản)")> _
    Public Property UrlType As eUrlType
        Get
            Return mUrlType
        End Get
        Set(value As eUrlType)
            mUrlType = value
        End Set
    End Property

    ''' <summary>
    ''' Saves the current settings as a one-row XML file with its schema embedded. On Error Resume
    ''' Next lets each later step run after a failure. The Err check at the end then logs the error
    ''' and returns False if any step raised one.
    ''' </summary>
    Public Function SaveConfig(strFileName As String, Optional SaveToServer As Boolean = False) As Boolean
        On Error Resume Next
        Dim intcode As Integer = 0
        Dim ds As DataSet = intDataset()
        ' intDataset has no DBVersion column, so it is added here; the IndexOf test keeps it from
        ' being added twice.
        If ds.Tables(0).Columns.IndexOf("DBVersion") < 0 Then
            Dim col As New DataColumn("DBVersion", GetType(String))
            col.DefaultValue = "2008.1.1"
            ds.Tables(0).Columns.Add(col)
        End If
        Dim dr As DataRow = ds.Tables(0).NewRow()
        dr("DBVersion") = "2008.1.1"
        ExportToDR(dr)
        ' DBVersion always ends up equal to DatabaseVersion. For example, DatabaseVersion "2009.1"
        ' replaces the preset "2008.1.1".
        If dr("DBVersion").ToString <> dr("DatabaseVersion") Then
            dr("DBVersion") = dr("DatabaseVersion")
        End If
        ds.Tables(0).Rows.Add(dr)
        ds.WriteXml(strFileName, XmlWriteMode.WriteSchema)

        ' intcode is 1 here on every call.
        intcode = intcode + 1
        If Err.Number <> 0 Then
            log.WriteLine(Err.Description)
            Return False
        Else
            log.WriteLine("Save setting: Code # " & CStr(intcode))
            Return True
        End If
    End Function

    ''' <summary>
    ''' Loads settings from the first row of the config XML if the file exists. It then takes
    ''' ClientVersion from the ProductVersion of the client executable in the startup folder, so
    ''' that overrides the saved value. ClientVersion is returned even after an exception, which is
    ''' only logged.
    ''' </summary>
    Public Function LoadClientVersionInfo(strFileName As String) As String
        Try


            If File.Exists(strFileName) Then
                Dim sFileName As String = strFileName
                Dim dset As New DataSet()
                dset.ReadXml(sFileName)
                If dset.Tables.Count > 0 Then
                    If dset.Tables(0).Rows.Count > 0 Then
                        ImportFromDR(dset.Tables(0).Rows(0))
                    End If
                End If
            End If

            If ProcessName <> "" Then
                ' ProcessName "App" becomes "App.exe", while "App.exe" is kept as is. The suffix
                ' test is case-sensitive, so "App.EXE" becomes "App.EXE.exe".
                Dim strClientVersionInfoFile As String = Path.Combine(Application.StartupPath, IIf(ProcessName.EndsWith(".exe"), ProcessName, ProcessName + ".exe"))
                If File.Exists(strClientVersionInfoFile) Then
                    Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(strClientVersionInfoFile)
                    ClientVersion = fvi.ProductVersion

                End If
            End If

        Catch ex As Exception
            log.WriteLine(ex.Message)

        End Try
        Return ClientVersion
    End Function

    ''' <summary>
    ''' Builds the empty single-table schema that SaveConfig fills. Its column names are the ones
    ''' ImportFromDR and ExportToDR read and write, so a renamed column must change in all three.
    ''' </summary>
    Public Function intDataset() As DataSet
        Dim dsacc As New DataSet("TELDARA_Updater")

        Dim dtMAIN1 As New DataTable("VersionInfo")
        dtMAIN1.Columns.Add("AppID", GetType(Integer))
        dtMAIN1.Columns.Add("AppName", GetType(String))
        dtMAIN1.Columns.Add("AppDescription", GetType(String))
        dtMAIN1.Columns.Add("DatabaseVersion", GetType(String))
        dtMAIN1.Columns.Add("ClientVersion", GetType(String))
        dtMAIN1.Columns.Add("AutoCheckUpdate", GetType(Boolean))
        dtMAIN1.Columns.Add("CheckOnStartup", GetType(Boolean))
        dtMAIN1.Columns.Add("UrlType", GetType(Integer))
        dtMAIN1.Columns.Add("UpdateServerUrl", GetType(String))
        dtMAIN1.Columns.Add("ProcessName", GetType(String))
        dtMAIN1.Columns.Add("WaitParentToExitPeriod", GetType(Integer))
        dtMAIN1.Columns.Add("KillParentAfterWait", GetType(String))
        dtMAIN1.Columns.Add("RunApplication", GetType(String))
        dtMAIN1.Columns.Add("LastUpdate", GetType(Date))

        dsacc.Tables.Add(dtMAIN1)

        Return dsacc
    End Function

    ''' <summary>
    ''' Restores built-in defaults; any exception while setting them is swallowed.
    ''' </summary>
    Public Sub ResetValue()
        Try
            mAppID = 0
            AppName = "BỘ GIẢI PHÁP QUẢN TRỊ DOANH NGHIỆP TELDARA.ERP"
            AppDescription = "TELDARA.ERP Solution"
            mDatabaseVersion = "2008.1.1"
            ClientVersion = "0.0.0"
            AutoCheckUpdate = True
            CheckOnStartup = True
            UrlType = VersionInfoClass.eUrlType.WebServer
            Dim strUpdateServer As String = "update.vendor.example"
            ' UrlType was set to WebServer just above, so only the web branch runs. The host
            ' constant is non-empty, so neither empty-string fallback applies here.
            If mUrlType = eUrlType.FileServer Then
                If strUpdateServer = "" Then strUpdateServer = "YourServerNameOrServerIP"
                UpdateServerUrl = "\\" + strUpdateServer + "\Update$\Version.xml"
            Else
                If strUpdateServer = "" Then strUpdateServer = "update.vendor.example"
                If strUpdateServer.StartsWith("http://") = False Then strUpdateServer = "http://" + strUpdateServer
                UpdateServerUrl = strUpdateServer + "/teldara19/Version.xml"

            End If
            ProcessName = "TELDARA.ERP"
            WaitParentToExitPeriod = 0
            KillParentAfterWait = True
            RunApplication = "TELDARA.ERP.exe"
            LastUpdate = Now()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any backslash marks a share or local path; anything else counts as WebServer. The result is
    ''' also stored in mUrlType.
    ''' </summary>
    Public Function GetUrlType(FullPath As String) As eUrlType
        If FullPath.IndexOf("\") >= 0 Then
            mUrlType = eUrlType.FileServer
        Else
            mUrlType = eUrlType.WebServer
        End If
        Return mUrlType
    End Function
    ''' <summary>
    ''' Drops the last separator-delimited segment. For example, "\\srv\share\v.xml" with FileServer
    ''' splits into "", "", "srv", "share", "v.xml", and the first four rejoin as "\\srv\share". A
    ''' name without any separator yields "".
    ''' </summary>
    Public Function GetPath(Filename As String, UrlType As eUrlType) As String
        Dim Slash As String
        If UrlType = eUrlType.FileServer Then
            Slash = "\"
        Else
            Slash = "/"
        End If
        Dim arrPath() As String = Split(Filename, Slash)
        If arrPath.Length > 0 Then
            Return String.Join(Slash, arrPath, 0, arrPath.Length - 1)
        Else
            Return Slash
        End If
    End Function
    ''' <summary>
    ''' Returns the text after the last separator, for example "v.xml" from the path above, or the
    ''' whole input when no separator occurs.
    ''' </summary>
    Public Function GetFilename(Filename As String, UrlType As eUrlType) As String
        Dim Slash As String
        If UrlType = eUrlType.FileServer Then
            Slash = "\"
        Else
            Slash = "/"
        End If
        Dim arrPath() As String = Split(Filename, Slash)
        Return arrPath(arrPath.Length - 1)
    End Function
    ''' <summary>
    ''' Downloads a URL over HTTP into Client_Filename. An existing target is first moved to ".bak"
    ''' and deleted only after success. On failure the partial file is removed and the backup is
    ''' moved back, so the previous copy survives. With Rename, the data goes to a "_"-suffixed file
    ''' that replaces the target only after the whole stream is written. Returns False for an empty
    ''' URL or on any exception, which is logged.
    ''' </summary>
    Public Function DownloadInfoFile(sURL As String, Client_Filename As String, Rename As Boolean, _
                                     Optional pProgress As ProgressBar = Nothing) As Boolean

        Dim iWebHttp As HttpWebRequest
        Dim iwebHttpResponse As HttpWebResponse
        Dim handle1 As FileStream = Nothing
        Dim s As Stream = Nothing
        ' A 1000-byte buffer (indices 0 to 999), matching the read size below.
        Dim bytBuffer(999) As Byte
        Dim Count As Integer
        Dim strFileToWrite As String
        Dim strFileOriginal As String = ""

        If sURL = "" Then
            Return False
        End If

        Try
            If File.Exists(Client_Filename) Then
                strFileOriginal = Client_Filename + ".bak"
                File.Move(Client_Filename, strFileOriginal)
            Else
                strFileOriginal = ""
            End If

            If Not pProgress Is Nothing Then
                pProgress.Value = 0
            End If


            iWebHttp = CType(System.Net.WebRequest.Create(sURL), System.Net.HttpWebRequest)
            iwebHttpResponse = CType(iWebHttp.GetResponse(), System.Net.HttpWebResponse)

            If Rename Then
                strFileToWrite = Client_Filename + "_"
            Else
                strFileToWrite = Client_Filename
            End If

            handle1 = New FileStream(strFileToWrite, FileMode.Create)
            s = iWebHttp.GetResponse.GetResponseStream
            ' The maximum is set only when the server reports a positive length. Otherwise the bar
            ' keeps its old maximum, and the value is clamped to it below.
            If Not pProgress Is Nothing AndAlso iwebHttpResponse.ContentLength > 0 Then
                pProgress.Maximum = CInt(iwebHttpResponse.ContentLength)
            End If
            Do
                ' Read returns 0 only at the end of the stream, which ends the loop; the
                ' zero-length write on that last pass adds nothing.
                Count = s.Read(bytBuffer, 0, 1000)
                handle1.Write(bytBuffer, 0, Count)
                If Not pProgress Is Nothing Then
                    If pProgress.Value + Count <= pProgress.Maximum Then
                        pProgress.Value += Count
                    Else
                        pProgress.Value = pProgress.Maximum
                    End If
                End If
                ' Lets the UI process messages so the progress bar repaints during this
                ' synchronous download.
                Application.DoEvents()
            Loop Until Count = 0
            If Not pProgress Is Nothing Then
                pProgress.Value = pProgress.Maximum
            End If
            s.Close()
            handle1.Close()
            If Rename Then
                File.Move(strFileToWrite, Client_Filename)
            End If
            If strFileOriginal <> "" Then
                File.Delete(strFileOriginal)
            End If
            Return True
        Catch
            If Not s Is Nothing Then s.Close()
            If Not handle1 Is Nothing Then handle1.Close()
            If strFileOriginal <> "" Then
                If File.Exists(Client_Filename) Then File.Delete(Client_Filename)
                File.Move(strFileOriginal, Client_Filename)
            End If

            log.WriteLine(Err.Description)
        End Try
        Return False
    End Function



    ''' <summary>
    ''' Fetches the server info file into TEMP, by file copy for share paths and by HTTP download
    ''' otherwise. It then parses the file with ReadVersionInfo and deletes the temp copy. Errors
    ''' are logged, and whatever mServerVersion holds at that point is returned.
    ''' </summary>
    Public Function GetServerVersion(ServerInfoUrl As String) As String
        Try
            mUrlType = GetUrlType(ServerInfoUrl)
            ' mServerPath must be set before ReadVersionInfo, which joins it with the package name
            ' to build mUpdatePackUrl.
            mServerPath = GetPath(ServerInfoUrl, mUrlType)
            Dim strFileName As String = GetFilename(ServerInfoUrl, mUrlType)


            If strFileName = "" Then
                strFileName = GetFilename(ServerInfoUrl, mUrlType)
            End If
            mServerInfo_downloaded_file = mDownloadDir + "\" + strFileName
            If mUrlType = eUrlType.FileServer Then
                File.Copy(ServerInfoUrl, mServerInfo_downloaded_file, True)
            Else
                ' A failed download is not acted on here. ReadVersionInfo then reads whatever file
                ' is at that path or logs it as missing.
                If Not DownloadInfoFile(ServerInfoUrl, mServerInfo_downloaded_file, False) Then
                    'Update error
                End If
            End If
            mServerVersion = ReadVersionInfo(mServerInfo_downloaded_file)
            File.Delete(mServerInfo_downloaded_file)
            Return mServerVersion
        Catch ex As Exception
            log.WriteLine(ex.Message)
            Return mServerVersion
        End Try
    End Function

    ''' <summary>
    ''' Reads the first row of table VersionInfo: PackageName (joined to mServerPath with "\" or
    ''' "/"), DeploymentPath, Version and Description. Returns "-1" when the file is missing or has
    ''' no tables. A missing table or column raises an exception that is logged, and then whatever
    ''' mServerVersion holds by that point is returned.
    ''' </summary>
    Public Function ReadVersionInfo(strFileName As String) As String
        Try
            ' The Integer -1 is stored as the string "-1", which Version.TryParse later rejects.
            mServerVersion = -1
            If File.Exists(strFileName) Then
                Dim sFileName As String = strFileName
                Dim dset As New DataSet()
                dset.ReadXml(sFileName)
                If dset.Tables.Count > 0 Then
                    mUpdatePackUrl = mServerPath & IIf(mUrlType = VersionInfoClass.eUrlType.FileServer, "\", "/") & dset.Tables("VersionInfo").Rows(0)("PackageName").ToString
                    mDeploymentPath = dset.Tables("VersionInfo").Rows(0)("DeploymentPath").ToString
                    mServerVersion = dset.Tables("VersionInfo").Rows(0)("Version").ToString
                    mVersionInfo = dset.Tables("VersionInfo").Rows(0)("Description").ToString
                    Return mServerVersion
                End If
            Else
                ' The message names only the part after the last backslash.
                log.WriteLine("Missing info file " + GetFilename(strFileName, VersionInfoClass.eUrlType.FileServer))
            End If
        Catch ex As Exception
            log.WriteLine(ex.Message)
        End Try
        Return mServerVersion

    End Function

    ''' <summary>
    ''' Loads the local config, then, if AutoCheckUpdate is on, fetches the server version and
    ''' compares the two as System.Version values. It returns Unknown when AutoCheckUpdate is off or
    ''' either string fails to parse. For example, client "1.2.0" against server "1.10.0" compares
    ''' minor 10 &gt; 2 and gives Newer, where a plain string comparison would rank "1.2.0" higher.
    ''' </summary>
    Public Function CheckServerVersion() As eVersionState
        ' Reset to "-1" first so that a failed fetch cannot leave an earlier server version that
        ' still parses.
        mServerVersion = -1
        Dim iComparison As Integer = -1
        LoadClientVersionInfo(ConfigurationFile)
        If mAutoCheckUpdate = True Then
            Dim strServerVersion As String = GetServerVersion(mUpdateServerUrl)
            mVersionState = eVersionState.Unknown
            Dim serverVer As Version = Nothing
            Dim clientVer As Version = Nothing
            If Version.TryParse(ClientVersion, clientVer) Then
                ' Parses the mServerVersion field filled during GetServerVersion. "-1" and
                ' one-part strings such as "5" fail TryParse, giving Unknown.
                If Not Version.TryParse(mServerVersion, serverVer) Then
                    Return eVersionState.Unknown
                End If
            Else
                Return eVersionState.Unknown
            End If
            If Not serverVer Is Nothing Then
                ' Missing components rank lower, so server "1.2.0" against client "1.2" gives a
                ' positive result and therefore Newer.
                iComparison = serverVer.CompareTo(clientVer)
                If iComparison > 0 Then
                    mVersionState = eVersionState.Newer
                    log.WriteLine(String.Format("Client version: {0} is older; Found new version: {1}", clientVer.ToString, serverVer.ToString))
                ElseIf iComparison = 0 Then
                    mVersionState = eVersionState.Equal
                Else
                    mVersionState = eVersionState.Older
                    log.WriteLine(String.Format("Client version: {0} is newer; Server version: {1}", clientVer.ToString, serverVer.ToString))
                End If
            Else
                mVersionState = eVersionState.Unknown
            End If
            Return mVersionState
        End If
        ' Reached only when AutoCheckUpdate is off; mVersionState is left unchanged in that case.
        Return eVersionState.Unknown
    End Function
End Class
