' Maps one row of the bit1_TrDoVanHoa table (an integer ID, a code and a name) onto an object and
' holds the SQL that reads it, writes it and checks for duplicate codes. Load, GETfromDR and
' GetFromList fill the three fields. Insert and Update write the current field values back, so a
' caller fills the object before saving. Insert reads the new ID back into ID_VHOA, and Update
' then uses that ID. Most database methods catch their own errors, log the message to a file, show
' it through Fx.Alert and return a default instead of throwing; the two-argument Exist is the one
' that rethrows.
Imports TELDARA.CoreLib

Public Class bit1TrDoVanHoa
	Private _ID_VHOA As Integer
    Private _MA_VHOA As String
    Private _TEN_VHOA As String

    Public Sub New()
    End Sub
	''' <summary>
	''' Sets the three fields directly, with no database access, so an object can be built for
	''' Insert or Update.
	''' </summary>
	Public Sub New(ByVal ID_VHOA As Integer, ByVal MA_VHOA As String, ByVal TEN_VHOA As String)
        _ID_VHOA = ID_VHOA
        _MA_VHOA = MA_VHOA
        _TEN_VHOA = TEN_VHOA
    End Sub
	#Region "Public properties"

    Property ID_VHOA() As Integer
        Get
            Return _ID_VHOA
        End Get
        Set(ByVal Value As Integer)
            _ID_VHOA = Value
        End Set
    End Property
    Property MA_VHOA() As String
        Get
            Return _MA_VHOA
        End Get
        Set(ByVal Value As String)
            _MA_VHOA = Value
        End Set
    End Property
    Property TEN_VHOA() As String
        Get
            Return _TEN_VHOA
        End Get
        Set(ByVal Value As String)
            _TEN_VHOA = Value
        End Set
    End Property
    #End Region
	
	''' <summary>
	''' If no row has this ID, the fields keep whatever values they held before. A query error is
	''' logged and shown but not thrown.
	''' </summary>
	Public Sub Load(ByVal ID_VHOA As Integer)
        Dim sql As String = "SELECT * FROM bit1_TrDoVanHoa WHERE ID_VHOA = @ID_VHOA"
		Dim dt As DataTable
		 
		Try	
			Dim arParams(0) As DbParameter
			
			arParams(0) = New DbParameter("@ID_VHOA", ID_VHOA, False)
			dt = Db.LoadTable(sql, arParams, False)
            If dt.Rows.Count > 0 Then GETfromDR(dt.Rows(0))
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoVanHoa", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns Nothing when the query fails, so callers should check the result before binding it.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sql As String
		
		sql = "SELECT * FROM bit1_TrDoVanHoa"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(sql, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoVanHoa", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
	
    ''' <summary>
    ''' Returns whatever Db.Execute reports. It returns 0 if an exception is raised before Execute
    ''' finishes.
    ''' </summary>
    Public Function Insert() As Integer
        Dim zResult As Integer = 0
        Dim sql As String
        sql = "INSERT INTO bit1_TrDoVanHoa " _
            & "(MA_VHOA, TEN_VHOA)" _
            & "VALUES (@MA_VHOA, @TEN_VHOA); select scope_identity()"
        Try
            Dim arParams(1) As DbParameter
            arParams(0) = New DbParameter("@MA_VHOA", MA_VHOA, False)
            arParams(1) = New DbParameter("@TEN_VHOA", TEN_VHOA, False)
            zResult = Db.Execute(sql, arParams, False)
            ' Reads the ID back with a second query that reuses the same parameter array. It takes
            ' the highest ID whose code and name equal the inserted values, so if earlier rows
            ' share both values, the one with the largest ID is chosen.
            Dim dtID As DataTable = Db.LoadTable("SELECT TOP 1 ID_VHOA FROM bit1_TrDoVanHoa WHERE MA_VHOA = @MA_VHOA AND TEN_VHOA = @TEN_VHOA ORDER BY ID_VHOA DESC", arParams, False)
            If dtID.Rows.Count > 0 Then ID_VHOA = CInt(dtID.Rows(0)("ID_VHOA"))
            ' Lets pending window messages run before the log write.
            Application.DoEvents()
            ' The numeric first argument differs by operation: 21 here, 31 in Update and 40 in
            ' Delete.
            LogHelper.SaveToDB(21, "Thêm mới Cấp bậc phí công đoàn" & "ID_VHOA: " & CStr(ID_VHOA), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoVanHoa", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return zResult
    End Function
	''' <summary>
	''' Uses the object's current fields, so ID_VHOA must already be set by Load, GETfromDR,
	''' GetFromList or Insert. A zero or outdated ID matches no row.
	''' </summary>
	Public Function Update() As Integer
        Dim zResult As Integer = 0
        Dim sql As String
        sql = "UPDATE bit1_TrDoVanHoa SET " _
            & "MA_VHOA = @MA_VHOA, " _
            & "TEN_VHOA = @TEN_VHOA " _
            & "WHERE ID_VHOA = @ID_VHOA"
        Try
            Dim arParams(2) As DbParameter
            arParams(0) = New DbParameter("@ID_VHOA", ID_VHOA, False)
            arParams(1) = New DbParameter("@MA_VHOA", MA_VHOA, False)
            arParams(2) = New DbParameter("@TEN_VHOA", TEN_VHOA, False)
            zResult = Db.Execute(sql, arParams, False)
            LogHelper.SaveToDB(31, "Cập nhật Cấp bậc phí công đoàn thành công" & "ID_VHOA: " & CStr(ID_VHOA), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoVanHoa", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return zResult
    End Function
    
	''' <summary>
	''' Deletes by the argument, not by the object's own ID, and leaves the object's fields
	''' unchanged.
	''' </summary>
	Public Function Delete(ByVal ID_VHOA As Integer) As Integer
        Dim zResult As Integer = 0
        Dim sql As String
		sql = "DELETE FROM bit1_TrDoVanHoa " _
            & "WHERE ID_VHOA = @ID_VHOA"
        Try
            Dim arParams(0) As DbParameter
            arParams(0) = New DbParameter("@ID_VHOA", ID_VHOA, False)
            zResult = Db.Execute(sql, arParams, False)

            LogHelper.SaveToDB(40, "Xóa thông tin Cấp bậc phí công đoàn" & "ID_VHOA: " & CStr(ID_VHOA), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoVanHoa", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return zResult
    End Function
	
	#Region "METHODS RELATIVE WITH DATA"
    
	Public Sub GETfromDR(ByVal drlstVHOA As DataRow)
        Try
            ' A DBNull or empty ID leaves _ID_VHOA as it was. DBNull code or name values become
            ' empty strings. A non-numeric ID throws here; the error is caught and logged, and the
            ' code and name are left unassigned.
            If drlstVHOA("ID_VHOA").ToString <> "" Then _ID_VHOA = CType(drlstVHOA("ID_VHOA").ToString, Integer)
            _MA_VHOA = drlstVHOA("MA_VHOA").ToString
            _TEN_VHOA = drlstVHOA("TEN_VHOA").ToString
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoVanHoa", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Expects the item text to hold the code, subitem 1 the name and subitem 2 the ID as text.
    ''' There is no error handling here, so a bad index or a non-numeric ID throws to the caller.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
        _MA_VHOA = fListView.Items(Index).Text.ToString
        _TEN_VHOA = fListView.Items(Index).SubItems(1).Text.ToString
        Me._ID_VHOA = CType(fListView.Items(Index).SubItems(2).Text.ToString, Integer)
    End Sub
	#End Region

    #Region "Check data trùng"
    ''' <summary>
    ''' Returns True when any row holds this code. On a query error it logs the message and returns
    ''' False.
    ''' </summary>
    Public Function Exist(ByVal MA_VHOA As String) As Boolean
        Dim sql As String
        sql = "SELECT ID_VHOA FROM bit1_TrDoVanHoa Where MA_VHOA = @MA_VHOA;"
        Try
            Dim arParams(0) As DbParameter
            arParams(0) = New DbParameter("@MA_VHOA", MA_VHOA, False)
            If Db.LoadTable(sql, arParams, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoVanHoa", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Leaves out the row with the given ID, so a record being edited does not match itself. For
    ''' example, editing row 5 with its own code unchanged returns False, but if row 8 already has
    ''' that code it returns True.
    ''' </summary>
    Public Function Exist(ByVal MA_VHOA As String, ByVal ID_VHOA As Integer) As Boolean
        Dim sql As String
        sql = "SELECT ID_VHOA FROM bit1_TrDoVanHoa Where MA_VHOA = @MA_VHOA AND ID_VHOA != @ID_VHOA"
        Try
            Dim arParams(1) As DbParameter
            arParams(0) = New DbParameter("@MA_VHOA", MA_VHOA, False)
            arParams(1) = New DbParameter("@ID_VHOA", ID_VHOA, False)
            If Db.LoadTable(sql, arParams, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            ' Wraps the message in a new Exception that reaches the caller, instead of showing it
            ' here.
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function
    #End Region
	
End Class
