' Maps one row of the bit1NguonLucDVTQD table (an ID, two integer keys ID_NL and ID_DVT, and a
' decimal TY_LE) to an object and moves it to and from the database through the shared Db helper.
' Load and ImportFromDR fill the fields from a row and ResetValue zeroes them. Insert, Update and
' Delete write the current field values back, and Insert stores the new identity in ID. Load,
' Delete and Exist fall back to the object's own ID when no positive ID is passed. The writing
' methods log, alert, record an action log entry and rethrow on failure, while
' LoadDonViTinhQuyDoiList serves a stored-procedure result through a change-tracked cache.
Imports TELDARA.CoreLib
Imports System.Windows.Forms
Imports System.Drawing
Public Class NguonLucDVTQDClass
#Region "Define fields"
   ''' <summary>
   ''' Zero means the object holds no saved record. Insert sets it from the new identity, and Load,
   ''' Delete and Exist read it when called without a positive argument.
   ''' </summary>
   Private mID As Integer = 0
   Private mID_NL As Integer = 0
   Private mID_DVT As Integer = 0
   Private mTY_LE As Decimal = 0
#End Region

#Region "Define constructor"
   Sub New()
   End Sub

   ''' <summary>
   ''' Fills the fields directly without touching the database, so the object can then be passed to
   ''' Insert or Update.
   ''' </summary>
   Sub New(_ID As Integer,
           _ID_NL As Integer,
           _ID_DVT As Integer,
           _TY_LE As Decimal)
      mID = _ID
      mID_NL = _ID_NL
      mID_DVT = _ID_DVT
      mTY_LE = _TY_LE
   End Sub
#End Region

#Region "Define properties"
   Public Property ID As Integer
      Get
         Return mID
      End Get
      Set(value As Integer)
         mID = value
      End Set
   End Property

   Public Property ID_NL As Integer
      Get
         Return mID_NL
      End Get
      Set(value As Integer)
         mID_NL = value
      End Set
   End Property

   Public Property ID_DVT As Integer
      Get
         Return mID_DVT
      End Get
      Set(value As Integer)
         mID_DVT = value
      End Set
   End Property

   Public Property TY_LE As Decimal
      Get
         Return mTY_LE
      End Get
      Set(value As Decimal)
         mTY_LE = value
      End Set
   End Property

#End Region

#Region "Define Function Load"
   ''' <summary>
   ''' Load single record from database
   ''' </summary>
   Public Sub Load(Optional _ID As Integer = 0)
      Dim strSQL As String = "SELECT * FROM [bit1NguonLucDVTQD] WHERE (ID = @ID)"
      Try
         Dim Params(0) As DbParameter
         ' IIf picks the argument only when it is positive, so Load(0) on an object whose ID is 7
         ' reads row 7. IIf evaluates both branches and returns Object, which DbParameter accepts.
         Params(0) = New DbParameter("@ID", IIf(_ID > 0, _ID, ID), False)
         Dim dt As DataTable = Db.LoadTable(strSQL, Params, False)
         If dt.Rows.Count > 0 Then
            ImportFromDR(dt.Rows(0))
         Else
            ' A missing row zeroes every field, including ID, so a later Update or Delete without
            ' an argument targets ID 0.
            ResetValue()
         End If
      Catch ex As Exception
         LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
         ' Errors are logged and shown but not rethrown, so the caller sees only the unchanged or
         ' partly filled object.
         Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
      End Try
   End Sub
#End Region

#Region "Define Function LoadTable"
   ''' <summary>
   ''' Return datatable with all record from database
   ''' </summary>
   Public Function LoadTable() As DataTable
      Dim strSQL As String = "Select * FROM [bit1NguonLucDVTQD]"
      Dim dt As DataTable = Nothing
      Try
         dt = Db.LoadTable(strSQL, False)
      Catch ex As Exception
         LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
         Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
      End Try
      ' Returns Nothing if loading failed, because dt keeps its initial value when the exception
      ' is caught.
      Return dt
   End Function
#End Region

#Region "Define Function Insert"
   ''' <summary>
   ''' Insert new record to database
   ''' </summary>
   Public Function Insert() As Integer
      Dim ret As Integer = 0
      Dim strSQL As String = _
         "INSERT INTO [bit1NguonLucDVTQD] (ID_NL, ID_DVT, TY_LE) " & _
         " VALUES (@ID_NL, @ID_DVT, @TY_LE);" & _
      "Select IsNULL(@@IDENTITY,0)"
      Try
         Dim Params(2) As DbParameter
         Params(0) = New DbParameter("@ID_NL", ID_NL, False)
         Params(1) = New DbParameter("@ID_DVT", ID_DVT, False)
         Params(2) = New DbParameter("@TY_LE", TY_LE, False)
         ' CInt converts the scalar, which holds the identity value, to an integer for the
         ' object's ID.
         ret = CInt(Db.ExecuteScalar(strSQL, Params, False))
         mID = ret
         ' The return value becomes 1 on success, not the new key. Callers read the key from ID.
         ret = 1
         LogHelper.SaveToDB(ActionLogType.Insert, "Thêm mới bản ghi ID=" + ID.ToString, "", "", "", "")
      Catch ex As Exception
         LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
         Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
         ' The rethrow keeps only the message, so the original stack trace and exception type are
         ' lost to the caller. The Return below is reached only on success.
         Throw New Exception(ex.Message)
      End Try
      Return ret
   End Function
#End Region

#Region "Define Function Update"
   ''' <summary>
   ''' Update record value to database if exists
   ''' </summary>
   Public Function Update() As Integer
      Dim ret As Integer = 0
      Dim strSQL As String = _
         "UPDATE [bit1NguonLucDVTQD] Set " & _
         " ID_NL = @ID_NL, " & _
         " ID_DVT = @ID_DVT, " & _
         " TY_LE = @TY_LE " & _
      " WHERE (ID = @ID)"
      Try
         Dim Params(3) As DbParameter
         ' Every column is written from the current fields, so the object should be loaded or
         ' fully set first or the other columns are overwritten with zeros.
         Params(0) = New DbParameter("@ID", ID, False)
         Params(1) = New DbParameter("@ID_NL", ID_NL, False)
         Params(2) = New DbParameter("@ID_DVT", ID_DVT, False)
         Params(3) = New DbParameter("@TY_LE", TY_LE, False)
         ret = Db.Execute(strSQL, Params, False)
         ' The action log entry is written whatever Db.Execute returned, even when no row matched
         ' the ID.
         LogHelper.SaveToDB(ActionLogType.Updated, "Sửa bản ghi ID=" + ID.ToString, "", "", "", "")

      Catch ex As Exception
         LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
         Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
         Throw New Exception(ex.Message)
      End Try
      Return ret
   End Function
#End Region

#Region "Define Function Delete"
   ''' <summary>
   ''' Delete a record from database
   ''' </summary>
   Public Function Delete(Optional _ID As Integer = 0) As Integer
      Dim ret As Integer = 0
      Dim strSQL As String = "DELETE FROM [bit1NguonLucDVTQD] WHERE (ID = @ID)"
      Try
         Dim Params(0) As DbParameter
         Params(0) = New DbParameter("@ID", IIf(_ID > 0, _ID, ID), False)
         ret = Db.Execute(strSQL, Params, False)
         ' The ID is chosen again with IIf and wrapped in CInt, because IIf returns Object and the
         ' log text needs the same ID that was deleted.
         LogHelper.SaveToDB(ActionLogType.Delete, "Xóa bản ghi ID=" + CInt(IIf(_ID > 0, _ID, ID)).ToString, "", "", "", "")


      Catch ex As Exception
         LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
         Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
         Throw New Exception(ex.Message)
      End Try
      Return ret
   End Function
#End Region

#Region "Define Function Exist"
   ''' <summary>
   ''' Check record value is exists to database
   ''' </summary>
   Public Function Exist(Optional _ID As Integer = 0) As Boolean
      Dim strSQL As String = "Select Count(*) FROM [bit1NguonLucDVTQD] WHERE (ID = @ID)"
      Try
         Dim Params(0) As DbParameter
         Params(0) = New DbParameter("@ID", IIf(_ID > 0, _ID, ID), False)
         ' Any count above zero means the record exists. An exception is caught and falls through
         ' to Return False, so a database error reads the same as "not found".
         If CInt(Db.ExecuteScalar(strSQL, Params, False)) > 0 Then
            Return True
         End If
      Catch ex As Exception
         LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
         Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
      End Try
      Return False
   End Function

   Public Function ExistExID(Optional ExID As Integer = 0) As Boolean
      Dim strSQL As String = "Select Count(*) FROM [bit1NguonLucDVTQD] WHERE (ID <> @ID)"
      Try
         Dim Params(0) As DbParameter
         Params(0) = New DbParameter("@ID", ExID, False)
         ' Returns True as soon as any row has an ID different from ExID.
         If CInt(Db.ExecuteScalar(strSQL, Params, False)) > 0 Then
            Return True
         End If
      Catch ex As Exception
         LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
         Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
      End Try
      Return False
   End Function
#End Region

#Region "Define function ImportFromDR"
   ''' <summary>
   ''' Import value from DataRow
   ''' </summary>
   Public Sub ImportFromDR(ByVal drbit1NguonLucDVTQD As DataRow)
      Try
         ' Each DBNull column becomes 0. Assignments run in order, so if a column is missing, the
         ' fields before it are already set when the exception is caught.
         If Not IsDBNull(drbit1NguonLucDVTQD("ID")) Then ID = CInt(drbit1NguonLucDVTQD("ID")) Else ID = 0
         If Not IsDBNull(drbit1NguonLucDVTQD("ID_NL")) Then ID_NL = CInt(drbit1NguonLucDVTQD("ID_NL")) Else ID_NL = 0
         If Not IsDBNull(drbit1NguonLucDVTQD("ID_DVT")) Then ID_DVT = CInt(drbit1NguonLucDVTQD("ID_DVT")) Else ID_DVT = 0
         If Not IsDBNull(drbit1NguonLucDVTQD("TY_LE")) Then TY_LE = CDec(drbit1NguonLucDVTQD("TY_LE")) Else TY_LE = 0

      Catch ex As Exception
         LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
         Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
      End Try
   End Sub
#End Region

#Region "Define function ResetValue"
   ''' <summary>
   ''' Reset value of class
   ''' </summary>
   Public Sub ResetValue()
      Try
         ' Goes through the properties rather than the fields, which gives the same result because
         ' the setters only assign.
         ID = 0
         ID_NL = 0
         ID_DVT = 0
         TY_LE = 0

      Catch ex As Exception
         LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
         Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
      End Try
   End Sub
#End Region

#Region "Define custom function"
    Public Function LoadDonViTinhQuyDoiList() As DataTable
        Dim strSQL As String = "spNguonLucDonViTinhQuyDoiList"
        Dim strTableName As String = "bit1NguonLucDVTQD"
        ' The cache key is the hash of the procedure name, so every call to this method shares one
        ' cache entry.
        Dim key As String = CStr(strSQL.GetHashCode)
        Dim dt As DataTable = Nothing

        ' A nonzero result from CompareChanged means the table is treated as changed, so the list
        ' is reloaded from the stored procedure and the cache entry is marked as current.
        If Db.CompareChanged(key, strTableName) <> 0 Then
            dt = Db.SelectTableSP(strSQL, False)
            DefaultCache.SetCache(key, dt)
            DefaultCache.CommitChanged(key)
        Else
            dt = CType(DefaultCache.GetCache(key), DataTable)
            ' The entry can be absent even when nothing changed, for example after eviction, so it
            ' is reloaded and cached again.
            If dt Is Nothing Then
                dt = Db.SelectTableSP(strSQL, False)
                DefaultCache.SetCache(key, dt)
                DefaultCache.CommitChanged(key)
            End If
        End If
        If dt IsNot Nothing Then
            ' Clears any row filter on the default view so that, if the cache hands back the same
            ' table object, a filter left by an earlier caller does not hide rows.
            dt.DefaultView.RowFilter = ""
        End If
        Return dt
    End Function
#End Region

End Class
