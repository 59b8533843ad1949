' Maps rows of the bit1QuocGia table to an object holding an integer ID, a code and a name, and
' runs that table's select, insert, update, delete and existence queries through Db with named
' parameters. State lives in the three private fields: Load and GETfromDR fill them from a data
' row, GetFromList fills them from a ListView item, and Insert and Update write code and name
' back. Insert then stores the new identity in ID_QGIA, so a later Update or Delete on the same
' instance targets that row. Methods taking an optional ID use the instance's ID when the argument
' is 0 or negative.
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.Fx
Imports TELDARA.LogManager

#Region "QuocGiaClass"
	
''' <summary>
''' Holds one row of bit1QuocGia. Every database method catches its own exceptions, logs them and
''' shows a message, so callers only see 0, False or Nothing on failure (True from a duplicate-code
''' check, so the code is not taken as free).
''' </summary>
Public Class QuocGiaClass

#Region " Fields "
	
	''' <summary>
	''' Stays 0 until a constructor, setter, Load, GETfromDR, GetFromList or Insert assigns it; with
	''' it at 0 and no ID argument, Load, Exist and Delete query ID 0.
	''' </summary>
	Private mID_QGIA As Integer = 0
	Private mMA_QGIA As String = ""
	Private mTEN_QGIA As String = ""
	
#End Region
	
#Region " Contructors, Destructors, Initializers "
	
	Public Sub New()
	End Sub
	
	Public Sub New(ByVal ID_QGIA As Integer, ByVal MA_QGIA As String, ByVal TEN_QGIA As String)
		mID_QGIA = ID_QGIA
		mMA_QGIA = MA_QGIA
		mTEN_QGIA = TEN_QGIA
	End Sub
	
#End Region
		
#Region " Properties "
	
	Public Property ID_QGIA() As Integer
		Get
			Return mID_QGIA
		End Get
		Set(ByVal Value As Integer)
			mID_QGIA = Value
		End Set
	End Property
	Public Property MA_QGIA() As String
		Get
			Return mMA_QGIA
		End Get
		Set(ByVal Value As String)
			mMA_QGIA = Value
		End Set
	End Property
	Public Property TEN_QGIA() As String
		Get
			Return mTEN_QGIA
		End Get
		Set(ByVal Value As String)
			mTEN_QGIA = Value
		End Set
	End Property				
#End Region
			
#Region " Methods "

	''' <summary>
	''' Looks up the argument when it is above 0, otherwise the current ID_QGIA; e.g. Load(5) reads
	''' row 5, while Load() with ID_QGIA = 7 reads row 7. When no row matches, the fields keep their
	''' previous values.
	''' </summary>
	Public Sub Load(Optional ByVal ID_QGIA As Long = 0)
		Dim mSQL As String = "SELECT * FROM [bit1QuocGia] WHERE (ID_QGIA = @ID_QGIA)"
		Dim dt As DataTable
		
		Try
			dt = Db.LoadTable(mSQL, _
				New DbParameter() {New DbParameter("@ID_QGIA", IIf(ID_QGIA > 0, ID_QGIA, Me.ID_QGIA), False)}, False)
			If (dt.Rows.Count > 0) Then GETfromDR(dt.Rows(0))
		Catch ex As Exception
			LogHelper.SaveToFile(ex.Message, "Exception at lstQGIA_CLS.Load()", "")
			ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
		End Try
	End Sub

	''' <summary>
	''' Returns every row of the table with no filter or ordering in the query.
	''' </summary>
	Public Function LoadTable() As DataTable
		Dim mSQL As String = "SELECT * FROM [bit1QuocGia]"
		Dim dt As DataTable = Nothing
		Try
			dt = Db.LoadTable(mSQL, False)
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
		End Try
		Return dt
	End Function

	''' <summary>
	''' Only code and name are sent because the database assigns the ID, which is then copied into
	''' ID_QGIA before the log entry is written, so the log records the new ID.
	''' </summary>
	Public Function Insert() As Integer
		Dim mResult As Integer = 0
		Dim mSQL As String = "INSERT INTO [bit1QuocGia] (MA_QGIA, TEN_QGIA)  VALUES (@MA_QGIA, @TEN_QGIA)"
			
		Try
			Dim dtID As DataTable = Db.LoadTable(mSQL & "; SELECT isNULL(CAST(SCOPE_IDENTITY() AS INT),0) AS ID_QGIA", _
				New DbParameter() {New DbParameter("@MA_QGIA", MA_QGIA, False), New DbParameter("@TEN_QGIA", TEN_QGIA, False)}, False)
			' Set before the ID is read back and the log is written, so an exception in either of
			' those steps still returns 1.
			mResult = 1
				
			' The new entry's ID is read back in the same batch as the insert, so only the row
			' inserted here is returned; isNULL yields 0 only when no identity value was produced.
			If (dtID.Rows.Count > 0) Then ID_QGIA = CInt(dtID.Rows(0)(0))
			
			' Save system log
			LogHelper.SaveToDB(21, "lstQGIA_CLS.Insert(): Thêm m?i b?n ghi ID_QGIA=" & ID_QGIA, "", "", "", "")
				
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
		End Try
		Return mResult
	End Function
	
	''' <summary>
	''' Rewrites code and name of the row matching the current ID_QGIA and returns whatever
	''' Db.Execute returns; the log entry is written whether or not a row matched.
	''' </summary>
	Public Function Update() As Integer
		Dim mResult As Integer = 0
		Dim mSQL As String = "UPDATE [bit1QuocGia] SET " & _
			" MA_QGIA = @MA_QGIA, " & _
			" TEN_QGIA = @TEN_QGIA " & _
			" WHERE (ID_QGIA = @ID_QGIA)"
		Try
			mResult = Db.Execute(mSQL, _
				New DbParameter() {New DbParameter("@ID_QGIA", Me.ID_QGIA, False), _
					New DbParameter("@MA_QGIA", MA_QGIA, False), _
					New DbParameter("@TEN_QGIA", TEN_QGIA, False) _
				}, False)
		
			' Save system log
			LogHelper.SaveToDB(31, "lstQGIA_CLS.Update(): S?a b?n ghi ID_QGIA=" & ID_QGIA, "", "", "", "")
							
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
		End Try
		Return mResult
	End Function
	
	Public Function Delete(Optional ByVal ID_QGIA As Long = 0) As Integer
		Dim mResult As Integer = 0
		Dim mSQL As String = "DELETE FROM [bit1QuocGia] WHERE (ID_QGIA = @ID_QGIA)"
		Try
			mResult = Db.Execute(mSQL, _
				New DbParameter() {New DbParameter("@ID_QGIA", IIf(ID_QGIA > 0, ID_QGIA, Me.ID_QGIA), False)}, False)

			' Repeats the same IIf choice so the logged ID is the one actually deleted; e.g.
			' Delete(3) on an instance holding 9 deletes and logs 3.
			LogHelper.SaveToDB(40, "lstQGIA_CLS.Delete(): Xóa b?n ghi ID_QGIA=" & IIf(ID_QGIA > 0, ID_QGIA, Me.ID_QGIA).ToString(), "", "", "", "")
								
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
		End Try
		Return mResult
	End Function
	
	Public Function Exist(Optional ByVal ID_QGIA As Long = 0) As Boolean
		Dim mSQL As String = "SELECT * FROM [bit1QuocGia] WHERE (ID_QGIA = @ID_QGIA)"
		Try
			If (Db.LoadTable(mSQL, _
				New DbParameter() {New DbParameter("@ID_QGIA", IIf(ID_QGIA > 0, ID_QGIA, Me.ID_QGIA), False)}, False).Rows.Count > 0) Then
				Return True
			End If
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
		End Try
		Return False
	End Function

	''' <summary>
	''' A DBNull ID leaves ID_QGIA unchanged, while a DBNull code or name becomes an empty string
	''' through ToString. A missing column throws partway, so fields assigned before it keep their
	''' new values.
	''' </summary>
	Public Sub GETfromDR(ByVal drlstQGIA As DataRow)
		Try
			If (Not IsDBNull(drlstQGIA("ID_QGIA"))) Then ID_QGIA = CInt(drlstQGIA("ID_QGIA"))
			MA_QGIA = drlstQGIA("MA_QGIA").ToString
			TEN_QGIA = drlstQGIA("TEN_QGIA").ToString
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
		End Try
	End Sub
	
	''' <summary>
	''' Expects the item text to be the code, subitem 1 the name and subitem 2 the ID as text. No
	''' Try wraps this, so a bad index or a non-numeric ID throws to the caller after the earlier
	''' fields are assigned.
	''' </summary>
	Public Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
		MA_QGIA = fListView.Items(Index).Text.ToString
		TEN_QGIA = fListView.Items(Index).SubItems(1).Text.ToString
		ID_QGIA = CInt(fListView.Items(Index).SubItems(2).Text.ToString)
	End Sub

	''' <summary>
	''' A Nothing code is sent as an empty string. This form matches the code against every row,
	''' including the instance's own.
	''' </summary>
	Public Function Exist(ByVal MA_QGIA As String) As Boolean
		Dim mSQL As String = "SELECT * FROM [bit1QuocGia] WHERE (MA_QGIA= @MA_QGIA)"
		Try
			If (Db.LoadTable(mSQL, _
				New DbParameter() {New DbParameter("@MA_QGIA", If(MA_QGIA, ""), False)}, False).Rows.Count > 0) Then
				Return True
			End If
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
			Return True
		End Try
		Return False
	End Function

	''' <summary>
	''' Excludes the given ID so an edited row keeping its own code is not reported as a duplicate;
	''' e.g. with code X held by ID 4, Exist("X", 4) is False but Exist("X", 5) is True.
	''' </summary>
	Public Function Exist(ByVal MA_QGIA As String, ByVal ID_QGIA As Integer) As Boolean
		Dim mSQL As String = "SELECT * FROM [bit1QuocGia] WHERE MA_QGIA = @MA_QGIA AND ID_QGIA <> @ID_QGIA"
		Try
			If (Db.LoadTable(mSQL, _
				New DbParameter() {New DbParameter("@MA_QGIA", If(MA_QGIA, ""), False), _
					New DbParameter("@ID_QGIA", ID_QGIA, False) _
				}, False).Rows.Count > 0) Then
				Return True
			End If
		Catch ex As Exception
			LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Return True
		End Try
		Return False
	End Function

#End Region

End Class
#End Region
