' Maps rows of table LST_CongThucLuong_BoPhan, each holding the integer columns ID_BP and ID_CT,
' onto an object that can load, insert, update, delete and check itself, and copy its values to
' and from DataRows and C1FlexGrid rows. Load, Delete and Exist take an optional ID_BP and fall
' back to the stored field when the argument is 0 or less, while Insert and Update always use the
' fields, so set those first through the constructor, the properties or an Import method. Every
' error is logged and shown as an alert; Insert, Update and Delete then rethrow, while the other
' members return Nothing or False or simply leave the fields as they are. Each successful write
' also records an audit entry through LogHelper.SaveToDB, with code 21 for insert, 31 for update
' and 40 for delete.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class clsLST_CongThucLuong_BoPhan
    ''' <summary>
    ''' Key column value; 0 means "not set", and it is the value Load, Delete and Exist fall back to
    ''' when their argument is 0 or less.
    ''' </summary>
    Private _ID_BP As Integer
    Private _ID_CT As Integer

    Public Sub New()
        _ID_BP = 0
        _ID_CT = 0
    End Sub

    Public Sub New(ByVal ID_BP As Integer, ByVal ID_CT As Integer)
        _ID_BP = ID_BP
        _ID_CT = ID_CT
    End Sub

    Public Property ID_BP() As Integer
        Get
            Return _ID_BP
        End Get
        Set(ByVal Value As Integer)
            _ID_BP = Value
        End Set
    End Property

    Public Property ID_CT() As Integer
        Get
            Return _ID_CT
        End Get
        Set(ByVal Value As Integer)
            _ID_CT = Value
        End Set
    End Property

    ''' <summary>
    ''' Takes only the first returned row; when nothing matches, ResetValue zeroes both fields, so
    ''' the object never keeps stale values. Example: with _ID_BP = 5, Load(0) and Load(-1) both
    ''' query ID_BP = 5.
    ''' </summary>
    Public Overloads Sub Load(Optional ByVal ID_BP As Integer = 0)
        Try
            Dim sSQL As String = ""
            sSQL = "SELECT * FROM LST_CongThucLuong_BoPhan WHERE ID_BP = @ID_BP"
            Dim arrPara(0) As DbParameter

            arrPara(0) = New DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, _ID_BP), False)

            Dim dtResult As DataTable
            dtResult = Db.LoadTable(sSQL, arrPara, False)
            If dtResult.Rows.Count > 0 Then
                ImportFromDR(dtResult.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row unfiltered, or Nothing after a logged failure, so callers must check for
    ''' Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Try
            Dim sSQL As String = ""
            sSQL = "SELECT * FROM LST_CongThucLuong_BoPhan"
            Return Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The audit entry is written only if Db.Execute returns without throwing. The rethrow is a new
    ''' plain Exception that carries only the message.
    ''' </summary>
    Public Function Insert() As Integer
        Try
            Dim iResult As Integer = 0
            Dim sSQL As String = ""
            sSQL = "INSERT INTO LST_CongThucLuong_BoPhan (ID_BP, ID_CT) VALUES (@ID_BP,@ID_CT)"

            Dim arrPara(1) As DbParameter

            arrPara(0) = New DbParameter("@ID_BP", _ID_BP, False)
            arrPara(1) = New DbParameter("@ID_CT", _ID_CT, False)

            iResult = Db.Execute(sSQL, arrPara, False)
            LogHelper.SaveToDB(21, "@LST_CongThucLuong_BoPhan: " & CStr(_ID_BP), "", "", "", "")

            Return iResult
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Function Update() As Integer
        Try
            Dim iResult As Integer = 0
            Dim sSQL As String = ""
            ' The same @ID_BP value is used in both SET and WHERE, so ID_BP itself never changes;
            ' only ID_CT is rewritten, and it is rewritten on every row that has that ID_BP.
            sSQL = "UPDATE LST_CongThucLuong_BoPhan SET " & _
                    "ID_BP = @ID_BP, " & _
                    "ID_CT = @ID_CT " & _
                    "WHERE ID_BP = @ID_BP"
            Dim arrPara(1) As DbParameter

            arrPara(0) = New DbParameter("@ID_BP", _ID_BP, False)
            arrPara(1) = New DbParameter("@ID_CT", _ID_CT, False)

            iResult = Db.Execute(sSQL, arrPara, False)
            LogHelper.SaveToDB(31, "@LST_CongThucLuong_BoPhan: " & CStr(_ID_BP), "", "", "", "")

            Return iResult
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Removes every row with the resolved ID_BP. The audit text resolves the ID with the same
    ''' rule, so the log names the key that was actually deleted.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_BP As Integer = 0) As Integer
        Try
            Dim iResult As Integer = 0
            Dim sSQL As String = ""
            sSQL = "DELETE FROM LST_CongThucLuong_BoPhan WHERE ID_BP = @ID_BP"
            Dim arrPara(0) As DbParameter

            arrPara(0) = New DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, _ID_BP), False)

            iResult = Db.Execute(sSQL, arrPara, False)
            LogHelper.SaveToDB(40, "@LST_CongThucLuong_BoPhan: " & CStr(IIf(ID_BP > 0, ID_BP, _ID_BP)), "", "", "", "")

            Return iResult
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' ExecuteScalar gives back the first column of the first row of SELECT *. The method returns
    ''' True only when that value converts to an integer above 0; any exception, including a failed
    ''' conversion, yields False.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_BP As Integer = 0) As Boolean
        Try
            Dim sSQL As String = ""
            sSQL = "SELECT * FROM LST_CongThucLuong_BoPhan WHERE ID_BP = @ID_BP"
            Dim arrPara(0) As DbParameter

            arrPara(0) = New DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, _ID_BP), False)

            If CInt(Db.ExecuteScalar(sSQL, arrPara, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' DBNull becomes 0. The values are assigned through the properties, ID_BP before ID_CT, so a
    ''' row that lacks ID_CT leaves ID_BP already updated when the error is caught.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drLST_CongThucLuong_BoPhan As DataRow)
        Try
            If Not IsDBNull(drLST_CongThucLuong_BoPhan("ID_BP")) Then
                ID_BP = CInt(drLST_CongThucLuong_BoPhan("ID_BP"))
            Else
                ID_BP = 0
            End If
            If Not IsDBNull(drLST_CongThucLuong_BoPhan("ID_CT")) Then
                ID_CT = CInt(drLST_CongThucLuong_BoPhan("ID_CT"))
            Else
                ID_CT = 0
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as ImportFromDR but reads grid cells by row index and column name; the
    ''' grid must have columns named ID_BP and ID_CT.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, "ID_BP")) Then
                ID_BP = CInt(C1Grid(_row, "ID_BP"))
            Else
                ID_BP = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_CT")) Then
                ID_CT = CInt(C1Grid(_row, "ID_CT"))
            Else
                ID_CT = 0
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the current values as they are, so an unset field is written as 0, not DBNull.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_BP") = ID_BP
            dr("ID_CT") = ID_CT
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' The grid is typed as Object, so the (row, column name) indexer is resolved by late binding
    ''' at run time.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_BP") = ID_BP
            C1Grid(_row, "ID_CT") = ID_CT
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the same state as the parameterless constructor; Load calls this when no row
    ''' matches.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_BP = 0
            ID_CT = 0
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Load, only exactly 0 means "all rows", so a negative ID_DV still adds a filter. The
    ''' value is concatenated into the SQL text; ID_DV = 3 yields "SELECT * FROM
    ''' LST_CongThucLuong_BoPhan WHERE ID_BP = 3".
    ''' </summary>
    Public Function LoadTable_CT_BP(Optional ByVal ID_DV As Integer = 0) As DataTable
        Dim sSQL As String = ""
        sSQL = "SELECT * FROM LST_CongThucLuong_BoPhan"

        If ID_DV <> 0 Then
            sSQL += " WHERE ID_BP = " & ID_DV
        End If

        ' Only the query runs inside Try, because building the SQL string has nothing that is
        ' expected to fail.
        Try
            Return Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' This overload runs a stored procedure instead of a table query, and the ID is passed as
    ''' literal text: ID_BP = 7 gives "EXEC spLST_CongThucLuong_BoPhan_Load 7". It returns Nothing
    ''' after a logged failure.
    ''' </summary>
    Public Function LoadTable(ByVal ID_BP As Integer) As DataTable
        Dim sSQL As String

        sSQL = "EXEC spLST_CongThucLuong_BoPhan_Load " & ID_BP

        Try
            Return Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return Nothing
        End Try
    End Function
End Class
