' Keeps one row of the bit1DonViTinhGroupMain table in four fields and moves it to and from the
' database through Db calls with named parameters. Load and ImportFromDR fill the fields from a
' row, ResetValue clears them, and Insert, Update and Delete write them back, logging each write
' through LogHelper. Load, Delete and Exist use their ID argument when it is above 0 and otherwise
' fall back to the ID_NHOM_DVT property, so callers can either pass an ID or set the property
' first. The list methods cache result tables in DefaultCache under hashed keys and reload them
' when Db.CompareChanged reports a change for TableName.
Imports TELDARA.CoreLib

Public Class NhomDonViTinhMainClass

	Private mID_NHOM_DVT As Int32
	Private mMA_NHOM_DVT As String
	Private mTEN_NHOM_DVT As String
	Private mID_DVTCB As Int32

#Region "Constructors"
	''' <summary>
	''' Initializes a new instance of the Class.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Me.mID_NHOM_DVT = 0
		Me.mMA_NHOM_DVT = ""
		Me.mTEN_NHOM_DVT = ""
		Me.mID_DVTCB = 0
	End Sub

	''' <summary>
	''' Initializes a new instance of the Class.
	''' </summary>
	Public Sub New(ByVal ID_NHOM_DVT As Int32, ByVal MA_NHOM_DVT As String, ByVal TEN_NHOM_DVT As String, ByVal ID_DVTCB As Int32)
		MyBase.New()
		Me.mID_NHOM_DVT = ID_NHOM_DVT
		Me.mMA_NHOM_DVT = MA_NHOM_DVT
		Me.mTEN_NHOM_DVT = TEN_NHOM_DVT
		Me.mID_DVTCB = ID_DVTCB
	End Sub
#End Region

	Public Property ID_NHOM_DVT As Int32
		Get
			Return mID_NHOM_DVT
		End Get
		Set(ByVal value As Int32)
			mID_NHOM_DVT = value
		End Set
	End Property

	Public Property MA_NHOM_DVT As String
		Get
			Return mMA_NHOM_DVT
		End Get
		Set(ByVal value As String)
			mMA_NHOM_DVT = value
		End Set
	End Property

	Public Property TEN_NHOM_DVT As String
		Get
			Return mTEN_NHOM_DVT
		End Get
		Set(ByVal value As String)
			mTEN_NHOM_DVT = value
		End Set
	End Property

	Public Property ID_DVTCB As Int32
		Get
			Return mID_DVTCB
		End Get
		Set(ByVal value As Int32)
			mID_DVTCB = value
		End Set
	End Property

#Region "Load"
	''' <summary>
	''' Load record based on parameters.
	''' </summary>
	Public Sub Load(Optional ByVal ID_NHOM_DVT As Int32 = 0)
		Dim sqlQuery As String = "SELECT * FROM [bit1DonViTinhGroupMain] WHERE (ID_NHOM_DVT = @ID_NHOM_DVT)"

		Try
			Dim db_params(0) As DbParameter
			' IIf uses the argument when it is above 0 and otherwise the current ID. For example,
			' Load() with ID_NHOM_DVT=7 already set queries 7, while Load(3) queries 3 and changes
			' the property only when the row is imported.
			db_params(0) = New DbParameter("@ID_NHOM_DVT", IIf(ID_NHOM_DVT > 0, ID_NHOM_DVT, Me.ID_NHOM_DVT))

			Dim dt As DataTable = Db.LoadTable(sqlQuery, db_params)
			' Only the first row is used. When no row matches, ResetValue runs, which also sets
			' ID_NHOM_DVT to 0.
			If dt.Rows.Count > 0 Then
				ImportFromDR(dt.Rows(0))
			Else
				ResetValue()
			End If
		Catch ex As Exception
			' Exceptions are logged and shown, not rethrown, so after a failure the fields keep
			' their earlier values.
			LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.ThongBao(App.Message_Error & ex.Message)
		End Try
	End Sub
#End Region

#Region "Insert"
	''' <summary>
	''' Insert record into database.
	''' </summary>
	Public Function Insert() As Int32
		Dim result As Int32 = 0
		Dim sqlInsert As String = "INSERT INTO [bit1DonViTinhGroupMain] (MA_NHOM_DVT, TEN_NHOM_DVT, ID_DVTCB) " & _
						" VALUES (@MA_NHOM_DVT, @TEN_NHOM_DVT, @ID_DVTCB)"

		Try
			' ID_NHOM_DVT is not sent because the database assigns it, and the property is then
			' overwritten with the returned value.
			Dim db_params(2) As DbParameter
			db_params(0) = New DbParameter("@MA_NHOM_DVT", Me.MA_NHOM_DVT)
			db_params(1) = New DbParameter("@TEN_NHOM_DVT", Me.TEN_NHOM_DVT)
			db_params(2) = New DbParameter("@ID_DVTCB", Me.ID_DVTCB)

			' The new ID is read back in the same batch with SCOPE_IDENTITY, so it is this
			' insert's own row. IsNull makes it 0 if no identity value was produced.
			Me.ID_NHOM_DVT = Db.ExecuteScalar(sqlInsert & "; SELECT IsNULL(CAST(SCOPE_IDENTITY() AS INT),0)", db_params)
			' The result is set before logging, so it stays 1 once the insert ran even if
			' LogHelper.SaveToDB then throws. A return of 0 means the insert batch itself failed.
			result = 1
			LogHelper.SaveToDB(21, "Thêm mới bản ghi ID_NHOM_DVT=" & Me.ID_NHOM_DVT, "", "", "", "")
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.ThongBao(App.Message_Error & ex.Message)
			Fx.Alert(ex.Message)
		End Try

		Return result
	End Function
#End Region


#Region "Update"
	''' <summary>
	''' Update one record based on parameters.
	''' </summary>
	Public Function Update() As Int32
		Dim result As Int32 = 0
		Dim sqlUpdate As String = "UPDATE [bit1DonViTinhGroupMain] SET " & _
						" MA_NHOM_DVT = @MA_NHOM_DVT, " & _
						" TEN_NHOM_DVT = @TEN_NHOM_DVT, " & _
						" ID_DVTCB = @ID_DVTCB " & _
						" WHERE (ID_NHOM_DVT = @ID_NHOM_DVT)"

		Try
			Dim db_params(3) As DbParameter
			' The WHERE clause uses the current ID_NHOM_DVT, so the object must already hold the
			' ID of the row to change, for example from Load or Insert.
			db_params(0) = New DbParameter("@ID_NHOM_DVT", Me.ID_NHOM_DVT)
			db_params(1) = New DbParameter("@MA_NHOM_DVT", Me.MA_NHOM_DVT)
			db_params(2) = New DbParameter("@TEN_NHOM_DVT", Me.TEN_NHOM_DVT)
			db_params(3) = New DbParameter("@ID_DVTCB", Me.ID_DVTCB)

			' Returns whatever Db.Execute reports, or 0 when the call throws.
			result = Db.Execute(sqlUpdate, db_params)
			LogHelper.SaveToDB(31, "Sửa bản ghi ID_NHOM_DVT=" & Me.ID_NHOM_DVT, "", "", "", "")
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.ThongBao(App.Message_Error & ex.Message)
			Fx.Alert(ex.Message)
		End Try

		Return result
	End Function
#End Region

#Region "Delete"
	''' <summary>
	''' Delete one record based on parameters.
	''' </summary>
	Public Function Delete(Optional ByVal ID_NHOM_DVT As Int32 = 0) As Int32
		Dim result As Int32 = 0
		Dim sqlDelete As String = "DELETE FROM [bit1DonViTinhGroupMain] WHERE (ID_NHOM_DVT = @ID_NHOM_DVT)"

		Try
			Dim db_params(0) As DbParameter
			' Uses the same fallback as Load. The object's fields are not cleared after the
			' delete.
			db_params(0) = New DbParameter("@ID_NHOM_DVT", IIf(ID_NHOM_DVT > 0, ID_NHOM_DVT, Me.ID_NHOM_DVT))

			result = Db.Execute(sqlDelete, db_params)
			' The ID is worked out again with the same IIf, so the log names the row that was
			' targeted.
			LogHelper.SaveToDB(40, "Xóa bản ghi ID_NHOM_DVT=" & IIf(ID_NHOM_DVT > 0, ID_NHOM_DVT, Me.ID_NHOM_DVT), "", "", "", "")
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.ThongBao(App.Message_Error & ex.Message)
			Fx.Alert(ex.Message)
		End Try

		Return result
	End Function
#End Region

#Region "Exist"
	''' <summary>
	''' Check the existence of one record based on parameters.
	''' </summary>
	Public Function Exist(Optional ByVal ID_NHOM_DVT As Int32 = 0) As Boolean
		Dim sqlQuery As String = "SELECT Count(*) FROM [bit1DonViTinhGroupMain] WHERE (ID_NHOM_DVT = @ID_NHOM_DVT)"

		Try
			Dim db_params(0) As DbParameter
			db_params(0) = New DbParameter("@ID_NHOM_DVT", IIf(ID_NHOM_DVT > 0, ID_NHOM_DVT, Me.ID_NHOM_DVT))

			Dim result As Int32 = Db.ExecuteScalar(sqlQuery, db_params)
			If result > 0 Then
				Return True
			End If
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.ThongBao(App.Message_Error & ex.Message)
		End Try

		Return False
	End Function

	''' <summary>
	''' Returns True when some other row has the same MA_NHOM_DVT. An empty code falls back to the
	''' property, and ExID 0 falls back to the current ID. For example, with ID_NHOM_DVT=7 and code
	''' "KG", it counts rows with code "KG" whose ID is not 7, so the object's own row is never
	''' counted as a duplicate.
	''' </summary>
	Public Function ExistExID(Optional ByVal MA_NHOM_DVT As String = "", Optional ByVal ExID_NHOM_DVT As Int32 = 0) As Boolean
		Dim sqlQuery As String = "SELECT Count(*) FROM [bit1DonViTinhGroupMain] WHERE (MA_NHOM_DVT = @MA_NHOM_DVT) AND (ID_NHOM_DVT <> @ID_NHOM_DVT)"

		Try
			Dim db_params(1) As DbParameter
			db_params(0) = New DbParameter("@MA_NHOM_DVT", IIf(MA_NHOM_DVT <> "", MA_NHOM_DVT, Me.MA_NHOM_DVT))
			db_params(1) = New DbParameter("@ID_NHOM_DVT", IIf(ExID_NHOM_DVT > 0, ExID_NHOM_DVT, Me.ID_NHOM_DVT))

			Dim result As Int32 = Db.ExecuteScalar(sqlQuery, db_params)
			If result > 0 Then
				Return True
			End If
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.ThongBao(App.Message_Error & ex.Message)
		End Try

		Return False
	End Function
#End Region

#Region "ImportFromDR"
	''' <summary>
	''' Copies the four columns by name, turning DBNull into 0 or an empty string. A missing column
	''' throws, which is logged and shown, and fields set before it keep their new values. TEN_DVTCB
	''' is not read here.
	''' </summary>
	Public Sub ImportFromDR(ByVal drbit1DonViTinhGroupMain As DataRow)
		Try
			If Not IsDBNull(drbit1DonViTinhGroupMain.Item("ID_NHOM_DVT")) Then
				Me.ID_NHOM_DVT = CType(drbit1DonViTinhGroupMain.Item("ID_NHOM_DVT"), Int32)
			Else
				Me.ID_NHOM_DVT = 0
			End If

			If Not IsDBNull(drbit1DonViTinhGroupMain.Item("MA_NHOM_DVT")) Then
				Me.MA_NHOM_DVT = CType(drbit1DonViTinhGroupMain.Item("MA_NHOM_DVT"), String)
			Else
				Me.MA_NHOM_DVT = ""
			End If

			If Not IsDBNull(drbit1DonViTinhGroupMain.Item("TEN_NHOM_DVT")) Then
				Me.TEN_NHOM_DVT = CType(drbit1DonViTinhGroupMain.Item("TEN_NHOM_DVT"), String)
			Else
				Me.TEN_NHOM_DVT = ""
			End If

			If Not IsDBNull(drbit1DonViTinhGroupMain.Item("ID_DVTCB")) Then
				Me.ID_DVTCB = CType(drbit1DonViTinhGroupMain.Item("ID_DVTCB"), Int32)
			Else
				Me.ID_DVTCB = 0
			End If
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.ThongBao(App.Message_Error & ex.Message)
		End Try
	End Sub
#End Region

#Region "ResetValue"
	''' <summary>
	''' Reset all fields to init value.
	''' </summary>
	Public Sub ResetValue()
		Try
			Me.ID_NHOM_DVT = 0
			Me.MA_NHOM_DVT = ""
			Me.TEN_NHOM_DVT = ""
			Me.ID_DVTCB = 0
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.ThongBao(App.Message_Error & ex.Message)
		End Try
	End Sub
#End Region

#Region "Load NhomDonViTinh List"
	''' <summary>
	''' TableName is only passed to Db.CompareChanged for change tracking. The SQL text names the
	''' table directly, so changing this value does not change what is queried.
	''' </summary>
	Private m_TableName As String = "bit1DonViTinhGroupMain"
	''' <summary>
	''' mTEN_DVTCB is set only through its property; no method here fills it.
	''' </summary>
	Private mTEN_DVTCB As String

	Public Property TableName As String
		Get
			Return m_TableName
		End Get
		Set(ByVal value As String)
			m_TableName = value
		End Set
	End Property

	Public Property TEN_DVTCB As String
		Get
			Return mTEN_DVTCB
		End Get
		Set(ByVal value As String)
			mTEN_DVTCB = value
		End Set
	End Property

	Public Function LoadTable() As DataTable
		' The alias adds a second copy of ID_DVTCB, named ID_DVT_CB, alongside the columns from *.
		Dim sqlQuery As String = "SELECT *,ID_DVTCB as ID_DVT_CB FROM [bit1DonViTinhGroupMain] ORDER BY MA_NHOM_DVT"

		Dim dtData As DataTable = Nothing
		Try
			' The key is the query text's hash code converted to a string, so every call shares
			' one cache entry.
			Dim sKey As String = sqlQuery.GetHashCode
			dtData = DefaultCache.GetCache(sKey)
			' Reloads when nothing is cached, or when Db.CompareChanged returns a negative value
			' for the key and TableName. CommitChanged then records the fresh load for that key.
			If dtData Is Nothing OrElse (Not dtData Is Nothing And Db.CompareChanged(sKey, TableName) < 0) Then
				dtData = Db.LoadTable(sqlQuery)
				DefaultCache.SetCache(sKey, dtData)
				DefaultCache.CommitChanged(sKey)
			End If
			' Clears any row filter on the returned table's default view, so callers see all rows.
			If Not dtData Is Nothing Then dtData.DefaultView.RowFilter = ""
		Catch ex As Exception
			' The error is only shown, not logged. The return value is whatever dtData held before
			' the failure, possibly Nothing.
			Fx.ThongBao(ex.Message)
		End Try

		Return dtData
	End Function

	''' <summary>
	''' There is no Try block, so database errors reach the caller. An ID of 0 is sent as it is,
	''' with no fallback to the property.
	''' </summary>
	Public Function loadDonViTinhQuyDoiList(Optional ByVal ID_NHOM_DVT As Int32 = 0) As DataTable

		Dim spName = "spDonViTinhGroupSubList"
		Dim db_params(0) As DbParameter
		db_params(0) = New DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT)

		' Each ID gets its own key. For example, ID 5 hashes "spDonViTinhGroupSubList5", so each
		' group has a separate cache entry.
		Dim sKey As String = (spName & ID_NHOM_DVT).GetHashCode
		Dim dtData As DataTable = Nothing
		' Unlike LoadTable, the change check comes first. The cache is read only when the check is
		' not negative, and an empty entry is still loaded and stored.
		If Db.CompareChanged(sKey, TableName) < 0 Then
			dtData = Db.SelectTableSP(spName, db_params)
			DefaultCache.SetCache(sKey, dtData)
			DefaultCache.CommitChanged(sKey)
		Else
			dtData = DefaultCache.GetCache(sKey)
			If dtData Is Nothing Then
				dtData = Db.SelectTableSP(spName, db_params)
				DefaultCache.SetCache(sKey, dtData)
				DefaultCache.CommitChanged(sKey)
			End If
		End If
		If Not dtData Is Nothing Then dtData.DefaultView.RowFilter = ""
		Return dtData
	End Function
#End Region

	''' <summary>
	''' Checks for a duplicate name rather than a code, using both arguments exactly as given.
	''' Passing the row's own ID keeps that row from counting. Errors go to Alert, and the result is
	''' then False.
	''' </summary>
	Public Function Exist(ByVal TEN_NHOM_DVT As String, ByVal ID_NHOM_DVT As Integer) As Boolean
		Dim sqlQuery As String = "SELECT * FROM [bit1DonViTinhGroupMain] WHERE (TEN_NHOM_DVT = @TEN_NHOM_DVT) AND (ID_NHOM_DVT <> @ID_NHOM_DVT) "

		Try
			Dim db_params(1) As DbParameter
			db_params(0) = New DbParameter("@TEN_NHOM_DVT", TEN_NHOM_DVT)
			db_params(1) = New DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT)

			If Db.LoadTable(sqlQuery, db_params).Rows.Count > 0 Then
				Return True
			End If
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			TELDARA.CoreLib.Fx.Alert(ex.Message)
		End Try

		Return False
	End Function
End Class
