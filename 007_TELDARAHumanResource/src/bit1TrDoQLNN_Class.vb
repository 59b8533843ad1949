' Maps one row of the bit1TrDoQLNN table (an ID, a MA code and a TEN name) onto an object and runs
' parameterised SQL for it through Db. Load and ImportFromDR fill the three properties, Insert,
' Update and Delete write them back, and Exist and ExistExID test for a row. The Load, Delete and
' Exist methods take an optional ID and use the instance's own ID when the argument is 0 or
' negative. Every failure is logged through LogService and shown through Fx.Alert; the write
' methods then throw again, while the read methods return defaults.
Imports System.Data.SqlClient
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
''' <summary>
''' Lớp xử lý bảng bit1TrDoQLNN
''' </summary>
''' <remarks>
''' </remarks>
Public Class bit1TrDoQLNN_Class
#Region "Properties"
    ''' <summary>
    ''' Key of the current row, 0 when nothing is loaded; the constructors and ResetValue set it,
    ''' and Insert overwrites it with the identity the database generated.
    ''' </summary>
    Private rbit1TrDoQLNNID_QLNN As Integer
    ''' <summary>
    ''' Gets or sets the ID_QLNN
    ''' </summary>
    Public Property ID_QLNN() As Integer
        Get
            Return rbit1TrDoQLNNID_QLNN
        End Get
        Set(ByVal Value As Integer)
            rbit1TrDoQLNNID_QLNN = Value
        End Set
    End Property

    Private rbit1TrDoQLNNMA_QLNN As String
    ''' <summary>
    ''' Gets or sets the MA_QLNN
    ''' </summary>
    Public Property MA_QLNN() As String
        Get
            Return rbit1TrDoQLNNMA_QLNN
        End Get
        Set(ByVal Value As String)
            rbit1TrDoQLNNMA_QLNN = Value
        End Set
    End Property

    Private rbit1TrDoQLNNTEN_QLNN As String
    ''' <summary>
    ''' Gets or sets the TEN_QLNN
    ''' </summary>
    Public Property TEN_QLNN() As String
        Get
            Return rbit1TrDoQLNNTEN_QLNN
        End Get
        Set(ByVal Value As String)
            rbit1TrDoQLNNTEN_QLNN = Value
        End Set
    End Property
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Initializes a new instance of the <c>bit1TrDoQLNN_Class</c>.
    ''' </summary>
    Public Sub New()
        ' These defaults are the same ones ResetValue sets, so a new object and one whose Load
        ' found no row cannot be told apart.
        rbit1TrDoQLNNID_QLNN = 0
        rbit1TrDoQLNNMA_QLNN = ""
        rbit1TrDoQLNNTEN_QLNN = ""
    End Sub

    ''' <summary>
    '''  Initializes a new instance of the <c>bit1TrDoQLNN_Class</c> with specified data
    ''' </summary>
    ''' <param name="ID_QLNN">The value of the <c>ID_QLNN</c> column specified for this instance</param>
    ''' <param name="MA_QLNN">The value of the <c>MA_QLNN</c> column specified for this instance</param>
    ''' <param name="TEN_QLNN">The value of the <c>TEN_QLNN</c> column specified for this instance</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal ID_QLNN As Integer,
                   ByVal MA_QLNN As String,
                   ByVal TEN_QLNN As String)
        rbit1TrDoQLNNID_QLNN = ID_QLNN
        rbit1TrDoQLNNMA_QLNN = MA_QLNN
        rbit1TrDoQLNNTEN_QLNN = TEN_QLNN
    End Sub
#End Region

#Region "Instance method"
    ''' <summary>
    ''' Fills this instance from the row with the given ID; with no argument it reloads the row for
    ''' the current ID_QLNN.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_QLNN As Integer = 0)
        Dim sSQL As String = "SELECT [ID_QLNN], [MA_QLNN], [TEN_QLNN] " &
                             "FROM [bit1TrDoQLNN] " &
                          "WHERE [ID_QLNN] = @ID_QLNN"

        Try
            Dim params(0) As CoreLib.DbParameter
            ' IIf picks the key: Load(5) queries ID 5, while Load() on an instance holding ID 7
            ' queries 7, because any argument of 0 or below falls back to the field.
            params(0) = New CoreLib.DbParameter("@ID_QLNN", IIf(ID_QLNN > 0, ID_QLNN, rbit1TrDoQLNNID_QLNN), False)

            Dim dt As DataTable = Db.LoadTable(sSQL, params, False)

            ' Only the first row is imported; ID_QLNN is the table's key, so at most one row is
            ' expected.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ' No match clears the instance, so afterwards ID_QLNN is 0, which callers can test
                ' to see that the row was not found.
                Call ResetValue()
            End If
        Catch ex As System.Exception
            ' Errors are not rethrown here, so the properties keep whatever values they held
            ' before the call.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row of the table with the three columns, not bound to this instance's state.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim dt As DataTable
        Dim sSQL As String
        ' Set before the Try so a failed query returns Nothing instead of a partly built table.
        dt = Nothing
        sSQL = "SELECT [ID_QLNN], [MA_QLNN], [TEN_QLNN] " & _
               "FROM [bit1TrDoQLNN]"
        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Adds a row from MA_QLNN and TEN_QLNN; ID_QLNN is not sent because the database assigns it,
    ''' and the new value is read back into the field.
    ''' </summary>
    Public Function Insert() As Integer
        Dim iResult As Integer
        Dim sSQL As String

        iResult = 0
        sSQL = "INSERT INTO [bit1TrDoQLNN] ([MA_QLNN], [TEN_QLNN]) " &
               "VALUES(@MA_QLNN, @TEN_QLNN)"

        Try

            Dim params(1) As CoreLib.DbParameter
            params(0) = New CoreLib.DbParameter("@MA_QLNN", MA_QLNN, False)
            params(1) = New CoreLib.DbParameter("@TEN_QLNN", TEN_QLNN, False)
            iResult = Db.Execute(sSQL, params, False)
            ' After the insert, the instance ID is set to the ID this session's insert made, and
            ' the audit entry below records that value. Insert itself returns the affected row
            ' count, not the ID.
            rbit1TrDoQLNNID_QLNN = CInt(Db.ExecuteScalar("SELECT @@IDENTITY", False))

            'Ghi log
            CoreLib.LogHelper.SaveToDB(21, "ID_QLNN = " & rbit1TrDoQLNNID_QLNN.ToString, "", "", "", "")

        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' After logging and alerting, a new exception carrying only the original message is
            ' thrown, so callers must still handle the failure and the original exception type is
            ' not kept.
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Writes MA_QLNN and TEN_QLNN to the row whose key equals the current ID_QLNN; unlike Load and
    ''' Delete there is no ID argument, so the instance must already hold the right key, normally
    ''' from Load or Insert.
    ''' </summary>
    Public Function Update() As Integer
        Dim iResult As Integer
        Dim sSQL As String
        iResult = 0
        sSQL = "UPDATE [bit1TrDoQLNN] SET " & _
                    "[MA_QLNN] = @MA_QLNN, " & _
                    "[TEN_QLNN] = @TEN_QLNN " & _
               "WHERE [ID_QLNN] = @ID_QLNN"

        Try
            Dim params(2) As CoreLib.DbParameter
            params(0) = New CoreLib.DbParameter("@ID_QLNN", ID_QLNN, False)
            params(1) = New CoreLib.DbParameter("@MA_QLNN", MA_QLNN, False)
            params(2) = New CoreLib.DbParameter("@TEN_QLNN", TEN_QLNN, False)

            ' The returned count is what Db.Execute reports; 0 means no row had this ID.
            iResult = Db.Execute(sSQL, params, False)

            'Ghi log
            CoreLib.LogHelper.SaveToDB(31, "ID_QLNN = " & rbit1TrDoQLNNID_QLNN.ToString, "", "", "", "")
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Removes one row by ID, using the same fallback as Load: Delete(3) removes ID 3, and Delete()
    ''' removes the instance's current ID; the fields of this object are left unchanged.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_QLNN As Integer = 0) As Integer
        Dim iResult As Integer
        Dim sSQL As String

        iResult = 0
        sSQL = "DELETE FROM [bit1TrDoQLNN] WHERE [ID_QLNN] = @ID_QLNN"
        Try
            Dim params(0) As CoreLib.DbParameter
            params(0) = New CoreLib.DbParameter("@ID_QLNN", IIf(ID_QLNN > 0, ID_QLNN, rbit1TrDoQLNNID_QLNN), False)
            ' The audit entry that follows evaluates the same IIf again, so it records the key
            ' that was actually deleted and not just the argument.
            iResult = Db.Execute(sSQL, params, False)

            'Ghi log
            CoreLib.LogHelper.SaveToDB(40, "ID_QLNN = " & IIf(ID_QLNN > 0, ID_QLNN, rbit1TrDoQLNNID_QLNN).ToString, "", "", "", "")
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function
    ''' <summary>
    ''' Kiểm tra sự tồn tại của <c>bit1TrDoQLNN</c>
    ''' </summary>
    ''' <param name="ID_QLNN">ID_QLNN value for testing</param>
    ''' <returns> Returns true if exist
    ''' otherwise false
    ''' </returns>
    Public Function Exist(Optional ByVal ID_QLNN As Integer = 0) As Boolean
        ' Tests whether a row with the given or current ID exists by reading the selected ID back
        ' as a scalar.
        Dim sSQL As String
        Dim bResult As Boolean

        sSQL = "Select [ID_QLNN] " &
                "From [bit1TrDoQLNN] Where ID_QLNN = @ID_QLNN"
        Try
            Dim params(0) As CoreLib.DbParameter
            params(0) = New CoreLib.DbParameter("@ID_QLNN", IIf(ID_QLNN > 0, ID_QLNN, rbit1TrDoQLNNID_QLNN), False)

            ' Any scalar that converts to a value above 0 counts as found; a result that converts
            ' to 0 gives False.
            If CInt(Db.ExecuteScalar(sSQL, params, False)) > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' A query failure reports False, so callers cannot tell an error from a missing row
            ' except by the alert shown.
            bResult = False
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Kiểm tra sự tồn tại của <c>bit1TrDoQLNN</c>
    ''' </summary>
    ''' <param name="ID_QLNN">ID_QLNN value for testing</param>
    ''' <param name="ExID_QLNN">ExID_QLNN value for testing</param>
    ''' <returns> Returns true if exist
    ''' otherwise false
    ''' </returns>
    Public Function ExistExID(Optional ByVal ID_QLNN As Integer = 0,
                               Optional ByVal ExID_QLNN As Integer = 0) As Boolean

        ' Looks for a row whose ID equals @ID_QLNN but differs from @ExID_QLNN, and both
        ' parameters fall back to the field independently. For example, with field 7, ExistExID(4)
        ' checks ID = 4 And ID <> 7 and so finds row 4, whereas ExistExID() sends 7 for both
        ' values and the condition can never match.
        Dim sSQL As String
        Dim bResult As Boolean

        sSQL = "Select [ID_QLNN] " &
                "From [bit1TrDoQLNN] " &
                "Where ID_QLNN = @ID_QLNN And ID_QLNN <> @ExID_QLNN"

        Try
            Dim params(1) As CoreLib.DbParameter
            params(0) = New CoreLib.DbParameter("@ID_QLNN", IIf(ID_QLNN > 0, ID_QLNN, rbit1TrDoQLNNID_QLNN), False)
            params(1) = New CoreLib.DbParameter("@ExID_QLNN", IIf(ExID_QLNN > 0, ExID_QLNN, rbit1TrDoQLNNID_QLNN), False)

            If CInt(Db.ExecuteScalar(sSQL, params, False)) > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            bResult = False
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Copies the three named columns from a DataRow through the public properties, turning DBNull
    ''' into 0 or an empty string; Load uses it, and callers can pass rows from LoadTable.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1TrDoQLNN As DataRow)
        Try
            ' The row must contain all three columns; a missing one raises an exception that is
            ' caught below, leaving the earlier properties already assigned.
            If IsDBNull(drbit1TrDoQLNN("ID_QLNN")) Then
                ID_QLNN = 0
            Else
                ID_QLNN = CInt(drbit1TrDoQLNN("ID_QLNN"))
            End If
            If IsDBNull(drbit1TrDoQLNN("MA_QLNN")) Then
                MA_QLNN = ""
            Else
                MA_QLNN = CStr(drbit1TrDoQLNN("MA_QLNN"))
            End If
            If IsDBNull(drbit1TrDoQLNN("TEN_QLNN")) Then
                TEN_QLNN = ""
            Else
                TEN_QLNN = CStr(drbit1TrDoQLNN("TEN_QLNN"))
            End If
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the constructor defaults; Load calls it when the requested ID has no row.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_QLNN = 0
            MA_QLNN = ""
            TEN_QLNN = ""
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region

End Class
