' Maps rows of table HRM_DTHU_BP, each an ID_BP and ID_DTHU integer pair, to an object holding
' those two values, and runs the table's reads, writes and existence checks. Load, Delete and
' Exist take optional keys and fall back to the instance fields when an argument is 0 or less, so
' a caller can set the properties first and then call them with no arguments. Load fills the
' fields through ImportFromDR, or clears them through ResetValue when no row matches. Errors are
' logged and alerted; the write methods then rethrow, while the reads return Nothing, False or an
' empty table.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class clsHRM_Doanhthu_Bophan

    Private _ID_BP As Integer
    Private _ID_DTHU As Integer

    ''' <summary>
    ''' Assigning Nothing to an Integer stores 0, so a new instance starts with both keys at 0, the
    ''' same state ResetValue produces.
    ''' </summary>
    Public Sub New()
        _ID_BP = Nothing
        _ID_DTHU = Nothing
    End Sub

    Public Sub New(ByVal ID_BP As Integer, ByVal ID_DTHU As Integer)
        _ID_BP = ID_BP
        _ID_DTHU = ID_DTHU
    End Sub

    Public Property ID_BP() As Integer
        Get
            Return _ID_BP
        End Get
        Set(ByVal Value As Integer)
            _ID_BP = Value
        End Set
    End Property

    Public Property ID_DTHU() As Integer
        Get
            Return _ID_DTHU
        End Get
        Set(ByVal Value As Integer)
            _ID_DTHU = Value
        End Set
    End Property

    ''' <summary>
    ''' Each key uses the argument only when it is greater than 0, else the current field; for
    ''' example, Load(0, 7) on an object with ID_BP = 3 queries ID_BP = 3 and ID_DTHU = 7. Only the
    ''' first matching row is imported. If the query throws, the fields keep their previous values.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_BP As Integer = 0, Optional ByVal ID_DTHU As Integer = 0)
        Const sSQL As String = "Select * From HRM_DTHU_BP Where ID_BP = @ID_BP And ID_DTHU = @ID_DTHU"
        Dim dt As DataTable
        Try
            Dim arrParam(1) As DbParameter
            arrParam(0) = New DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            arrParam(1) = New DbParameter("@ID_DTHU", IIf(ID_DTHU > 0, ID_DTHU, Me.ID_DTHU), False)
            dt = Db.LoadTable(sSQL, arrParam, False)
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row of the table unfiltered, or Nothing if the query throws, so callers must
    ''' check for Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String = ""
        Dim dt As DataTable = Nothing
        sSQL &= "Select * From HRM_DTHU_BP "
        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Writes the current field values with no fallback. The SaveToDB log entry is written only
    ''' after Db.Execute returns without throwing. On failure the caller receives a plain Exception
    ''' carrying only the message text, not the original exception object.
    ''' </summary>
    Public Function Insert() As Integer
        Dim iResult As Integer
        Dim sSQL As String
        iResult = 0
        sSQL = "Insert into HRM_DTHU_BP " _
         & "(ID_BP,ID_DTHU) " _
         & "Values(@ID_BP,@ID_DTHU)"
        Try
            Dim arrParam(1) As DbParameter
            arrParam(0) = New DbParameter("@ID_BP", ID_BP, False)
            arrParam(1) = New DbParameter("@ID_DTHU", ID_DTHU, False)
            iResult = Db.Execute(sSQL, arrParam, False)
            LogHelper.SaveToDB(21, "Thêm phòng ban ID: " & ID_DTHU, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' The WHERE clause matches on ID_DTHU alone, so every row with that ID_DTHU gets the new
    ''' ID_BP, not just one pair; both values come from the fields, with no argument fallback.
    ''' </summary>
    Public Function Update() As Integer
        Dim iResult As Integer
        Dim sSQL As String
        iResult = 0
        sSQL = "Update HRM_DTHU_BP " _
             & "Set ID_BP=@ID_BP " _
             & "Where ID_DTHU=@ID_DTHU"

        Try
            Dim arrParam(1) As DbParameter
            arrParam(0) = New DbParameter("@ID_BP", ID_BP, False)
            arrParam(1) = New DbParameter("@ID_DTHU", ID_DTHU, False)
            iResult = Db.Execute(sSQL, arrParam, False)
            LogHelper.SaveToDB(31, "Cập nhật phòng ban ID:" & ID_DTHU, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Matches both keys with the same argument-or-field fallback as Load. The log text repeats
    ''' that fallback so it names the ID_DTHU that was actually used.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_BP As Integer = 0, Optional ByVal ID_DTHU As Integer = 0) As Integer
        Dim iResult As Integer
        Dim sSQL As String
        iResult = 0
        sSQL = "Delete from HRM_DTHU_BP " _
             & "Where ID_BP = @ID_BP and ID_DTHU = @ID_DTHU"
        Try
            Dim arrParam(1) As DbParameter
            arrParam(0) = New DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            arrParam(1) = New DbParameter("@ID_DTHU", IIf(ID_DTHU > 0, ID_DTHU, Me.ID_DTHU), False)
            iResult = Db.Execute(sSQL, arrParam, False)
            LogHelper.SaveToDB(40, " Xoá ID Doanh thu: " & IIf(ID_DTHU > 0, ID_DTHU, Me.ID_DTHU), "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Returns True only when Count(*) is above 0. A failed query is caught and also ends in False,
    ''' so False does not prove the pair is absent.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_BP As Integer = 0, Optional ByVal ID_DTHU As Integer = 0) As Boolean
        Const _SQL As String = "Select Count(*) From HRM_DTHU_BP Where ID_BP = @ID_BP And ID_DTHU=@ID_DTHU"
        Try
            Dim args(1) As DbParameter
            args(0) = New DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            args(1) = New DbParameter("@ID_DTHU", IIf(ID_DTHU > 0, ID_DTHU, Me.ID_DTHU), False)
            If CInt(Db.ExecuteScalar(_SQL, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each DBNull column becomes 0. If a value cannot be converted, the catch runs with ID_BP
    ''' possibly already overwritten and ID_DTHU not, leaving the object half updated.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_Doanhthu_Bophan As DataRow)
        Try
            If Not IsDBNull(drHRM_Doanhthu_Bophan(HRM_DTHU_BP.ID_BP)) Then
                Me.ID_BP = drHRM_Doanhthu_Bophan(HRM_DTHU_BP.ID_BP)
            Else
                Me.ID_BP = 0
            End If

            If Not IsDBNull(drHRM_Doanhthu_Bophan(HRM_DTHU_BP.ID_DTHU)) Then
                Me.ID_DTHU = drHRM_Doanhthu_Bophan(HRM_DTHU_BP.ID_DTHU)
            Else
                Me.ID_DTHU = 0
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Same null-to-0 handling as ImportFromDR, reading cells of grid row _row through the same
    ''' HRM_DTHU_BP column keys.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, HRM_DTHU_BP.ID_BP)) Then
                Me.ID_BP = C1Grid(_row, HRM_DTHU_BP.ID_BP)
            Else
                Me.ID_BP = 0
            End If

            If Not IsDBNull(C1Grid(_row, HRM_DTHU_BP.ID_DTHU)) Then
                Me.ID_DTHU = C1Grid(_row, HRM_DTHU_BP.ID_DTHU)
            Else
                Me.ID_DTHU = 0
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Copies both fields into the given row; the caller still has to add the row to its table and
    ''' save it.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr(HRM_DTHU_BP.ID_BP) = Me.ID_BP
            dr(HRM_DTHU_BP.ID_DTHU) = Me.ID_DTHU

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' C1Grid is declared As Object, so the indexer is resolved at run time and a non-grid argument
    ''' fails only when the line runs.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, HRM_DTHU_BP.ID_BP) = Me.ID_BP
            C1Grid(_row, HRM_DTHU_BP.ID_DTHU) = Me.ID_DTHU

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Zeroes both keys; Load calls this when no row matches, so a missed lookup leaves no stale
    ''' keys behind.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_BP = 0
            Me.ID_DTHU = 0
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the rows whose ID_BP is 0. A nonzero ID_DV, negative ones included, is appended as
    ''' literal text: ID_DV = 5 gives "Where ID_BP = 0 And ID_DV =5". With 0 there is no ID_DV
    ''' filter.
    ''' </summary>
    Public Function LoadTable_DT_BP(Optional ByVal ID_DV As Integer = 0) As DataTable
        Dim sSQL As String = ""
        Dim dt As DataTable = Nothing

        sSQL &= "Select * From HRM_DTHU_BP "
        sSQL &= "Where ID_BP = 0 "
        If ID_DV <> 0 Then
            sSQL &= "And ID_DV =" & ID_DV
        End If

        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' The three arguments are concatenated straight into the SQL, so the defaults give "ID_BP = 0
    ''' and thang = 0 and YEAR = 0". Rows come back ordered by ID_DTHU ascending.
    ''' </summary>
    Public Function Load_DoanhThu_Thang(Optional ByVal ID_BP As Integer = 0, Optional ByVal thang As Integer = 0, Optional ByVal YEAR As Integer = 0) As DataTable
        Dim sSQL As String
        Dim dt As DataTable
        sSQL = "Select ID_DTHU From HR_Doanhthu_Bophan_Thang Where ID_BP = " & ID_BP & " and thang = " & thang & " and YEAR = " & YEAR & " Order by ID_DTHU ASC"

        ' Pre-creating dt means a failed query returns an empty table rather than Nothing, unlike
        ' LoadTable.
        dt = New DataTable
        Try
            dt = Db.LoadTable(sSQL, False)

        Catch ex As Exception
            ' Unlike the other methods, this logs through LogHelper.SaveToFile, and the alert
            ' omits the App.Message_Error prefix.
            LogHelper.SaveToFile(ex.Message, "clsHRM_Doanhthu_Bophan", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt

    End Function

    ''' <summary>
    ''' Same query shape and error handling as Load_DoanhThu_Thang, run against
    ''' HR_DoanhThu_Bophan_Goc.
    ''' </summary>
    Public Function Load_DoanhThu_Goc(Optional ByVal ID_BP As Integer = 0, Optional ByVal thang As Integer = 0, Optional ByVal YEAR As Integer = 0) As DataTable
        Dim sSQL As String
        Dim dt As DataTable
        sSQL = "Select ID_DTHU From HR_DoanhThu_Bophan_Goc Where ID_BP = " & ID_BP & " and thang = " & thang & " and YEAR = " & YEAR & " Order by ID_DTHU ASC"

        dt = New DataTable
        Try
            dt = Db.LoadTable(sSQL, False)

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "clsHRM_Doanhthu_Bophan", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt

    End Function

    ''' <summary>
    ''' ID_DoanhThu is always appended, so the default 0 filters on ID_DTHU =0 rather than dropping
    ''' the filter; DISTINCT gives each nonzero ID_BP once.
    ''' </summary>
    Public Function LoadTable_BoPhan_CoDoanhThu(Optional ByVal ID_DoanhThu As Integer = 0) As DataTable
        Dim sSQL As String = ""
        Dim dt As DataTable = Nothing

        sSQL &= "Select distinct ID_BP From HRM_DTHU_BP Where ID_BP <> 0 "
        sSQL &= "And ID_DTHU =" & ID_DoanhThu

        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    Public Function LoadTable_BP(Optional ByVal ID_BP As String = "") As DataTable
        Dim sSQL As String = ""
        Dim dt As DataTable = Nothing
        ' arrParam(0) stays Nothing unless a key is supplied, so the branch below must pass the
        ' array only in that case.
        Dim arrParam(0) As DbParameter

        sSQL &= "Select distinct ID_BP From HRM_DTHU_BP Where ID_BP <> 0 "
        If ID_BP <> "" Then
            sSQL &= "And ID_BP =@ID_BP "
            arrParam(0) = New DbParameter("@ID_BP", ID_BP, False)
        End If

        Try
            If ID_BP <> "" Then
                dt = Db.LoadTable(sSQL, arrParam, False)
            Else
                dt = Db.LoadTable(sSQL, False)
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Removes every row for one ID_DTHU, whatever its ID_BP, using the same argument-or-field
    ''' fallback. It logs with the same code and text as Delete, so the two cannot be told apart in
    ''' the log.
    ''' </summary>
    Public Function Delete_All(Optional ByVal ID_DTHU As Integer = 0) As Integer
        Dim iResult As Integer
        Dim sSQL As String
        iResult = 0
        sSQL = "Delete from HRM_DTHU_BP " _
             & "Where ID_DTHU = @ID_DTHU"
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_DTHU", IIf(ID_DTHU > 0, ID_DTHU, Me.ID_DTHU), False)
            iResult = Db.Execute(sSQL, arrParam, False)
            LogHelper.SaveToDB(40, " Xoá ID Doanh thu: " & IIf(ID_DTHU > 0, ID_DTHU, Me.ID_DTHU), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function
End Class
