' Holds one LST_HRM_HoSoCols record (ID, name, caption, state flag and tag) and moves it between
' the database, DataRows, a C1FlexGrid and an ArrayList. Load, Insert, Update, Delete, Exist and
' ExistExID each call a stored procedure through Db, with parameters taken from the current
' property values. Load, Delete, Exist and ExistExID fall back to the instance's ID when no
' argument above zero is given. Load fills the object through ImportFromDR or clears it with
' ResetValue, and Insert writes the newly assigned key back into ID. Errors in the data methods
' are logged and alerted; Insert, Update and Delete then rethrow, while the other methods return a
' default.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid

Public Class bit2NhanSuHoSoCols
    ''' <summary>
    ''' These backing fields start as 0, empty strings and False in the parameterless constructor.
    ''' ResetValue and the DBNull branches of both import methods use the same defaults.
    ''' </summary>
    Private mID As Integer
    Private mName As String
    Private mCaption As String
    Private mState As Boolean
    Private mTag As String

    Public Sub New()
        mID = 0
        mName = ""
        mState = False
        mCaption = ""
        mTag = ""
    End Sub

    ''' <summary>
    ''' Arguments arrive in the order ID, name, caption, state, tag, even though the assignments
    ''' below set the state before the caption.
    ''' </summary>
    Public Sub New(ID As Integer, FName As String, FCaption As String, FState As Boolean, FTag As String)
        mID = ID
        mName = FName
        mState = FState
        mCaption = FCaption
        mTag = FTag
    End Sub


    Public Property ID As Integer
        Get
            Return mID
        End Get
        Set(value As Integer)
            mID = value
        End Set
    End Property

    Public Property FName As String
        Get
            Return mName
        End Get
        Set(value As String)
            mName = value
        End Set
    End Property

    Public Property FCaption As String
        Get
            Return mCaption
        End Get
        Set(value As String)
            mCaption = value
        End Set
    End Property

    Public Property FState As Boolean
        Get
            Return mState
        End Get
        Set(value As Boolean)
            mState = value
        End Set
    End Property

    Public Property FTag As String
        Get
            Return mTag
        End Get
        Set(value As String)
            mTag = value
        End Set
    End Property

    ''' <summary>
    ''' The argument is used when it is above zero, otherwise the current ID. For example, Load(7)
    ''' queries 7, and Load() on an object whose ID is 3 queries 3. Only the first returned row is
    ''' imported. An empty result resets every field, so ID becomes 0. If the query fails, the
    ''' object keeps its previous values.
    ''' </summary>
    Public Sub Load(Optional ID As Integer = 0)
        Dim _Table As DataTable
        Dim _Query As String = "{call sp_LST_HRM_HoSoColsGet(@ID)}"
        Try
            Dim _params(0) As DbParameter
            _params(0) = New DbParameter("@ID", IIf(ID > 0, ID, Me.ID), False)
            _Table = Db.LoadTable(_Query, _params, False)
            If _Table.Rows.Count > 0 Then
                ImportFromDR(_Table.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Reads every row of the view and also exposes lang_Title under the alias FCaption. Returns
    ''' Nothing when the query fails, so callers must check before using the table.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim _Query As String
        Dim _Table As DataTable
        _Query = " SELECT *, lang_Title as FCaption FROM vw_LST_HRM_HoSoCols"
        _Table = Nothing
        Try
            _Table = Db.LoadTable(_Query, False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _Table
    End Function

    Public Function Insert() As Integer
        Dim _Result As Integer = 0
        Dim _Query As String
        _Query = "{call sp_LST_HRM_HoSoColsInsert(@FName,@FCaption,@FState,@FTag,@new_ID OUTPUT)}"
        Try
            Dim _params(4) As DbParameter
            _params(0) = New DbParameter("@FName", FName, False)
            _params(1) = New DbParameter("@FCaption", FCaption, False)
            _params(2) = New DbParameter("@FState", FState, False)
            _params(3) = New DbParameter("@FTag", FTag, False)
            ' The output parameter starts at 0 and is overwritten by the procedure. Its value is
            ' read only after Execute returns.
            _params(4) = New DbParameter("@new_ID", 0, False) With {.Direction = ParameterDirection.Output}
            _Result = Db.Execute(_Query, _params, False)

            ' ID is assigned only after the insert call returns. If it throws, ID keeps its
            ' previous value.
            ID = CInt(_params(4).Value)
            ' The log entry is written after ID has been assigned, so it names the newly created
            ' key.
            LogHelper.SaveToDB(21, "LST_HRM_HoSoCols: " & CStr(ID), "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _Result
    End Function


    ''' <summary>
    ''' Always targets the instance's current ID, with no override argument. The caller must
    ''' therefore Load, import or set ID before calling it. The same log, alert and rethrow handling
    ''' as Insert applies.
    ''' </summary>
    Public Function Update() As Integer
        Dim _Result As Integer = 0
        Dim _Query As String
        _Query = "{call sp_LST_HRM_HoSoColsUpdate(@ID,@FName,@FCaption,@FState,@FTag)}"
        Try
            Dim _params(4) As DbParameter
            _params(0) = New DbParameter("@ID", ID, False)
            _params(1) = New DbParameter("@FName", FName, False)
            _params(2) = New DbParameter("@FCaption", FCaption, False)
            _params(3) = New DbParameter("@FState", FState, False)
            _params(4) = New DbParameter("@FTag", FTag, False)
            _Result = Db.Execute(_Query, _params, False)
            LogHelper.SaveToDB(31, "LST_HRM_HoSoCols: " & CStr(ID), "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' The same fallback rule picks the key for both the procedure parameter and the log text, so
    ''' the logged ID matches the one sent. The instance's own fields are left unchanged after the
    ''' delete.
    ''' </summary>
    Public Function Delete(Optional ID As Integer = 0) As Integer
        Dim _Result As Integer = 0
        Dim _Query As String
        _Query = "{call sp_LST_HRM_HoSoColsDelete(@ID)}"
        Try
            Dim _params(0) As DbParameter
            _params(0) = New DbParameter("@ID", IIf(ID > 0, ID, Me.ID), False)
            _Result = Db.Execute(_Query, _params, False)
            LogHelper.SaveToDB(40, "LST_HRM_HoSoCols: " & CStr(IIf(ID > 0, ID, Me.ID)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        Return _Result
    End Function

    ''' <summary>
    ''' Returns True only when the scalar converts to a number above zero. A zero result returns
    ''' False. A null result makes CInt throw, which is caught and logged, so it also returns False.
    ''' Callers therefore cannot tell a failed check from a missing record.
    ''' </summary>
    Public Function Exist(Optional ID As Integer = 0) As Boolean
        Dim _Query As String
        _Query = "{call sp_LST_HRM_HoSoColsExist(@ID)}"
        Try
            Dim _params(0) As DbParameter
            _params(0) = New DbParameter("@ID", IIf(ID > 0, ID, Me.ID), False)
            If CInt(Db.ExecuteScalar(_Query, _params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Only ID uses the fallback to the instance value. ExID is passed exactly as given and
    ''' defaults to 0.
    ''' </summary>
    Public Function ExistExID(Optional ID As Integer = 0, Optional ExID As Integer = 0) As Boolean
        Dim _Query As String
        _Query = "{call sp_LST_HRM_HoSoColsExistExID(@ID,@ExID)}"
        Try
            Dim _params(1) As DbParameter
            _params(0) = New DbParameter("@ID", IIf(ID > 0, ID, Me.ID), False)
            _params(1) = New DbParameter("@ExID", ExID, False)
            If CInt(Db.ExecuteScalar(_Query, _params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each column maps to one property, and DBNull becomes that property's default. If a column is
    ''' missing, the lookup throws and is caught. Properties assigned before that column keep their
    ''' new values, and later ones keep their old values.
    ''' </summary>
    Public Sub ImportFromDR(drLST_HRM_HoSoCols As DataRow)
        Try
            If Not IsDBNull(drLST_HRM_HoSoCols("ID")) Then ID = CInt(drLST_HRM_HoSoCols("ID")) Else ID = 0
            If Not IsDBNull(drLST_HRM_HoSoCols("FName")) Then FName = CStr(drLST_HRM_HoSoCols("FName")) Else FName = ""
            If Not IsDBNull(drLST_HRM_HoSoCols("FCaption")) Then FCaption = CStr(drLST_HRM_HoSoCols("FCaption")) Else FCaption = ""
            If Not IsDBNull(drLST_HRM_HoSoCols("FState")) Then FState = CBool(drLST_HRM_HoSoCols("FState")) Else FState = False
            If Not IsDBNull(drLST_HRM_HoSoCols("FTag")) Then FTag = CStr(drLST_HRM_HoSoCols("FTag")) Else FTag = ""
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same rules as ImportFromDR, but reads the given grid row by column name. A
    ''' missing column or an out-of-range row stops the import partway, just as a missing column
    ''' does there.
    ''' </summary>
    Public Sub ImportFromC1R(_row As Integer, C1Grid As C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, "ID")) Then ID = CInt(C1Grid(_row, "ID")) Else ID = 0
            If Not IsDBNull(C1Grid(_row, "FName")) Then FName = CStr(C1Grid(_row, "FName")) Else FName = ""
            If Not IsDBNull(C1Grid(_row, "FCaption")) Then FCaption = CStr(C1Grid(_row, "FCaption")) Else FCaption = ""
            If Not IsDBNull(C1Grid(_row, "FState")) Then FState = CBool(C1Grid(_row, "FState")) Else FState = False
            If Not IsDBNull(C1Grid(_row, "FTag")) Then FTag = CStr(C1Grid(_row, "FTag")) Else FTag = ""
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes all five values, including empty strings and a zero ID, so none of these fields is
    ''' stored as DBNull. A column missing from the row ends the export at that point.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID") = Me.ID
            dr("FName") = FName
            dr("FCaption") = Me.FCaption
            dr("FState") = FState
            dr("FTag") = Me.FTag
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' The grid is typed as Object, so the indexer is resolved late-bound at run time. Any object
    ''' with a (row, name) indexer works here. Anything else fails, and that failure is caught and
    ''' logged.
    ''' </summary>
    Public Sub ExportToC1R(_row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID") = Me.ID
            C1Grid(_row, "FName") = Me.FName
            C1Grid(_row, "FCaption") = Me.FCaption
            C1Grid(_row, "FState") = Me.FState
            C1Grid(_row, "FTag") = Me.FTag
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Values are added in a fixed positional order: ID, name, caption, state, tag. Callers that
    ''' read by index depend on this order.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim _Result As ArrayList = New ArrayList()
            _Result.Add(Me.ID)
            _Result.Add(Me.FName)
            _Result.Add(Me.FCaption)
            _Result.Add(Me.FState)
            _Result.Add(Me.FTag)
            Return _Result
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return Nothing
    End Function

    Public Sub ResetValue()
        Try
            ID = 0
            FName = ""
            FCaption = ""
            FState = False
            FTag = ""
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the table's default view by the key column, then finds the row whose key equals
    ''' oKeyValue. The sort stays on oDataSource.DefaultView afterwards, which affects anything else
    ''' bound to that view. Fx.SetResultInfo is called whether or not a row was found, receiving
    ''' Nothing when there is no match.
    ''' </summary>
    Public Function SelectList(oOwner As Object, oSender As Object, ByRef oDataSource As DataTable, sResultColumns As String, sKeyColumn As String, Optional ByRef oKeyValue As String = "") As DataRow
        Dim _Return As DataRow = Nothing
        Try
            Dim _Index As Integer = -1
            ' When the source table is Nothing, the index stays at -1, so the result remains
            ' Nothing.
            If Not oDataSource Is Nothing Then
                oDataSource.DefaultView.Sort = sKeyColumn
                _Index = oDataSource.DefaultView.Find(oKeyValue)
            End If
            ' DataView.Find returns -1 when no key matches, so only a non-negative index is used
            ' to pick a row.
            If _Index >= 0 Then
                _Return = oDataSource.DefaultView(_Index).Row
            End If
            Fx.SetResultInfo(oSender, _Return, sResultColumns, sKeyColumn, oKeyValue)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _Return
    End Function

End Class
