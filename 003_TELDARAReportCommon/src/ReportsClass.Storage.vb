' Stores and loads report records in the bit9Reports table and reads report definition files from
' disk. ImportFromDrEx fills this object's properties from a data row, and InsertEx and UpdateEx
' write the full set of columns back. The narrower update methods each change one column group
' plus DateModified for a row chosen by an explicit ID argument. DownloadReportFile and
' UpdateFileContent move the binary ReportFileContent column between the database and a file.
' GetReportList opens a report definition file and builds a name-keyed lookup of ReportInfo. The
' database and file methods catch their own exceptions, log or show them, and return a default (0,
' False, an empty string or Nothing) instead of throwing.
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml
Imports C1.C1Zip
Imports C1.Win.FlexReport
Imports TELDARA.Controls
Imports TELDARA.Cryptography
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.Extensions
Imports TELDARA.Report.Converter
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SuperTooltip

Partial Public Class ReportsClass
    Inherits CoreLib.ReportInfo

#Region "Properties"
#End Region

    ''' <summary>
    ''' Copies each bit9Reports column into its matching property. A DBNull value becomes 0, an
    ''' empty string, a new Guid, False or Date.MinValue depending on the type. The row must contain
    ''' every column named here, because reading a missing column throws. If that happens,
    ''' properties assigned before the failing column keep their new values and the rest keep their
    ''' old ones.
    ''' </summary>
    Public Sub ImportFromDrEx(ByVal drbit9Reports As DataRow)
        Try
            If Not (IsDBNull(drbit9Reports("ReportID"))) Then ReportID = drbit9Reports("ReportID") Else ReportID = 0
            If Not (IsDBNull(drbit9Reports("ReportGID"))) Then ReportGID = CType(drbit9Reports("ReportGID"), Guid) Else ReportGID = New Guid
            If Not (IsDBNull(drbit9Reports("ReportIndex"))) Then ReportIndex = drbit9Reports("ReportIndex") Else ReportIndex = 0
            If Not (IsDBNull(drbit9Reports("ReportCode"))) Then ReportCode = drbit9Reports("ReportCode") Else ReportCode = ""
            ' Several columns map to properties with different names: ReportTitle to Title,
            ' ReportList to ReportListString, ReportName to Name, ReportFile to DefinitionFile and
            ' ReportDescription to Description.
            If Not (IsDBNull(drbit9Reports("ReportTitle"))) Then Title = drbit9Reports("ReportTitle") Else Title = ""
            If Not (IsDBNull(drbit9Reports("ReportList"))) Then ReportListString = drbit9Reports("ReportList") Else ReportListString = ""
            If Not (IsDBNull(drbit9Reports("ReportName"))) Then Name = drbit9Reports("ReportName") Else Name = ""
            If Not (IsDBNull(drbit9Reports("ReportSource"))) Then ReportSource = drbit9Reports("ReportSource") Else ReportSource = ""
            If Not (IsDBNull(drbit9Reports("ReportSourceSub"))) Then ReportSourceSub = drbit9Reports("ReportSourceSub") Else ReportSourceSub = ""
            If Not (IsDBNull(drbit9Reports("ReportFile"))) Then DefinitionFile = drbit9Reports("ReportFile") Else DefinitionFile = ""
            If Not (IsDBNull(drbit9Reports("ReportGroupID"))) Then ReportGroupID = drbit9Reports("ReportGroupID") Else ReportGroupID = 0
            If Not (IsDBNull(drbit9Reports("ReportBody"))) Then ReportBody = drbit9Reports("ReportBody") Else ReportBody = ""
            If Not (IsDBNull(drbit9Reports("ReportReadOnly"))) Then ReportReadOnly = drbit9Reports("ReportReadOnly") Else ReportReadOnly = False
            If Not (IsDBNull(drbit9Reports("ReportUI"))) Then ReportUI = drbit9Reports("ReportUI") Else ReportUI = ""
            If Not (IsDBNull(drbit9Reports("ReportDescription"))) Then Description = drbit9Reports("ReportDescription") Else Description = ""
            If Not (IsDBNull(drbit9Reports("ReportTag"))) Then ReportTag = drbit9Reports("ReportTag") Else ReportTag = ""
            If Not (IsDBNull(drbit9Reports("DateCreate"))) Then DateCreate = drbit9Reports("DateCreate") Else DateCreate = Date.MinValue
            If Not (IsDBNull(drbit9Reports("DateModified"))) Then DateModified = drbit9Reports("DateModified") Else DateModified = Date.MinValue
            If Not (IsDBNull(drbit9Reports("UserID"))) Then UserID = drbit9Reports("UserID") Else UserID = 0
            If Not (IsDBNull(drbit9Reports("BranchID"))) Then BranchID = drbit9Reports("BranchID") Else BranchID = 0
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)

            Dialogs.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts every column except ReportID, which the database generates. It sends the INSERT and
    ''' a trailing SELECT as one batch through ExecuteScalar, so the scalar returned is the new
    ''' identity value. The function returns 1 on success and 0 on failure, not the new ID.
    ''' </summary>
    Public Function InsertEx() As Integer
        Dim Result As Integer = 0
        Dim strSQL As String = "INSERT INTO [bit9Reports] (" & _
            "ReportGID, " & _
            "ReportIndex, " & _
            "ReportCode, " & _
            "ReportTitle, " & _
            "ReportList, " & _
            "ReportName, " & _
            "ReportSource, " & _
            "ReportSourceSub, " & _
            "ReportFile, " & _
            "ReportGroupID, " & _
            "ReportBody, " & _
            "ReportReadOnly, " & _
            "ReportUI, " & _
            "ReportDescription, " & _
            "ReportTag, " & _
            "DateCreate, " & _
            "DateModified, " & _
            "UserID,BranchID) " & _
            " VALUES (@ReportGID, @ReportIndex, @ReportCode, @ReportTitle, @ReportList, @ReportName, @ReportSource, @ReportSourceSub, @ReportFile, @ReportGroupID, @ReportBody, @ReportReadOnly, @ReportUI, @ReportDescription, @ReportTag, @DateCreate, @DateModified, @UserID, @BranchID);" & _
            "SELECT IsNULL(@@IDENTITY,0)"
        Try
            ' An upper bound of 18 gives 19 slots, one for each @ placeholder in the VALUES list.
            Dim prs(18) As DbParameter
            prs(0) = New DbParameter("@ReportGID", ReportGID, False)
            prs(1) = New DbParameter("@ReportIndex", ReportIndex, False)
            prs(2) = New DbParameter("@ReportCode", ReportCode, False)
            prs(3) = New DbParameter("@ReportTitle", Title, False)
            prs(4) = New DbParameter("@ReportList", ReportListString, False)
            prs(5) = New DbParameter("@ReportName", Name, False)
            prs(6) = New DbParameter("@ReportSource", ReportSource, False)
            prs(7) = New DbParameter("@ReportSourceSub", ReportSourceSub, False)
            prs(8) = New DbParameter("@ReportFile", DefinitionFile, False)
            prs(9) = New DbParameter("@ReportGroupID", ReportGroupID, False)
            prs(10) = New DbParameter("@ReportBody", ReportBody, False)
            prs(11) = New DbParameter("@ReportReadOnly", ReportReadOnly, False)
            prs(12) = New DbParameter("@ReportUI", ReportUI, False)
            prs(13) = New DbParameter("@ReportDescription", Description, False)
            prs(14) = New DbParameter("@ReportTag", ReportTag, False)
            prs(15) = New DbParameter("@DateCreate", DateCreate, False)
            prs(16) = New DbParameter("@DateModified", DateModified, False)
            prs(17) = New DbParameter("@UserID", UserID, False)
            prs(18) = New DbParameter("@BranchID", BranchID, False)
            ' @@IDENTITY is the last identity value produced in the session, and IsNULL turns a
            ' missing one into 0. CInt converts the numeric scalar to Integer.
            Result = CInt(Db.ExecuteScalar(strSQL, prs, False))
            ' Result briefly holds the new identity so it can be kept in m_ReportID, and is then
            ' overwritten with the success flag.
            m_ReportID = Result
            Result = 1
            LogHelper.SaveToDB(eLogType.Insert, "Thêm mới bản ghi ReportID=" & ReportID.ToString, "", "", "", "")
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)

            CoreLib.Dialogs.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            CoreLib.Dialogs.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Overwrites every column of the row whose ReportID equals this object's ReportID, including
    ''' DateCreate and UserID. Load those properties first (for example through ImportFromDrEx), or
    ''' the stored values are replaced with whatever the object holds. The return value is
    ''' Db.Execute's result, or 0 when an exception is caught.
    ''' </summary>
    Public Function UpdateEx() As Integer
        Dim Result As Integer = 0
        Dim strSQL As String = "UPDATE [bit9Reports] SET " & _
           " ReportGID = @ReportGID, " & _
           " ReportIndex = @ReportIndex, " & _
           " ReportCode = @ReportCode, " & _
           " ReportTitle = @ReportTitle, " & _
           " ReportList = @ReportList, " & _
           " ReportName = @ReportName, " & _
           " ReportSource = @ReportSource, " & _
           " ReportSourceSub = @ReportSourceSub, " & _
           " ReportFile = @ReportFile, " & _
           " ReportGroupID = @ReportGroupID, " & _
           " ReportBody = @ReportBody, " & _
           " ReportReadOnly = @ReportReadOnly, " & _
           " ReportUI = @ReportUI, " & _
           " ReportDescription = @ReportDescription, " & _
           " ReportTag = @ReportTag, " & _
           " DateCreate = @DateCreate, " & _
           " DateModified = @DateModified, " & _
           " UserID = @UserID, " & _
           " BranchID = @BranchID " & _
           " WHERE (ReportID = @ReportID)"
        Try
            ' Twenty slots: @ReportID for the WHERE clause plus the nineteen SET values.
            Dim prs(19) As DbParameter
            prs(0) = New DbParameter("@ReportID", ReportID, False)
            prs(1) = New DbParameter("@ReportGID", ReportGID, False)
            prs(2) = New DbParameter("@ReportIndex", ReportIndex, False)
            prs(3) = New DbParameter("@ReportCode", ReportCode, False)
            prs(4) = New DbParameter("@ReportTitle", Title, False)
            prs(5) = New DbParameter("@ReportList", ReportListString, False)
            prs(6) = New DbParameter("@ReportName", Name, False)
            prs(7) = New DbParameter("@ReportSource", ReportSource, False)
            prs(8) = New DbParameter("@ReportSourceSub", ReportSourceSub, False)
            prs(9) = New DbParameter("@ReportFile", DefinitionFile, False)
            prs(10) = New DbParameter("@ReportGroupID", ReportGroupID, False)
            prs(11) = New DbParameter("@ReportBody", ReportBody, False)
            prs(12) = New DbParameter("@ReportReadOnly", ReportReadOnly, False)
            prs(13) = New DbParameter("@ReportUI", ReportUI, False)
            prs(14) = New DbParameter("@ReportDescription", Description, False)
            prs(15) = New DbParameter("@ReportTag", ReportTag, False)
            prs(16) = New DbParameter("@DateCreate", DateCreate, False)
            prs(17) = New DbParameter("@DateModified", DateModified, False)
            prs(18) = New DbParameter("@UserID", UserID, False)
            prs(19) = New DbParameter("@BranchID", BranchID, False)
            Result = CoreLib.Db.Execute(strSQL, prs, False)
            LogHelper.SaveToDB(eLogType.Update, "Sửa bản ghi ReportID=" & ReportID.ToString, "", "", "", "")
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)

            CoreLib.Dialogs.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            CoreLib.Dialogs.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Counts bit9ReportMain rows whose GroupID equals the argument and returns True when the count
    ''' is above zero. Both a zero count and an exception lead to False.
    ''' </summary>
    Public Function ExistGroup(ByVal GroupID As Integer) As Boolean
        Dim strSQL As String = "SELECT Count(*) FROM [bit9ReportMain] WHERE (GroupID = @ReportID)"
        Try
            Dim prs(0) As DbParameter
            ' The placeholder is named @ReportID but carries the GroupID argument; only the name
            ' has to match the SQL text.
            prs(0) = New DbParameter("@ReportID", GroupID, False)
            Dim result = CoreLib.Db.ExecuteScalar(strSQL, prs, False)
            If CInt(result) > 0 Then Return True
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)

            CoreLib.Dialogs.ThongBao(CoreLib.App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Looks up the stored binary content by ReportName, not by ID, and writes it to a .TMP file.
    ''' The file goes in _OutputDir, or in App.TempFolder when that argument is empty. For example,
    ''' ReportName "Sales" with no directory gives TempFolder\Sales.TMP. The function returns the
    ''' written path, or an empty string when no content is found or an error occurs.
    ''' </summary>
    Public Function DownloadReportFile(ByVal ReportName As String, Optional ByVal _OutputDir As String = "") As String
        Dim OutputFile As String = ""
        Try
            Dim strSQL As String = "SELECT [ReportFileContent] FROM [bit9Reports] WHERE [ReportName] = @ReportName"
            Dim result As Object = CoreLib.Db.ExecuteScalar(strSQL, New DbParameter("@ReportName", ReportName, False), False)
            If DataHelper.IsEmpty(result) Then
                Return String.Empty
            End If

            If _OutputDir = "" Then
                _OutputDir = CoreLib.App.TempFolder
            End If
            OutputFile = Path.Combine(_OutputDir, ReportName)
            ' EndsWith is case-sensitive, so "Sales.TMP" stays as it is while "Sales.tmp" becomes
            ' "Sales.tmp.TMP".
            If Not OutputFile.EndsWith(".TMP") Then OutputFile += ".TMP"

            Dim reportFileContent() As Byte = CType(result, Byte())
            ' FileMode.Create replaces any existing file with the same name, so a repeated
            ' download overwrites the previous copy.
            Using stream As FileStream = New FileStream(OutputFile, FileMode.Create, FileAccess.ReadWrite)
                stream.Write(reportFileContent, 0, reportFileContent.Length)
                stream.Flush()
                stream.Close()
            End Using
        Catch ex As Exception
            OutputFile = ""
            CoreLib.Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return OutputFile
    End Function

    ''' <summary>
    ''' Expands the %ReportDir% token and then looks for a readable definition. It first tries the
    ''' .flxr and then the .xml sibling, loading either as plain XML. Failing those, it tries
    ''' App.ReportExtensionX and then App.ReportExtension as password-protected zip archives. For
    ''' example, "%ReportDir%\Sales.x" uses ReportFolder\Sales.flxr when that file exists. The
    ''' function returns Nothing when no candidate exists or when loading fails, and the wait cursor
    ''' is reset in Finally either way.
    ''' </summary>
    Public Function GetReportList(ByVal _ReportFile As String) As Dictionary(Of String, CoreLib.ReportInfo)
        Try
            Cursor.Current = Cursors.WaitCursor
            _ReportFile = _ReportFile.Replace("%ReportDir%", App.ReportFolder)
            Dim _reportFileExsitsX As Boolean = False
            Dim isRead As Boolean = False
            Dim xmlRpt As New XmlDocument
            xmlRpt.PreserveWhitespace = True

            Dim _reportFlxr As String = Path.ChangeExtension(_ReportFile, ".flxr")
            _reportFileExsitsX = File.Exists(_reportFlxr)
            If _reportFileExsitsX Then
                _ReportFile = _reportFlxr
                _reportFileExsitsX = True
            Else
                'bo bắt buộc phải FRX
                Dim _reportFlxml As String = Path.ChangeExtension(_ReportFile, ".xml")
                _reportFileExsitsX = File.Exists(_reportFlxml)
                If _reportFileExsitsX Then
                    _ReportFile = _reportFlxml
                End If
            End If
            If _reportFileExsitsX Then
                xmlRpt.Load(_ReportFile)
                isRead = True
            End If

            ' This branch runs only when neither the .flxr nor the .xml file exists. _ReportFile
            ' still holds the original path here, so the extension swaps start from it.
            If Not isRead Then
                Dim _reportFileX As String = Path.ChangeExtension(_ReportFile, App.ReportExtensionX)
                _reportFileExsitsX = File.Exists(_reportFileX)
                If _reportFileExsitsX Then
                    _ReportFile = _reportFileX
                    _reportFileExsitsX = True
                Else
                    _reportFileX = Path.ChangeExtension(_ReportFile, App.ReportExtension)
                    _reportFileExsitsX = File.Exists(_reportFileX)
                    If _reportFileExsitsX Then
                        _ReportFile = _reportFileX
                    End If
                End If
                If _reportFileExsitsX Then
                    ' Only the first entry of the archive is read, so the definition XML must be
                    ' stored as entry 0. The password is set after Open and before that entry is
                    ' opened for reading.
                    Using _zip As New C1ZipFile()
                        _zip.Open(_ReportFile)
                        _zip.Password = New FlexConverter().Password

                        Using viewStream As Stream = _zip.Entries(0).OpenReader()
                            xmlRpt = New XmlDocument
                            xmlRpt.PreserveWhitespace = True
                            xmlRpt.Load(viewStream)
                            viewStream.Close()
                            isRead = True
                        End Using
                        _zip.Close()
                    End Using

                End If
            End If

            If isRead AndAlso xmlRpt IsNot Nothing Then
                Dim Result As New Dictionary(Of String, CoreLib.ReportInfo)

                ' Each report name found in the document is processed once. A repeated name is
                ' skipped by ContainsKey, so the first occurrence wins.
                For Each item As String In C1FlexReport.GetReportList(xmlRpt)
                    If Not Result.ContainsKey(item) Then
                        'add to lookup
                        Dim _val As New C1FlexReport
                        ' Each report is fully loaded only to read its ReportInfo Title and
                        ' Subject.
                        _val.Load(xmlRpt, item)

                        Dim rp As New CoreLib.ReportInfo
                        'gan gia tri cac tham so
                        rp.Name = item

                        'Ribbon - ReportInfo - RibbonName - DisplayName
                        rp.DisplayName = IIf(String.IsNullOrEmpty(_val.ReportInfo.Title), item.Replace("BITr", "").Replace("rpt", ""), _val.ReportInfo.Title)

                        'Ribbon - ReportInfo - StaticName - Tên báo cáo (Title)
                        rp.Title = IIf(String.IsNullOrEmpty(_val.ReportInfo.Title), item.Replace("BITr", "").Replace("rpt", ""), _val.ReportInfo.Title)

                        'Ribbon - ReportInfo - Description - Mô tả (Subject)
                        rp.Description = _val.ReportInfo.Subject

                        'them gia tri vao lookup
                        Result.Add(item, rp)
                    End If
                Next
                Return Result
            End If

            ' Reached when none of the candidate files exists, so nothing was loaded.
            Return Nothing
        Catch ex As Exception
            CoreLib.Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Finally
            Cursor.Current = Cursors.Default
        End Try
        ' Reached only after an exception has been shown to the user.
        Return Nothing
    End Function

    ''' <summary>
    ''' Exposes m_ReportInfoList. GetReportList returns its dictionary to the caller without storing
    ''' it in this field.
    ''' </summary>
    Public ReadOnly Property ReportInfoList() As Dictionary(Of String, CoreLib.ReportInfo)
        Get
            Return m_ReportInfoList
        End Get
    End Property

    ''' <summary>
    ''' Sets ReportList and stamps DateModified with the current time for the given ID. An empty ID
    ''' returns False without touching the database. The function returns True whenever the
    ''' statement runs without an exception, even if no row matched. Errors are written only to the
    ''' log file, with no dialog.
    ''' </summary>
    Public Function UpdateReportList(ByVal ReportList As String, ByVal ReportID As String) As Boolean
        If ReportID.IsEmpty Then
            Return False
        End If
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim strSQL As String = "UPDATE [bit9Reports] SET [ReportList] = @ReportList, DateModified = @DateModified " & _
                " WHERE [ReportID] = @ReportID"
            Dim prs(2) As DbParameter
            prs(0) = New DbParameter("@ReportList", ReportList, False)
            prs(1) = New DbParameter("@ReportID", ReportID, False)
            prs(2) = New DbParameter("@DateModified", DateTime.Now, False)
            Db.Execute(strSQL, prs, False)
            Return True
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads the whole file into a byte array and stores it in ReportFileContent, the column that
    ''' DownloadReportFile later writes back out. It returns False for an empty ID, a missing file
    ''' or any exception. A file longer than Integer.MaxValue bytes makes CInt throw, which ends in
    ''' the Catch.
    ''' </summary>
    Public Function UpdateFileContent(ByVal ReportFile As String, ByVal ReportID As String) As Boolean
        If ReportID.IsEmpty OrElse Not File.Exists(ReportFile) Then
            Return False
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim _fs As FileStream = Nothing
        Dim _fi As FileInfo
        Dim _data() As Byte = Nothing
        Try
            _fs = New FileStream(ReportFile, FileMode.Open, FileAccess.Read)
            _fi = New FileInfo(ReportFile)
            ReDim _data(CInt(_fi.Length))
            Dim _br As New BinaryReader(_fs)
            _data = _br.ReadBytes(CInt(_fi.Length))
            ' The stream is closed here once reading is done. Finally closes it again so it is
            ' also released when an exception occurs before this point, and closing an already
            ' closed FileStream has no effect.
            _fs.Close()

            Dim strSQL As String = "UPDATE [bit9Reports] SET [ReportFileContent] = @ReportFileContent, " & _
                "DateModified = @DateModified WHERE [ReportID] = @ReportID"
            Dim prs(2) As DbParameter
            prs(0) = New DbParameter("@ReportFileContent", _data, False)
            prs(1) = New DbParameter("@ReportID", ReportID, False)
            prs(2) = New DbParameter("@DateModified", DateTime.Now, False)
            Db.Execute(strSQL, prs, False)
            Return True
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Finally
            If _fs IsNot Nothing Then _fs.Close()
            _fs = Nothing
            _fi = Nothing
            _data = Nothing
            Cursor.Current = Cursors.Default
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads the file as text and stores it in the ReportBody column for the given ID, stamping
    ''' DateModified. The local ReportBody hides the class property, so this object's ReportBody is
    ''' left unchanged. Failures are logged only, with no dialog, and return False.
    ''' </summary>
    Public Function UpdateReportBody(ByVal ReportFile As String, ByVal ReportID As String) As Boolean
        If ReportID.IsEmpty OrElse Not File.Exists(ReportFile) Then
            Return False
        End If
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim ReportBody As String = My.Computer.FileSystem.ReadAllText(ReportFile)
            Dim strSQL As String = "UPDATE [bit9Reports] SET [ReportBody] = @ReportBody, DateModified = @DateModified " & _
                " WHERE [ReportID] = @ReportID"
            Dim prs(2) As DbParameter
            prs(0) = New DbParameter("@ReportBody", ReportBody, False)
            prs(1) = New DbParameter("@ReportID", ReportID, False)
            prs(2) = New DbParameter("@DateModified", DateTime.Now, False)
            Db.Execute(strSQL, prs, False)
            Return True
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Writes the string ReportGroup column, which is separate from the ReportGroupID column used
    ''' by InsertEx and UpdateEx. It records the current session user in UserID and the current time
    ''' in DateModified. This object's properties are not changed, and the function returns
    ''' Db.Execute's result or 0 after an exception.
    ''' </summary>
    Public Function ChangeGroup(ByVal ReportID As Integer, ByVal ReportGroup As String) As Integer
        Dim Result As Integer = 0
        Dim strSQL As String = "UPDATE [bit9Reports] SET " & _
            " ReportGroup = @ReportGroup, " & _
            " UserID = @UserID, " & _
            " DateModified = @DateModified  WHERE (ReportID = @ReportID)"
        Try
            Dim prs(3) As DbParameter
            prs(0) = New DbParameter("@ReportGroup", ReportGroup, False)
            prs(1) = New DbParameter("@UserID", SessionHelper.UserID, False)
            prs(2) = New DbParameter("@ReportID", ReportID, False)
            prs(3) = New DbParameter("@DateModified", DateTime.Now, False)
            Result = Db.Execute(strSQL, prs, False)
            LogHelper.SaveToDB(eLogType.Update, "Chuyen nhom ReportID=" & ReportID.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)

            Dialogs.ThongBao(CoreLib.App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Dialogs.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Read-only access to m_Report; this file assigns no value to it.
    ''' </summary>
    Public ReadOnly Property Report() As C1FlexReport
        Get
            Return m_Report
        End Get
    End Property

#Region "Report config"
    'report Config List
    Public Property HashOfVars() As Hashtable
        Get
            Return m_HashOfVars
        End Get
        Set(ByVal Value As Hashtable)
            ' The setter stores the caller's Hashtable reference itself, so later changes made
            ' through either reference are visible to both.
            m_HashOfVars = Value
        End Set
    End Property

#End Region

End Class
