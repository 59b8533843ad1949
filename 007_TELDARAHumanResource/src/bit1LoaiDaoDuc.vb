' Holds one row made of ID_DDUC, MA_DDUC and TEN_DDUC and moves it between the object and the
' database, using the SQL query texts and SQLParam parameter names. Load reads the first matching
' row into the fields through ImportFromDR, or clears them with ResetValue when no row comes back.
' Insert and Update send the current fields, and Insert then writes the new key back into ID_DDUC.
' Methods that take an optional ID_DDUC use it only when it is above zero and otherwise use the
' object's own ID_DDUC. Each data method logs and alerts its errors, but only Insert, Update and
' Delete rethrow them.
Imports System.Data
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class bit1LoaiDaoDuc
	'local variable(s) to hold property value(s)
	Private mvarID_DDUC As Integer 'local copy
	Private mvarMA_DDUC As String 'local copy
	Private mvarTEN_DDUC As String 'local copy
#Region "Contructor"
       Public Sub New()
           Me.mvarID_DDUC = 0
           Me.mvarMA_DDUC = ""
           Me.mvarTEN_DDUC = ""
       End Sub
       ''' <summary>
       ''' The values are stored as given, with no checks, so an ID of 0 here behaves like an
       ''' unloaded object.
       ''' </summary>
       Public Sub New(ByVal ID_DDUC As Integer, ByVal MA_DDUC As String, ByVal TEN_DDUC As String)
           Me.mvarID_DDUC = ID_DDUC
           Me.mvarMA_DDUC = MA_DDUC
           Me.mvarTEN_DDUC = TEN_DDUC
       End Sub
#End Region
#Region "Properties"
       Public Property ID_DDUC() As Integer
           Get

               ID_DDUC = mvarID_DDUC

           End Get
           Set(ByVal value As Integer)

               mvarID_DDUC = value

           End Set
       End Property
       Public Property MA_DDUC() As String
           Get

               MA_DDUC = mvarMA_DDUC

           End Get
           Set(ByVal value As String)

               mvarMA_DDUC = value

           End Set
       End Property
       Public Property TEN_DDUC() As String
           Get

               TEN_DDUC = mvarTEN_DDUC

           End Get
           Set(ByVal value As String)

               mvarTEN_DDUC = value

           End Set
       End Property
#End Region
       'method(s)
#Region "Method(s)"
       Public Sub Load(Optional ByVal ID_DDUC As Integer = 0)
           Dim oData As DataTable
           Dim sSQL As String = SQL.bit1LoaiDaoDuc_Load
           Try
               Dim params(0) As DbParameter
               ' For example, Load(7) queries 7, while Load(), Load(0) or Load(-3) query
               ' Me.ID_DDUC. IIf returns Object, so the parameter value is boxed.
               params(0) = New DbParameter(SQLParam.ID_DDUC, IIf(ID_DDUC > 0, ID_DDUC, Me.ID_DDUC), False)
               oData = Db.LoadTable(sSQL, params, False)
               ' Only the first row is read, even if the query returns several.
               If oData.Rows.Count > 0 Then
                   ImportFromDR(oData.Rows(0))
               Else
                   ' When no row matches, the fields are cleared, so ID_DDUC becomes 0 even if a
                   ' positive ID was requested. If an exception occurs instead, the fields keep
                   ' their earlier values.
                   ResetValue()
               End If
           Catch ex As Exception
               LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
               Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
           End Try
       End Sub
       Public Function LoadTable() As DataTable
           Dim data As DataTable
           Dim sSQL As String
           sSQL = SQL.bit1LoaiDaoDuc_LoadTable
           Try
               data = Db.LoadTable(sSQL, False)
           Catch ex As Exception
               LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
               Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
           End Try
           ' If loading fails, the error is swallowed and data is still Nothing, so callers must
           ' check for Nothing.
           Return data
       End Function
       Public Function Insert() As Integer
           Dim iNewID As Integer
           Dim sSQL As String
           sSQL = SQL.bit1LoaiDaoDuc_Insert
           Try
               Dim params(1) As DbParameter
               params(0) = New DbParameter(SQLParam.MA_DDUC, Me.MA_DDUC, False)
               params(1) = New DbParameter(SQLParam.TEN_DDUC, Me.TEN_DDUC, False)
               iNewID = Db.Execute(sSQL, params, False)
               ' This must run after the insert, so that the new key is read into ID_DDUC before
               ' it is used in the log entry below.
               Me.ID_DDUC = CInt(Db.ExecuteScalar(SQL.System_GetNewID, False))

               LogHelper.SaveToDB(LogType.Insert, "Thêm mới bit1LoaiDaoDuc: " & ID_DDUC.ToString, "", "", "", "")
           Catch ex As Exception
               LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
               Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
               ' The new exception carries only the message, so the caller loses the original
               ' exception type and stack trace.
               Throw New Exception(ex.Message)
           End Try
           ' The returned value is the result of the Db.Execute call, not the new key; the key is
           ' in ID_DDUC.
           Return iNewID
       End Function
       Public Function Update() As Integer
           Dim i As Integer
           Dim sSQL As String
           sSQL = SQL.bit1LoaiDaoDuc_Update
           Try
               Dim params(2) As DbParameter
               ' There is no optional ID here. ID_DDUC must already hold the row's key, as Load or
               ' Insert leave it.
               params(0) = New DbParameter(SQLParam.ID_DDUC, Me.ID_DDUC, False)
               params(1) = New DbParameter(SQLParam.MA_DDUC, Me.MA_DDUC, False)
               params(2) = New DbParameter(SQLParam.TEN_DDUC, Me.TEN_DDUC, False)
               i = Db.Execute(sSQL, params, False)

               LogHelper.SaveToDB(LogType.Update, "Cập nhật bit1LoaiDaoDuc: " & ID_DDUC.ToString, "", "", "", "")
           Catch ex As Exception
               LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
               Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
               Throw New Exception(ex.Message)
           End Try
           Return i
       End Function
       Public Function Delete(Optional ByVal ID_DDUC As Integer = 0) As Integer
           Dim i As Integer
           Dim sSQL As String
           sSQL = SQL.bit1LoaiDaoDuc_Delete
           Try
               Dim params(0) As DbParameter
               params(0) = New DbParameter(SQLParam.ID_DDUC, IIf(ID_DDUC > 0, ID_DDUC, Me.ID_DDUC), False)
               i = Db.Execute(sSQL, params, False)
               ' The same IIf fallback is repeated, so the log names the ID that was actually
               ' sent.
               LogHelper.SaveToDB(LogType.Delete, "Xóa bit1LoaiDaoDuc: " & IIf(ID_DDUC > 0, ID_DDUC, Me.ID_DDUC).ToString, "", "", "", "")
           Catch ex As Exception
               LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
               Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
               Throw New Exception(ex.Message)
           End Try
           Return i
       End Function
#Region "Exist & ExistExID"
       Public Function Exist(Optional ByVal ID_DDUC As Integer = 0) As Boolean
           Dim sSQL As String
           sSQL = SQL.bit1LoaiDaoDuc_Exist
           Try
               Dim params(0) As DbParameter
               params(0) = New DbParameter(SQLParam.ID_DDUC, IIf(ID_DDUC > 0, ID_DDUC, Me.ID_DDUC), False)
               ' A count above zero means the row exists. An error is caught and gives False,
               ' which callers cannot tell apart from "not found".
               If CInt(Db.ExecuteScalar(sSQL, params, False)) > 0 Then
                   Return True
               End If
           Catch ex As Exception
               LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
               Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
           End Try
           Return False
       End Function
       Public Function ExistExID(Optional ByVal ID_DDUC As Integer = 0, Optional ByVal ExID_DDUC As Integer = 0) As Boolean
           Dim sSQL As String
           sSQL = SQL.bit1LoaiDaoDuc_ExistExID
           Try
               Dim params(1) As DbParameter
               params(0) = New DbParameter(SQLParam.ID_DDUC, IIf(ID_DDUC > 0, ID_DDUC, Me.ID_DDUC), False)
               ' Each ID falls back to Me.ID_DDUC separately, so ExistExID() with no arguments
               ' sends Me.ID_DDUC for both parameters. ExistExID(5) sends 5 and Me.ID_DDUC.
               params(1) = New DbParameter(SQLParam.ExID_DDUC, IIf(ExID_DDUC > 0, ExID_DDUC, Me.ID_DDUC), False)

               If CInt(Db.ExecuteScalar(sSQL, params, False)) > 0 Then
                   Return True
               End If
           Catch ex As Exception
               LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
               Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
           End Try
           Return False
       End Function
#End Region
       Public Sub ImportFromDR(ByVal drbit1LoaiDaoDuc As DataRow)

           Try

               ' Each DBNull column becomes 0 or "", the same values ResetValue sets. If a column
               ' is missing or cannot be converted, the error is caught, and any fields already
               ' assigned keep their new values.
               If Not IsDBNull(drbit1LoaiDaoDuc(FN.ID_DDUC)) Then
                   Me.ID_DDUC = CInt(drbit1LoaiDaoDuc(FN.ID_DDUC))
               Else
                   Me.ID_DDUC = 0
               End If
               If Not IsDBNull(drbit1LoaiDaoDuc(FN.MA_DDUC)) Then
                   Me.MA_DDUC = CStr(drbit1LoaiDaoDuc(FN.MA_DDUC))
               Else
                   Me.MA_DDUC = ""
               End If
               If Not IsDBNull(drbit1LoaiDaoDuc(FN.TEN_DDUC)) Then
                   Me.TEN_DDUC = CStr(drbit1LoaiDaoDuc(FN.TEN_DDUC))
               Else
                   Me.TEN_DDUC = ""
               End If

           Catch ex As Exception
               LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
               Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
           End Try

       End Sub
       ''' <summary>
       ''' This restores the default-constructor state. Load calls it when the query returns no
       ''' rows.
       ''' </summary>
       Public Sub ResetValue()
           Try
               Me.ID_DDUC = 0

               Me.MA_DDUC = ""


               Me.TEN_DDUC = ""

           Catch ex As Exception
               LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
               Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
           End Try
       End Sub
#End Region
   End Class 'bit1LoaiDaoDuc
