' Maps rows of the bit2Images table to an object and back. The fields hold one file record: Load
' and ImportFromDR fill them from a DataRow, Insert and Update send them as named parameters, and
' Delete, Exist, checkID and the ExistExID overloads query by id or file name. Load, Delete and
' Exist take an optional id and fall back to the FileID property when it is zero or negative, so a
' caller can set or load a record first and then act on it. Each database method catches its own
' exceptions, logs them through LogService and passes the message to Fx.ThongBao instead of
' rethrowing. Insert stores the new identity in FileID, so a later Update or Delete acts on the
' row just created.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class NguonLucImagesClass
#Region "Module level variables"

    ''' <summary>
    ''' 0 stands for "no record": it is the value after construction, after ResetValue, and after
    ''' ImportFromDR reads a DBNull id.
    ''' </summary>
    Private mFileID As Int32 = 0
    Private mFilePath As String = ""
    Private mFileName As String = ""
    Private mFileType As String = ""
    ''' <summary>
    ''' Stays Nothing until content is assigned or read from a non-null FileContent column; Insert
    ''' and Update pass whatever it holds.
    ''' </summary>
    Private mFileContent As Byte() = Nothing
    ''' <summary>
    ''' Kept as text and written to the FileSize column unchanged; nothing here derives it from the
    ''' length of FileContent.
    ''' </summary>
    Private mFileSize As String = ""
    Private mFileAttribute As String = ""
    Private mFileDescription As String = ""
    Private mStatusID As Int32 = 0
    Private mCategoryID As Int32 = 0
    Private mOwnerID As Int32 = 0
    ''' <summary>
    ''' Nothing for a Date is its default value, DateTime.MinValue, not a null, so an unset date is
    ''' still written by Insert and Update.
    ''' </summary>
    Private mDateCreated As Date = Nothing
    Private mDateModified As Date = Nothing

#End Region

#Region "Properties"

    Public Property FileID As Int32
        Get
            Return mFileID
        End Get
        Set(ByVal Value As Int32)
            mFileID = Value
        End Set
    End Property

    Public Property FilePath As String
        Get
            Return mFilePath
        End Get
        Set(ByVal Value As String)
            mFilePath = Value
        End Set
    End Property

    Public Property FileName As String
        Get
            Return mFileName
        End Get
        Set(ByVal Value As String)
            mFileName = Value
        End Set
    End Property

    Public Property FileType As String
        Get
            Return mFileType
        End Get
        Set(ByVal Value As String)
            mFileType = Value
        End Set
    End Property

    Public Property FileContent As Byte()
        Get
            Return mFileContent
        End Get
        Set(ByVal Value As Byte())
            mFileContent = Value
        End Set
    End Property

    Public Property FileSize As String
        Get
            Return mFileSize
        End Get
        Set(ByVal Value As String)
            mFileSize = Value
        End Set
    End Property

    Public Property FileAttribute As String
        Get
            Return mFileAttribute
        End Get
        Set(ByVal Value As String)
            mFileAttribute = Value
        End Set
    End Property

    Public Property FileDescription As String
        Get
            Return mFileDescription
        End Get
        Set(ByVal Value As String)
            mFileDescription = Value
        End Set
    End Property

    Public Property StatusID As Int32
        Get
            Return mStatusID
        End Get
        Set(ByVal Value As Int32)
            mStatusID = Value
        End Set
    End Property

    Public Property CategoryID As Int32
        Get
            Return mCategoryID
        End Get
        Set(ByVal Value As Int32)
            mCategoryID = Value
        End Set
    End Property

    Public Property OwnerID As Int32
        Get
            Return mOwnerID
        End Get
        Set(ByVal Value As Int32)
            mOwnerID = Value
        End Set
    End Property

    Public Property DateCreated As Date
        Get
            Return mDateCreated
        End Get
        Set(ByVal Value As Date)
            mDateCreated = Value
        End Set
    End Property

    Public Property DateModified As Date
        Get
            Return mDateModified
        End Get
        Set(ByVal Value As Date)
            mDateModified = Value
        End Set
    End Property

#End Region

#Region "Constuctors"

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Copies each argument straight into its field with no checks; the byte array is stored by
    ''' reference, so later changes to the caller's array show through FileContent.
    ''' </summary>
    Public Sub New( _
                        ByVal _FileID As Int32, _
                           ByVal _FilePath As String, _
                           ByVal _FileName As String, _
                           ByVal _FileType As String, _
                           ByVal _FileContent As Byte(), _
                           ByVal _FileSize As String, _
                           ByVal _FileAttribute As String, _
                           ByVal _FileDescription As String, _
                           ByVal _StatusID As Int32, _
                           ByVal _CategoryID As Int32, _
                           ByVal _OwnerID As Int32, _
                           ByVal _DateCreated As Date, _
                           ByVal _DateModified As Date _
                       )

        mFileID = _FileID
        mFilePath = _FilePath
        mFileName = _FileName
        mFileType = _FileType
        mFileContent = _FileContent
        mFileSize = _FileSize
        mFileAttribute = _FileAttribute
        mFileDescription = _FileDescription
        mStatusID = _StatusID
        mCategoryID = _CategoryID
        mOwnerID = _OwnerID
        mDateCreated = _DateCreated
        mDateModified = _DateModified

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' With _FileID = 12 the query uses 12; with no argument it uses the current FileID. A matching
    ''' row fills every field, no row calls ResetValue so FileID drops to 0, and an exception from
    ''' Db.LoadTable leaves the fields as they were.
    ''' </summary>
    Public Sub Load(Optional ByVal _FileID As Int32 = 0)
        Dim SQL As String = "SELECT * FROM [bit2Images] WHERE (FileID = @FileID)"
        Try
            Dim _db As DbParameter() = {New DbParameter("@FileID", IIf(_FileID > 0, _FileID, FileID))}
            Dim dt As DataTable = Db.LoadTable(SQL, _db)
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row, image bytes included, or Nothing when an exception was caught, so callers
    ''' must check for Nothing before using the table.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim SQL As String = "SELECT * FROM [bit2Images]"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(SQL)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return dt
    End Function

    Public Function Insert() As Int32
        Dim _Result As Int32 = 0
        Dim SQL As String = "INSERT INTO [bit2Images] (FilePath, FileName, FileType, FileContent, FileSize, FileAttribute, FileDescription, StatusID, CategoryID, OwnerID, DateCreated, DateModified) " _
                            & " VALUES (@FilePath, @FileName, @FileType, @FileContent, @FileSize, @FileAttribute, @FileDescription, @StatusID, @CategoryID, @OwnerID, @DateCreated, @DateModified);" _
                            & "SELECT IsNULL(@@IDENTITY,0)"
        Try
            Dim _db As DbParameter() = {New DbParameter("@FilePath", FilePath) _
                            , New DbParameter("@FileName", FileName) _
                            , New DbParameter("@FileType", FileType) _
                            , New DbParameter("@FileContent", FileContent) _
                            , New DbParameter("@FileSize", FileSize) _
                            , New DbParameter("@FileAttribute", FileAttribute) _
                            , New DbParameter("@FileDescription", FileDescription) _
                            , New DbParameter("@StatusID", StatusID) _
                            , New DbParameter("@CategoryID", CategoryID) _
                            , New DbParameter("@OwnerID", OwnerID) _
                            , New DbParameter("@DateCreated", DateCreated) _
                            , New DbParameter("@DateModified", DateModified) _
                            }
            ' The scalar result is converted implicitly to Int32, so the identity column must fit
            ' in that range.
            _Result = Db.ExecuteScalar(SQL, _db)
            ' Set before the log call, so the logged message and later Update or Delete calls use
            ' the new id; if SaveToDB then throws, the method still returns 1 with the new id in
            ' place.
            mFileID = _Result
            _Result = 1
            ' Passes the number 21 and a text that includes the new FileID to LogHelper.SaveToDB.
            LogHelper.SaveToDB(21, "Thêm mới bản ghi FileID=" & FileID.ToString)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' Every column except FileID is overwritten, DateCreated included, so the object should hold
    ''' the stored row, for example through Load, before fields are changed and Update is called.
    ''' Otherwise default values such as DateTime.MinValue replace the stored ones.
    ''' </summary>
    Public Function Update() As Int32
        Dim _Result As Int32 = 0
        Dim SQL As String = "UPDATE [bit2Images] SET " _
                            & " FilePath = @FilePath, " _
                            & " FileName = @FileName, " _
                            & " FileType = @FileType, " _
                            & " FileContent = @FileContent, " _
                            & " FileSize = @FileSize, " _
                            & " FileAttribute = @FileAttribute, " _
                            & " FileDescription = @FileDescription, " _
                            & " StatusID = @StatusID, " _
                            & " CategoryID = @CategoryID, " _
                            & " OwnerID = @OwnerID, " _
                            & " DateCreated = @DateCreated, " _
                            & " DateModified = @DateModified " _
                            & " WHERE (FileID = @FileID)"
        Try
            Dim _db As DbParameter() = {New DbParameter("@FileID", FileID) _
                            , New DbParameter("@FilePath", FilePath) _
                            , New DbParameter("@FileName", FileName) _
                            , New DbParameter("@FileType", FileType) _
                            , New DbParameter("@FileContent", FileContent) _
                            , New DbParameter("@FileSize", FileSize) _
                            , New DbParameter("@FileAttribute", FileAttribute) _
                            , New DbParameter("@FileDescription", FileDescription) _
                            , New DbParameter("@StatusID", StatusID) _
                            , New DbParameter("@CategoryID", CategoryID) _
                            , New DbParameter("@OwnerID", OwnerID) _
                            , New DbParameter("@DateCreated", DateCreated) _
                            , New DbParameter("@DateModified", DateModified) _
                            }
            ' Returns whatever Db.Execute gives back, or 0 when an exception was caught.
            _Result = Db.Execute(SQL, _db)
            LogHelper.SaveToDB(31, "Sửa bản ghi FileID=" & FileID.ToString)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' Uses the same id fallback as Load: Delete(9) removes row 9, and Delete() removes the row
    ''' whose id is the current FileID. The fields are not reset afterwards, so the object still
    ''' holds the deleted record's values.
    ''' </summary>
    Public Function Delete(Optional ByVal _FileID As Int32 = 0) As Int32
        Dim _Result As Int32 = 0
        Dim SQL As String = "DELETE FROM [bit2Images] WHERE (FileID = @FileID)"
        Try
            Dim _db As DbParameter() = {New DbParameter("@FileID", IIf(_FileID > 0, _FileID, FileID))}
            _Result = Db.Execute(SQL, _db)
            ' Repeats the IIf so the logged id is the one actually used in the DELETE, not always
            ' FileID.
            LogHelper.SaveToDB(40, "Xóa bản ghi FileID=" & IIf(_FileID > 0, _FileID, FileID).ToString)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' True only when the count is above zero; a missing row and a caught exception both give
    ''' False, so the two cannot be told apart from the result.
    ''' </summary>
    Public Function Exist(Optional ByVal _FileID As Int32 = 0) As Boolean
        Dim SQL As String = "SELECT Count(*) FROM [bit2Images] WHERE (FileID = @FileID)"
        Try
            Dim _db As DbParameter() = {New DbParameter("@FileID", IIf(_FileID > 0, _FileID, FileID))}
            If CInt(Db.ExecuteScalar(SQL, _db)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Counts rows whose FileID differs from the argument, so it is True whenever the table holds
    ''' any row other than that id. With the default 0 it is True as soon as any row has a non-zero
    ''' FileID.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExFileID As Int32 = 0) As Boolean
        Dim SQL As String = "SELECT Count(*) FROM [bit2Images] WHERE (FileID <> @FileID)"
        Try
            Dim _db As DbParameter() = {New DbParameter("@FileID", ExFileID)}
            If CInt(Db.ExecuteScalar(SQL, _db)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Needs all thirteen columns to be present in the row. Each DBNull maps to the same default
    ''' that ResetValue uses. Fields are assigned in order, so if a column is missing or a value
    ''' will not convert, the exception is caught after the earlier fields are already overwritten
    ''' and the later ones are left unchanged.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2Images As DataRow)
        Try
            If Not IsDBNull(drbit2Images("FileID")) Then
                ' Relies on implicit conversion from the column's Object value to the property
                ' type, so a column whose type does not convert throws here and is handled by the
                ' catch.
                FileID = drbit2Images("FileID")
            Else
                FileID = 0
            End If
            If Not IsDBNull(drbit2Images("FilePath")) Then
                FilePath = drbit2Images("FilePath")
            Else
                FilePath = ""
            End If
            If Not IsDBNull(drbit2Images("FileName")) Then
                FileName = drbit2Images("FileName")
            Else
                FileName = ""
            End If
            If Not IsDBNull(drbit2Images("FileType")) Then
                FileType = drbit2Images("FileType")
            Else
                FileType = ""
            End If
            If Not IsDBNull(drbit2Images("FileContent")) Then
                FileContent = drbit2Images("FileContent")
            Else
                FileContent = Nothing
            End If
            If Not IsDBNull(drbit2Images("FileSize")) Then
                FileSize = drbit2Images("FileSize")
            Else
                FileSize = ""
            End If
            If Not IsDBNull(drbit2Images("FileAttribute")) Then
                FileAttribute = drbit2Images("FileAttribute")
            Else
                FileAttribute = ""
            End If
            If Not IsDBNull(drbit2Images("FileDescription")) Then
                FileDescription = drbit2Images("FileDescription")
            Else
                FileDescription = ""
            End If
            If Not IsDBNull(drbit2Images("StatusID")) Then
                StatusID = drbit2Images("StatusID")
            Else
                StatusID = 0
            End If
            If Not IsDBNull(drbit2Images("CategoryID")) Then
                CategoryID = drbit2Images("CategoryID")
            Else
                CategoryID = 0
            End If
            If Not IsDBNull(drbit2Images("OwnerID")) Then
                OwnerID = drbit2Images("OwnerID")
            Else
                OwnerID = 0
            End If
            If Not IsDBNull(drbit2Images("DateCreated")) Then
                DateCreated = drbit2Images("DateCreated")
            Else
                DateCreated = Nothing
            End If
            If Not IsDBNull(drbit2Images("DateModified")) Then
                DateModified = drbit2Images("DateModified")
            Else
                DateModified = Nothing
            End If

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the same values the field initializers give a new instance; Load calls it when no
    ''' row matches.
    ''' </summary>
    Public Sub ResetValue()
        Try
            FileID = 0
            FilePath = ""
            FileName = ""
            FileType = ""
            FileContent = Nothing
            FileSize = ""
            FileAttribute = ""
            FileDescription = ""
            StatusID = 0
            CategoryID = 0
            OwnerID = 0
            DateCreated = Nothing
            DateModified = Nothing

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the FileID of a row whose FileName equals the argument, or 0 when an exception is
    ''' caught. With no ORDER BY, the database chooses which id comes back when several rows share
    ''' the name.
    ''' </summary>
    Public Function checkID(ByVal _FileName As String) As Integer
        Dim SQL As String = "SELECT top 1 FileID FROM [bit2Images] WHERE FileName=@FileName"
        Try
            Dim _db As DbParameter() = {New DbParameter("@FileName", _FileName)}
            ' The scalar result is converted implicitly to Integer on return.
            Return Db.ExecuteScalar(SQL, _db)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return 0
    End Function
    Public Function ExistExID(ByVal _FileName As String, Optional ByVal ExFileID As Int32 = 0) As Boolean
        Dim SQL As String = "SELECT Count(*) FROM [bit2Images] WHERE FileName=@FileName" & IIf(ExFileID <> 0, " AND FileID <> @FileID", "")
        Try
            ' @FileID is always passed, even when ExFileID is 0 and the SQL text contains no
            ' placeholder for it.
            Dim _db As DbParameter() = {New DbParameter("@FileName", _FileName), New DbParameter("@FileID", ExFileID)}
            If CInt(Db.ExecuteScalar(SQL, _db)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function
#End Region
End Class
