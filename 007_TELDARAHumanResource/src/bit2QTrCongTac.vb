' Maps one row of tbl_bit2HS_QTrCongTac to an object and runs its reads and writes through Db with
' named parameters. Load and ImportFromDR fill the fields, ResetValue restores the constructor
' defaults when no row matches, and Insert stores the new identity in ID_QTCT. Load, Delete and
' Exist fall back to that field when given no positive id, and Update always uses it. Every
' failure is logged and shown with Fx.Alert; Insert, Update and Delete then throw a new Exception
' with the same message, while the read methods return Nothing, an empty table or False.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit2QTrCongTac
	#Region " Field & Property "
	''' <summary>
	''' Key of the row. It is 0 after construction or ResetValue, and Insert sets it from the new
	''' identity.
	''' </summary>
	Private _ID_QTCT As Integer
	Public Property ID_QTCT() As Integer
		Get
			Return _ID_QTCT
		End Get
		Set(ByVal Value As Integer)
			_ID_QTCT = Value
		End Set
	End Property

	''' <summary>
	''' Grouping key that Delete_AllQTCT, LoadID_DT and LoadID_DT_print filter on.
	''' </summary>
	Private _ID_DT As Integer
	Public Property ID_DT() As Integer
		Get
			Return _ID_DT
		End Get
		Set(ByVal Value As Integer)
			_ID_DT = Value
		End Set
	End Property

	''' <summary>
	''' Holds Date.MinValue after construction, after ResetValue, or when the column is NULL. Insert
	''' and Update send it unchanged.
	''' </summary>
	Private _TU_NGAY As Date
	Public Property TU_NGAY() As Date
		Get
			Return _TU_NGAY
		End Get
		Set(ByVal Value As Date)
			_TU_NGAY = Value
		End Set
	End Property

	Private _DEN_NGAY As Date
	Public Property DEN_NGAY() As Date
		Get
			Return _DEN_NGAY
		End Get
		Set(ByVal Value As Date)
			_DEN_NGAY = Value
		End Set
	End Property

	Private _CONG_VIEC As String
	Public Property CONG_VIEC() As String
		Get
			Return _CONG_VIEC
		End Get
		Set(ByVal Value As String)
			_CONG_VIEC = Value
		End Set
	End Property

	Private _NOI_LAM_VIEC As String
	Public Property NOI_LAM_VIEC() As String
		Get
			Return _NOI_LAM_VIEC
		End Get
		Set(ByVal Value As String)
			_NOI_LAM_VIEC = Value
		End Set
	End Property

	Private _CHUC_VU As String
	Public Property CHUC_VU() As String
		Get
			Return _CHUC_VU
		End Get
		Set(ByVal Value As String)
			_CHUC_VU = Value
		End Set
	End Property

	Private _CHUC_DANH As String
	Public Property CHUC_DANH() As String
		Get
			Return _CHUC_DANH
		End Get
		Set(ByVal Value As String)
			_CHUC_DANH = Value
		End Set
	End Property

	Private _GHI_CHU As String
	Public Property GHI_CHU() As String
		Get
			Return _GHI_CHU
		End Get
		Set(ByVal Value As String)
			_GHI_CHU = Value
		End Set
	End Property

	#End Region

	''' <summary>
	''' Gives 0 to the numbers, Date.MinValue to the dates and "" to the strings, so no property
	''' starts as Nothing. ResetValue sets the same values.
	''' </summary>
	Public Sub New()
		_ID_QTCT = 0
		_ID_DT = 0
		_TU_NGAY = Date.MinValue
		_DEN_NGAY = Date.MinValue
		_CONG_VIEC = ""
		_NOI_LAM_VIEC = ""
		_CHUC_VU = ""
		_CHUC_DANH = ""
		_GHI_CHU = ""
	End Sub

	''' <summary>
	''' The parameters share the field names and hide them, so each assignment needs Me. to reach
	''' the field.
	''' </summary>
	Public Sub New(ByVal _ID_QTCT As Integer, ByVal _ID_DT As Integer, ByVal _TU_NGAY As Date, ByVal _DEN_NGAY As Date, ByVal _CONG_VIEC As String, ByVal _NOI_LAM_VIEC As String, ByVal _CHUC_VU As String, ByVal _CHUC_DANH As String, ByVal _GHI_CHU As String)
		Me._ID_QTCT = _ID_QTCT
		Me._ID_DT = _ID_DT
		Me._TU_NGAY = _TU_NGAY
		Me._DEN_NGAY = _DEN_NGAY
		Me._CONG_VIEC = _CONG_VIEC
		Me._NOI_LAM_VIEC = _NOI_LAM_VIEC
		Me._CHUC_VU = _CHUC_VU
		Me._CHUC_DANH = _CHUC_DANH
		Me._GHI_CHU = _GHI_CHU
	End Sub

	''' <summary>
	''' A positive argument wins; otherwise the current ID_QTCT is used, so Load(5) reads row 5 and
	''' Load() rereads this object's own row. If no row matches, ResetValue runs, which also sets
	''' ID_QTCT to 0. If the query fails, the fields keep their old values.
	''' </summary>
	Public Sub Load(Optional ByVal _ID_QTCT As Integer = 0)
		Dim CmdText As String = "SELECT * FROM tbl_bit2HS_QTrCongTac WHERE ID_QTCT = @ID_QTCT"
		Try
			Dim pc As New List(Of TELDARA.CoreLib.DbParameter)
			' IIf evaluates both branches and returns an Object, which is passed as the parameter
			' value.
			pc.Add(New TELDARA.CoreLib.DbParameter("ID_QTCT", IIf(_ID_QTCT > 0, _ID_QTCT, Me.ID_QTCT), False))
			Dim dt As DataTable = Db.LoadTable(CmdText, pc, False)
			If dt.Rows.Count > 0 Then
				ImportFromDR(dt.Rows(0))
			Else
				ResetValue()
			End If
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
	End Sub

	''' <summary>
	''' Returns Nothing when the query fails, so callers must check before using the table.
	''' </summary>
	Public Function LoadTable() As DataTable
		Dim cmdText As String
		Dim dt As DataTable = Nothing
		cmdText = "SELECT * FROM tbl_bit2HS_QTrCongTac"
		Try
			dt = Db.LoadTable(cmdText, False)
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return dt
	End Function

	''' <summary>
	''' ID_QTCT is left out of the column list, and SCOPE_IDENTITY returns the key generated by this
	''' insert. If the new row gets 42, ID_QTCT becomes 42 but Insert returns 1.
	''' </summary>
	Public Function Insert() As Integer
		Dim ret As Integer
		Dim cmdText As String = "INSERT INTO tbl_bit2HS_QTrCongTac(ID_DT, NOI_LAM_VIEC, CHUC_VU, TU_NGAY, CONG_VIEC, CHUC_DANH, DEN_NGAY, GHI_CHU)" & _
								" VALUES(@ID_DT, @NOI_LAM_VIEC, @CHUC_VU, @TU_NGAY, @CONG_VIEC, @CHUC_DANH, @DEN_NGAY, @GHI_CHU); SELECT SCOPE_IDENTITY()"
		Try
			Dim pc As New List(Of TELDARA.CoreLib.DbParameter)
			pc.Add(New TELDARA.CoreLib.DbParameter("ID_DT", Me.ID_DT, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("TU_NGAY", Me.TU_NGAY, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("DEN_NGAY", Me.DEN_NGAY, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("CONG_VIEC", Me.CONG_VIEC, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("NOI_LAM_VIEC", Me.NOI_LAM_VIEC, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("CHUC_VU", Me.CHUC_VU, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("CHUC_DANH", Me.CHUC_DANH, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("GHI_CHU", Me.GHI_CHU, False))
			' CInt converts the scalar returned by SCOPE_IDENTITY to the Integer key.
			ret = CInt(Db.ExecuteScalar(cmdText, pc, False))
			_ID_QTCT = ret
			ret = 1
			' Log entry 21 records the new key, so it must come after the key is stored.
			LogHelper.SaveToDB(21, "Thêm mới: " & Me.ID_QTCT.ToString, "", "", "", "")
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			' The caller receives a plain Exception with only the message, after the alert has
			' already been shown.
			Throw New System.Exception(ex.Message)
		End Try
		Return ret
	End Function

	''' <summary>
	''' Writes every column of the row matching the current ID_QTCT, so load or set that key first.
	''' There is no id argument, and the result is whatever Db.Execute returns.
	''' </summary>
	Public Function Update() As Integer
		Dim result As Integer
		Dim CmdText As String = "UPDATE tbl_bit2HS_QTrCongTac SET " & _
								"NOI_LAM_VIEC = @NOI_LAM_VIEC, " & _
								"TU_NGAY = @TU_NGAY, " & _
								"CONG_VIEC = @CONG_VIEC, " & _
								"CHUC_DANH = @CHUC_DANH, " & _
								"DEN_NGAY = @DEN_NGAY, " & _
								"ID_DT = @ID_DT, " & _
								"CHUC_VU = @CHUC_VU, " & _
								"GHI_CHU = @GHI_CHU " & _
								" WHERE ID_QTCT = @ID_QTCT"
		Try
			Dim pc As New List(Of TELDARA.CoreLib.DbParameter)
			pc.Add(New TELDARA.CoreLib.DbParameter("ID_QTCT", Me.ID_QTCT, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("ID_DT", Me.ID_DT, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("TU_NGAY", Me.TU_NGAY, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("DEN_NGAY", Me.DEN_NGAY, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("CONG_VIEC", Me.CONG_VIEC, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("NOI_LAM_VIEC", Me.NOI_LAM_VIEC, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("CHUC_VU", Me.CHUC_VU, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("CHUC_DANH", Me.CHUC_DANH, False))
			pc.Add(New TELDARA.CoreLib.DbParameter("GHI_CHU", Me.GHI_CHU, False))
			result = Db.Execute(CmdText, pc, False)
			LogHelper.SaveToDB(31, "Cập nhật: " & Me.ID_QTCT.ToString, "", "", "", "")
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Throw New System.Exception(ex.Message)
		End Try
		Return result
	End Function

	''' <summary>
	''' Uses the same fallback as Load: Delete(7) removes row 7, and Delete() removes this object's
	''' row. The object's fields are not cleared afterwards.
	''' </summary>
	Public Function Delete(Optional ByVal _ID_QTCT As Integer = 0) As Integer
		Dim result As Integer
		Dim CmdText As String = "DELETE FROM tbl_bit2HS_QTrCongTac WHERE ID_QTCT = @ID_QTCT"
		Try
			Dim pc As New List(Of TELDARA.CoreLib.DbParameter)
			pc.Add(New TELDARA.CoreLib.DbParameter("ID_QTCT", IIf(_ID_QTCT > 0, _ID_QTCT, Me.ID_QTCT), False))
			result = Db.Execute(CmdText, pc, False)
			' The IIf is evaluated again so the log entry names the key that was actually used.
			LogHelper.SaveToDB(40, "Xóa: " & IIf(_ID_QTCT > 0, _ID_QTCT, Me.ID_QTCT).ToString, "", "", "", "")
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Throw New System.Exception(ex.Message)
		End Try
		Return result
	End Function

	''' <summary>
	''' Returns True only when the count is above 0. A failed query also returns False, so False
	''' does not tell absence apart from an error.
	''' </summary>
	Public Function Exist(Optional ByVal _ID_QTCT As Integer = 0) As Boolean
		Dim result As Integer
		Dim CmdText As String = "SELECT COUNT(ID_QTCT) FROM tbl_bit2HS_QTrCongTac WHERE ID_QTCT = @ID_QTCT"
		Try
			Dim pc As New List(Of TELDARA.CoreLib.DbParameter)
			pc.Add(New TELDARA.CoreLib.DbParameter("ID_QTCT", IIf(_ID_QTCT > 0, _ID_QTCT, Me.ID_QTCT), False))
			' CType converts the COUNT scalar to Integer before the comparison.
			result = CType(Db.ExecuteScalar(CmdText, pc, False), Integer)
			If result > 0 Then
				Return True
			End If
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return False
	End Function

	''' <summary>
	''' The named command receives the id to exclude. Unlike Exist, there is no fallback to
	''' Me.ID_QTCT, so with the default it receives 0.
	''' </summary>
	Public Function ExistExID(Optional ByVal ExID_QTCT As Integer = 0) As Boolean
		' Loai tru ban ghi khi cap nhat
		'Ham lay tong so ban ghi phu hop dieu kien ma khong lay ban ghi truyen vao
		Dim result As Integer
		Dim cmdText As String = "EXISTEXID_tbl_bit2HS_QTrCongTac"
		Try
			Dim pc As New List(Of TELDARA.CoreLib.DbParameter)
			pc.Add(New TELDARA.CoreLib.DbParameter("ID_QTCT", ExID_QTCT, False))
			result = CType(Db.ExecuteScalar(cmdText, pc, False), Integer)
			If result > 0 Then
				Return True
			End If
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return False
	End Function

	''' <summary>
	''' Each NULL column gets the same default the constructor uses. If a column is missing, the
	''' DataRow indexer throws, and the fields assigned before it keep their new values. The
	''' assignments rely on implicit conversion from Object.
	''' </summary>
	Public Sub ImportFromDR(ByVal drbit2QTrCongTac As DataRow)
		Try
			If Not IsDBNull(drbit2QTrCongTac("ID_QTCT")) Then Me.ID_QTCT = drbit2QTrCongTac("ID_QTCT") Else Me.ID_QTCT = 0
			If Not IsDBNull(drbit2QTrCongTac("ID_DT")) Then Me.ID_DT = drbit2QTrCongTac("ID_DT") Else Me.ID_DT = 0
			If Not IsDBNull(drbit2QTrCongTac("TU_NGAY")) Then Me.TU_NGAY = drbit2QTrCongTac("TU_NGAY") Else Me.TU_NGAY = Date.MinValue
			If Not IsDBNull(drbit2QTrCongTac("DEN_NGAY")) Then Me.DEN_NGAY = drbit2QTrCongTac("DEN_NGAY") Else Me.DEN_NGAY = Date.MinValue
			If Not IsDBNull(drbit2QTrCongTac("CONG_VIEC")) Then Me.CONG_VIEC = drbit2QTrCongTac("CONG_VIEC") Else Me.CONG_VIEC = ""
			If Not IsDBNull(drbit2QTrCongTac("NOI_LAM_VIEC")) Then Me.NOI_LAM_VIEC = drbit2QTrCongTac("NOI_LAM_VIEC") Else Me.NOI_LAM_VIEC = ""
			If Not IsDBNull(drbit2QTrCongTac("CHUC_VU")) Then Me.CHUC_VU = drbit2QTrCongTac("CHUC_VU") Else Me.CHUC_VU = ""
			If Not IsDBNull(drbit2QTrCongTac("CHUC_DANH")) Then Me.CHUC_DANH = drbit2QTrCongTac("CHUC_DANH") Else Me.CHUC_DANH = ""
			If Not IsDBNull(drbit2QTrCongTac("GHI_CHU")) Then Me.GHI_CHU = drbit2QTrCongTac("GHI_CHU") Else Me.GHI_CHU = ""
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
	End Sub

	''' <summary>
	''' Restores the same values the parameterless constructor sets; Load calls it when no row is
	''' found.
	''' </summary>
	Public Sub ResetValue()
		Try
			Me.ID_QTCT = 0
			Me.ID_DT = 0
			Me.TU_NGAY = Date.MinValue
			Me.DEN_NGAY = Date.MinValue
			Me.CONG_VIEC = ""
			Me.NOI_LAM_VIEC = ""
			Me.CHUC_VU = ""
			Me.CHUC_DANH = ""
			Me.GHI_CHU = ""
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
	End Sub

	''' <summary>
	''' Removes every row with the given ID_DT, or with Me.ID_DT when none is passed. Errors go to a
	''' file log and are not rethrown, so on failure the method returns 0.
	''' </summary>
	Public Function Delete_AllQTCT(Optional ByVal ID_DT As Long = 0) As Integer
		Dim result As Integer
		Dim CmdText As String = "DELETE tbl_bit2HS_QTrCongTac WHERE ID_DT = @ID_DT"
		Try
			' The parameter is passed to Db.Execute as a one-element array rather than a List.
			Dim pc(0) As TELDARA.CoreLib.DbParameter
			pc(0) = New TELDARA.CoreLib.DbParameter("ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
			result = Db.Execute(CmdText, pc, False)
			' The Object from IIf is joined into the string, so the log text shows the ID_DT
			' actually used.
			LogHelper.SaveToDB(40, "Xóa: " & ("Cong tac cua ID_DT = " & IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
		Catch ex As Exception
			LogHelper.SaveToFile(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
			Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return result
	End Function

	''' <summary>
	''' ID_DT is joined into the SQL text as a number, and rows are ordered by TU_NGAY. The table
	''' starts empty, so a failure returns an empty table rather than Nothing. The default 0 asks
	''' for ID_DT = 0, with no fallback to Me.ID_DT.
	''' </summary>
	Public Function LoadID_DT(Optional ByVal ID_DT As Integer = 0) As DataTable
		Dim cmdText As String
		Dim dt As New DataTable
		cmdText = "SELECT * FROM tbl_bit2HS_QTrCongTac_ID_DT_RewardAndDiscipline WHERE ID_DT =" & ID_DT & " ORDER BY TU_NGAY"
		Try
			dt = Db.LoadTable(cmdText, False)
		Catch ex As Exception
			LogHelper.SaveToFile(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
			Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return dt
	End Function

	''' <summary>
	''' Runs the named command with no parameters. On error it logs to file, alerts and returns an
	''' empty table.
	''' </summary>
	Public Function LoadTham_nien() As DataTable
		Dim cmdText As String
		Dim dt As New DataTable
		cmdText = "sel_cong_tac_qua_trinh_tham_nien"
		Try
			dt = Db.LoadTable(cmdText, False)
		Catch ex As Exception
			LogHelper.SaveToFile(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
			Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return dt
	End Function

	''' <summary>
	''' Same as LoadID_DT but reads the _PRINT source, with the same ordering and the same
	''' empty-table result on error.
	''' </summary>
	Public Function LoadID_DT_print(Optional ByVal ID_DT As Integer = 0) As DataTable
		Dim cmdText As String
		Dim dt As New DataTable
		cmdText = "SELECT * FROM tbl_bit2HS_QTrCongTac_ID_DT_RewardAndDiscipline_PRINT WHERE ID_DT =" & ID_DT & " ORDER BY TU_NGAY"
		Try
			dt = Db.LoadTable(cmdText, False)
		Catch ex As Exception
			LogHelper.SaveToFile(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
			Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
		Return dt
	End Function

End Class
