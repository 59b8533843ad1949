' Holds one row of hr_LST_BacLuong (an id, a MA code and a TEN name) in private fields and moves
' it between the database, DataRow objects and C1FlexGrid rows. Reads and writes go through stored
' procedures in the ReportDA schema via Db, while the existence checks run inline SQL. Load fills
' the fields from the first returned row through ImportFromDR, or clears them through ResetValue
' when nothing matches. Insert stores the new id back on the object, so later Update, Delete or
' Exist calls with no argument target that row. Insert, Update, Delete and the code-based Exist
' rethrow errors, while the other methods log, alert and return defaults.
Imports TELDARA.LogManager
Imports TELDARA.CoreLib
Imports System.Reflection

Public Class bit1BacLuong
#Region "Data"
    ''' <summary>
    ''' Zero means no record is loaded; Load, Delete, Exist and ExistExID fall back to this value
    ''' when their id argument is 0 or less.
    ''' </summary>
    Private mID_BAC_LUONG As Integer
    Private mMA_BAC_LUONG As String
    Private mTEN_BAC_LUONG As String

#End Region
#Region "Constructor"
    ''' <summary>
    ''' Starts empty, with id 0 and empty strings, the same state ResetValue restores.
    ''' </summary>
    Public Sub New()
        mID_BAC_LUONG = 0
        mMA_BAC_LUONG = ""
        mTEN_BAC_LUONG = ""

    End Sub


    ''' <summary>
    ''' Sets all three fields without touching the database and without checking the values.
    ''' </summary>
    Public Sub New(ID_BAC_LUONG As Integer, MA_BAC_LUONG As String, TEN_BAC_LUONG As String)

        mID_BAC_LUONG = ID_BAC_LUONG
        mMA_BAC_LUONG = MA_BAC_LUONG
        mTEN_BAC_LUONG = TEN_BAC_LUONG

    End Sub

#End Region
#Region "Properties"
    Public Property ID_BAC_LUONG() As Integer
        Get
            Return mID_BAC_LUONG
        End Get
        Set(Value As Integer)
            mID_BAC_LUONG = Value
        End Set
    End Property
    Public Property MA_BAC_LUONG() As String
        Get
            Return mMA_BAC_LUONG
        End Get
        Set(Value As String)
            mMA_BAC_LUONG = Value
        End Set
    End Property
    Public Property TEN_BAC_LUONG() As String
        Get
            Return mTEN_BAC_LUONG
        End Get
        Set(Value As String)
            mTEN_BAC_LUONG = Value
        End Set
    End Property

#End Region
#Region "Methods"
    ''' <summary>
    ''' An argument of 0 or less means the current ID_BAC_LUONG is used, so Load() with no argument
    ''' reloads this object's own row; e.g. Load(5) queries id 5, while Load(-1) on an object
    ''' holding 3 queries id 3. Only the first returned row is read.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_BAC_LUONG As Integer = 0)
        Dim llsql As String = "ReportDA.HR_sp1BacLuongLoad"
        Dim tblLST_HRM_BacLuong As DataTable
        Try
            Dim prlst(0) As DbParameter
            prlst(0) = New DbParameter("@ID_BAC_LUONG", IIf(ID_BAC_LUONG > 0, ID_BAC_LUONG, Me.ID_BAC_LUONG), False)
            tblLST_HRM_BacLuong = Db.LoadTable(llsql, prlst, False)
            ' When nothing matches, every field is cleared so no values from an earlier load
            ' remain.
            If tblLST_HRM_BacLuong.Rows.Count > 0 Then
                ImportFromDR(tblLST_HRM_BacLuong.Rows(0))
            Else
                ResetValue()
            End If

        Catch ex As Exception
            ' Errors are logged and shown but not rethrown, so after a failed query the fields
            ' keep whatever they held before.
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the query fails, because the variable starts as Nothing and the error
    ''' is caught here, so callers must check the result before use.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String

        sSQL = "ReportDA.HR_sp1BacLuongLoadTable"

        Dim tblHR_BacLuong As DataTable = Nothing

        Try
            tblHR_BacLuong = Db.LoadTable(sSQL, False)


        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try

        Return tblHR_BacLuong

    End Function

    ''' <summary>
    ''' Only the code and name are sent, and the id comes from the database afterwards. The return
    ''' value is whatever Db.Execute reports for the procedure call. Any failure is logged, alerted
    ''' and rethrown as a new Exception that carries only the message.
    ''' </summary>
    Public Function Insert() As Integer
        Dim iResult As Integer = 0

        Dim Sqlcommand As String


        Sqlcommand = "ReportDA.HR_sp1BacLuongInsert"

        Try

            Dim prlst(1) As DbParameter

            prlst(0) = New DbParameter("@MA_BAC_LUONG", MA_BAC_LUONG, False)
            prlst(1) = New DbParameter("@TEN_BAC_LUONG", TEN_BAC_LUONG, False)
            iResult = Db.Execute(Sqlcommand, prlst, False)
            ' The new id is the one this session's insert made, and this object's id is set to it.
            ID_BAC_LUONG = CInt(Db.ExecuteScalar("SELECT @@IDENTITY", False))
            ' The log key joins the table name with the new id, e.g. id 12 gives
            ' LST_HRM_BacLuong12; the code 21 is passed as is.
            LogHelper.SaveToDB(21, "LST_HRM_BacLuong" & CStr(ID_BAC_LUONG), "", "", "", "")

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)

        End Try

        Return iResult

    End Function

    ''' <summary>
    ''' All three fields are sent, so ID_BAC_LUONG must already name an existing row, as it does
    ''' after Load or Insert.
    ''' </summary>
    Public Function Update() As Integer
        Dim iResult As Integer = 0
        Dim Sqlcommand As String

        Sqlcommand = "ReportDA.HR_sp1BacLuongUpdate"

        Try

            Dim prlst(2) As DbParameter

            prlst(0) = New DbParameter("@ID_BAC_LUONG", ID_BAC_LUONG, False)
            prlst(1) = New DbParameter("@MA_BAC_LUONG", MA_BAC_LUONG, False)
            prlst(2) = New DbParameter("@TEN_BAC_LUONG", TEN_BAC_LUONG, False)
            iResult = Db.Execute(Sqlcommand, prlst, False)
            LogHelper.SaveToDB(31, "LST_HRM_BacLuong" & CStr(ID_BAC_LUONG), "", "", "", "")


        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)

        End Try

        Return iResult

    End Function

    ''' <summary>
    ''' Uses the same id fallback as Load: an argument above 0 wins, otherwise this object's id is
    ''' used. The same choice is repeated for the log key. The fields are left unchanged after the
    ''' delete.
    ''' </summary>
    Public Function Delete(Optional ID_BAC_LUONG As Integer = 0) As Integer
        Dim iResult As Integer = 0
        Dim sSql As String

        sSql = "ReportDA.HR_sp1BacLuongDelete"

        Try

            Dim prlst(0) As DbParameter
            prlst(0) = New DbParameter("@ID_BAC_LUONG", IIf(ID_BAC_LUONG > 0, ID_BAC_LUONG, Me.ID_BAC_LUONG), False)



            iResult = Db.Execute(sSql, prlst, False)
            LogHelper.SaveToDB(40, "LST_HRM_BacLuong" & CStr(IIf(ID_BAC_LUONG > 0, ID_BAC_LUONG, Me.ID_BAC_LUONG)), "", "", "", "")

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)

        End Try

        Return iResult

    End Function

    ''' <summary>
    ''' Counts rows with the chosen id. On a query error it alerts and returns False, so False can
    ''' mean either that the row is absent or that the query failed.
    ''' </summary>
    Public Function Exist(Optional ID_BAC_LUONG As Integer = 0) As Boolean

        Dim sSql As String

        sSql = "SELECT COUNT(*) FROM ReportDA.hr_LST_BacLuong WHERE ID_BAC_LUONG=@ID_BAC_LUONG"

        Try
            Dim prlst(0) As DbParameter

            prlst(0) = New DbParameter("@ID_BAC_LUONG", IIf(ID_BAC_LUONG > 0, ID_BAC_LUONG, Me.ID_BAC_LUONG), False)

            If CInt(Db.ExecuteScalar(sSql, prlst, False)) > 0 Then

                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Counts rows whose id equals the first id and differs from the second. With both arguments 0,
    ''' both parameters take this object's id, so the count is 0 and the result False. ExistExID(4,
    ''' 4) is likewise False, while ExistExID(4, 9) is True when id 4 exists.
    ''' </summary>
    Public Function ExistExID(Optional ID_BAC_LUONG As Integer = 0, Optional ExID_BAC_LUONG As Integer = 0) As Boolean

        Dim sSql As String

        sSql = "SELECT COUNT(*) FROM ReportDA.hr_LST_BacLuong WHERE ID_BAC_LUONG=@ID_BAC_LUONG AND ID_BAC_LUONG<>@ExID_BAC_LUONG"

        Try
            Dim prlst(1) As DbParameter

            prlst(0) = New DbParameter("@ID_BAC_LUONG", IIf(ID_BAC_LUONG > 0, ID_BAC_LUONG, Me.ID_BAC_LUONG), False)
            prlst(1) = New DbParameter("@ExID_BAC_LUONG", IIf(ExID_BAC_LUONG > 0, ExID_BAC_LUONG, Me.ID_BAC_LUONG), False)

            If CInt(Db.ExecuteScalar(sSql, prlst, False)) > 0 Then

                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Each DBNull becomes 0 or an empty string, so no field holds Nothing after importing a null
    ''' cell. The row must have all three columns; a missing column raises, is caught, and leaves
    ''' any fields already assigned in place.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drLST_HRM_BacLuong As DataRow)
        Try
            If Not (IsDBNull(drLST_HRM_BacLuong("ID_BAC_LUONG"))) Then
                ID_BAC_LUONG = CInt(drLST_HRM_BacLuong("ID_BAC_LUONG"))
            Else
                ID_BAC_LUONG = 0
            End If
            If Not (IsDBNull(drLST_HRM_BacLuong("MA_BAC_LUONG"))) Then
                MA_BAC_LUONG = CStr(drLST_HRM_BacLuong("MA_BAC_LUONG"))
            Else
                MA_BAC_LUONG = ""
            End If
            If Not (IsDBNull(drLST_HRM_BacLuong("TEN_BAC_LUONG"))) Then
                TEN_BAC_LUONG = CStr(drLST_HRM_BacLuong("TEN_BAC_LUONG"))
            Else
                TEN_BAC_LUONG = ""
            End If

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
    End Sub

    ''' <summary>
    ''' Reads the same three columns by name from the given grid row, with the same DBNull defaults
    ''' as ImportFromDR.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not (IsDBNull(C1Grid(_row, "ID_BAC_LUONG"))) Then
                ID_BAC_LUONG = CInt(C1Grid(_row, "ID_BAC_LUONG"))
            Else
                ID_BAC_LUONG = 0
            End If
            If Not (IsDBNull(C1Grid(_row, "MA_BAC_LUONG"))) Then
                MA_BAC_LUONG = CStr(C1Grid(_row, "MA_BAC_LUONG"))
            Else
                MA_BAC_LUONG = ""
            End If
            If Not (IsDBNull(C1Grid(_row, "TEN_BAC_LUONG"))) Then
                TEN_BAC_LUONG = CStr(C1Grid(_row, "TEN_BAC_LUONG"))
            Else
                TEN_BAC_LUONG = ""
            End If

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
    End Sub

    ''' <summary>
    ''' Writes the current values into an existing row, which must already have these three columns.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_BAC_LUONG") = ID_BAC_LUONG
            dr("MA_BAC_LUONG") = MA_BAC_LUONG
            dr("TEN_BAC_LUONG") = TEN_BAC_LUONG

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
    End Sub
    ''' <summary>
    ''' C1Grid is typed Object, so the (row, column name) indexer is resolved at run time rather
    ''' than checked at compile time.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_BAC_LUONG") = ID_BAC_LUONG
            C1Grid(_row, "MA_BAC_LUONG") = MA_BAC_LUONG
            C1Grid(_row, "TEN_BAC_LUONG") = TEN_BAC_LUONG

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
    End Sub

    ''' <summary>
    ''' Load calls this when no row matches the requested id.
    ''' </summary>
    Public Sub ResetValue()
        Try

            ID_BAC_LUONG = 0
            MA_BAC_LUONG = ""
            TEN_BAC_LUONG = ""

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
    End Sub

    ''' <summary>
    ''' Checks whether a code is already taken, optionally ignoring one id; e.g. when editing record
    ''' 6, pass 6 so that its own code does not count. A Nothing code is sent as an empty string.
    ''' </summary>
    Public Function Exist(ByVal MA_BLuong As String, Optional ByVal ID_BLuong As Integer = 0) As Boolean
        Dim sSql As String
        Dim prlst(0) As DbParameter
        sSql = "SELECT * FROM ReportDA.hr_LST_BacLuong WHERE MA_BAC_LUONG=@MA_BAC_LUONG"
        prlst(0) = New DbParameter("@MA_BAC_LUONG", If(MA_BLuong, ""), False)
        ' An Integer compared with Nothing is compared with 0, so the id filter is added for any
        ' non-zero id, including negative ones, and the parameter array then grows to two entries.
        If (ID_BLuong <> Nothing) Then
            sSql = sSql & " AND ID_BAC_LUONG<>@ID_BAC_LUONG"
            ReDim Preserve prlst(1)
            prlst(1) = New DbParameter("@ID_BAC_LUONG", ID_BLuong, False)
        End If
        Try
            If Db.LoadTable(sSql, prlst, False).Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Unlike the id-based Exist, errors here are neither logged nor alerted; they are only
            ' rethrown with the message.
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function

#End Region
End Class
