' Holds one tax calculation sheet record (code, name, date, period bounds, unit and department
' ids, sort, group and total settings, description) and moves it to and from the database through
' stored procedures run by Db. Load fetches a row by id and copies it in with ImportFromDR, or
' calls ResetValue when no row comes back. Insert stores the id returned by the procedure on the
' instance, so Update and Delete can later find the same record. Every data method logs and alerts
' on error: Insert, Update and Delete then rethrow, while the read methods return Nothing or
' False. A lazily loaded band table, extended with two Decimal working columns, backs the tax
' methods TinhThueThuNhap, TinhThueThuNhap2 and GetDinhMucTinhThue.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Public Class bit2NhanSuBangTinhThueThuNhap
#Region "Private Members"

	Private mID_BANG_TTN As Integer
	Private mMA_BANG_TTN As String
	Private mTEN_BANG_TTN As String
	''' <summary>
	''' In VB, assigning Nothing to these Date fields yields Date.MinValue, which stands for "no
	''' date" in the constructor, ImportFromDR and ResetValue.
	''' </summary>
	Private mNGAY_BANG_TTN, mTU_NGAY, mDEN_NGAY As Date
	Private mID_DV, mID_BP As Integer
	Private mSORT_BY As String
	Private mGROUP_ON As String
	Private mTOTAL_ON As String
	Private mDIEN_GIAI As String
	''' <summary>
	''' Cached band table; it stays Nothing until the DinhMucThueThuNhap getter is first read, and
	''' it then keeps the working results of the last tax calculation.
	''' </summary>
	Private mtblDinhMucThueThuNhap As DataTable = Nothing

#End Region

#Region "Contructor"

	''' <summary>
	''' Sets the same empty state that ResetValue restores: zero ids, empty strings and
	''' Date.MinValue dates.
	''' </summary>
	Public Sub New()
		MyBase.New()
		mID_BANG_TTN = 0
		mMA_BANG_TTN = ""
		mTEN_BANG_TTN = ""
		mNGAY_BANG_TTN = Nothing
		mTU_NGAY = Nothing
		mDEN_NGAY = Nothing
		mID_DV = 0
		mID_BP = 0
		mSORT_BY = ""
		mGROUP_ON = ""
		mTOTAL_ON = ""
		mDIEN_GIAI = ""
	End Sub

	''' <summary>
	''' Copies every value as given, with no checks; the id passed here is what Update and Delete
	''' will target.
	''' </summary>
	Public Sub New(_ID_BANG_TTN As Integer, _MA_BANG_TTN As String,
				   _TEN_BANG_TTN As String, _NGAY_BANG_TTN As Date,
				   _TU_NGAY As Date, _DEN_NGAY As Date, _ID_DV As Integer,
				   _ID_BP As Integer, _SORT_BY As String,
				   _GROUP_ON As String, _TOTAL_ON As String,
				   _DIEN_GIAI As String)
		MyBase.New()
		mID_BANG_TTN = _ID_BANG_TTN
		mMA_BANG_TTN = _MA_BANG_TTN
		mTEN_BANG_TTN = _TEN_BANG_TTN
		mNGAY_BANG_TTN = _NGAY_BANG_TTN
		mTU_NGAY = _TU_NGAY
		mDEN_NGAY = _DEN_NGAY
		mID_DV = _ID_DV
		mID_BP = _ID_BP
		mSORT_BY = _SORT_BY
		mGROUP_ON = _GROUP_ON
		mTOTAL_ON = _TOTAL_ON
		mDIEN_GIAI = _DIEN_GIAI
	End Sub

#End Region

#Region "Properties"

	Public Property ID_BANG_TTN As Integer
		Get
			Return mID_BANG_TTN
		End Get
		Set(ByVal Value As Integer)
			mID_BANG_TTN = Value
		End Set
	End Property

	Public Property MA_BANG_TTN As String
		Get
			Return mMA_BANG_TTN
		End Get
		Set(ByVal Value As String)
			mMA_BANG_TTN = Value
		End Set
	End Property

	Public Property TEN_BANG_TTN As String
		Get
			Return mTEN_BANG_TTN
		End Get
		Set(ByVal Value As String)
			mTEN_BANG_TTN = Value
		End Set
	End Property

	Public Property NGAY_BANG_TTN As Date
		Get
			Return mNGAY_BANG_TTN
		End Get
		Set(ByVal Value As Date)
			mNGAY_BANG_TTN = Value
		End Set
	End Property

	Public Property TU_NGAY As Date
		Get
			Return mTU_NGAY
		End Get
		Set(ByVal Value As Date)
			mTU_NGAY = Value
		End Set
	End Property

	Public Property DEN_NGAY As Date
		Get
			Return mDEN_NGAY
		End Get
		Set(ByVal Value As Date)
			mDEN_NGAY = Value
		End Set
	End Property

	Public Property ID_DV As Integer
		Get
			Return mID_DV
		End Get
		Set(ByVal Value As Integer)
			mID_DV = Value
		End Set
	End Property

	Public Property ID_BP As Integer
		Get
			Return mID_BP
		End Get
		Set(ByVal Value As Integer)
			mID_BP = Value
		End Set
	End Property

	Public Property SORT_BY As String
		Get
			Return mSORT_BY
		End Get
		Set(ByVal Value As String)
			mSORT_BY = Value
		End Set
	End Property

	Public Property GROUP_ON As String
		Get
			Return mGROUP_ON
		End Get
		Set(ByVal Value As String)
			mGROUP_ON = Value
		End Set
	End Property

	Public Property TOTAL_ON As String
		Get
			Return mTOTAL_ON
		End Get
		Set(ByVal Value As String)
			mTOTAL_ON = Value
		End Set
	End Property

	Public Property DIEN_GIAI As String
		Get
			Return mDIEN_GIAI
		End Get
		Set(ByVal Value As String)
			mDIEN_GIAI = Value
		End Set
	End Property

#End Region

#Region "Private Method"

	''' <summary>
	''' A positive argument overrides the current ID_BANG_TTN, while 0 reloads the current id. Only
	''' the first returned row is used. When no row matches, every field is cleared, including the
	''' id.
	''' </summary>
	Public Sub Load(Optional ByVal _ID_BANG_TTN As Integer = 0)
		Const sprocname As String = "spd_HU_Load_bit2_NS_BangTinhThueThuNhap"

		Dim tblBangTinhThueThuNhap As DataTable

		Try
			Dim args As New List(Of DbParameter)
			args.Add(New DbParameter("@ID_BANG_TTN", IIf(_ID_BANG_TTN > 0, _ID_BANG_TTN, ID_BANG_TTN), False))

			' On an exception the fields keep their earlier values and only the log and alert show
			' the failure.
			tblBangTinhThueThuNhap = Db.LoadTable(sprocname, args, False)
			If tblBangTinhThueThuNhap.Rows.Count > 0 Then
				Me.ImportFromDR(tblBangTinhThueThuNhap.Rows(0))
			Else
				Me.ResetValue()
			End If
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Exit Sub
		End Try
	End Sub

	''' <summary>
	''' Calls the same procedure as Load but with no parameters. It returns Nothing if the call
	''' fails.
	''' </summary>
	Public Function LoadTable() As DataTable
		Const sprocname As String = "spd_HU_Load_bit2_NS_BangTinhThueThuNhap"

		Dim tblBangTinhThueThuNhap As DataTable = Nothing

		Try
			tblBangTinhThueThuNhap = Db.LoadTable(sprocname, False)
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

		Return tblBangTinhThueThuNhap
	End Function

	''' <summary>
	''' Returns 1 on success, not the new id; callers read ID_BANG_TTN for the id. Any failure,
	''' including a result that CInt cannot convert, is logged, alerted and rethrown as a plain
	''' Exception that carries only the message.
	''' </summary>
	Public Function Insert() As Integer
		Dim numrec As Integer = 0
		Dim sprocname As String = "spd_HU_Add_bit2_NS_BangTinhThueThuNhap"

		Try
			Dim args As New List(Of DbParameter)
			args.Add(New DbParameter("@MA_BANG_TTN", MA_BANG_TTN, False))
			args.Add(New DbParameter("@TEN_BANG_TTN", TEN_BANG_TTN, False))
			args.Add(New DbParameter("@NGAY_BANG_TTN", NGAY_BANG_TTN, False))
			args.Add(New DbParameter("@TU_NGAY", TU_NGAY, False))
			args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY, False))
			args.Add(New DbParameter("@ID_DV", ID_DV, False))
			args.Add(New DbParameter("@ID_BP", ID_BP, False))
			args.Add(New DbParameter("@SORT_BY", SORT_BY, False))
			args.Add(New DbParameter("@GROUP_ON", GROUP_ON, False))
			args.Add(New DbParameter("@TOTAL_ON", TOTAL_ON, False))
			args.Add(New DbParameter("@DIEN_GIAI", DIEN_GIAI, False))

			' The scalar from the add procedure is taken as the new record id and stored directly
			' in the field before numrec is reused as the success flag.
			numrec = CInt(Db.ExecuteScalar(sprocname, args, False))
			mID_BANG_TTN = numrec
			numrec = 1

			' The audit entry is written only after the insert succeeds, so a failed insert leaves
			' no audit trail.
			LogHelper.SaveToDB(21, "Add bit2_NS_BangTinhThueThuNhap ID_BANG_TTN=" & Me.ID_BANG_TTN.ToString, "", "", "", "")
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Throw New Exception(ex.Message)
		End Try

		Return numrec
	End Function

	''' <summary>
	''' Targets the record by the current ID_BANG_TTN, so the instance must first be loaded,
	''' imported or inserted. It returns whatever Db.Execute reports.
	''' </summary>
	Public Function Update() As Integer
		Dim numrec As Integer = 0
		Dim sprocname As String = "spd_HU_Update_bit2_NS_BangTinhThueThuNhap"

		Try
			Dim args As New List(Of DbParameter)
			args.Add(New DbParameter("@ID_BANG_TTN", ID_BANG_TTN, False))
			args.Add(New DbParameter("@MA_BANG_TTN", MA_BANG_TTN, False))
			args.Add(New DbParameter("@TEN_BANG_TTN", TEN_BANG_TTN, False))
			args.Add(New DbParameter("@NGAY_BANG_TTN", NGAY_BANG_TTN, False))
			args.Add(New DbParameter("@TU_NGAY", TU_NGAY, False))
			args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY, False))
			args.Add(New DbParameter("@ID_DV", ID_DV, False))
			args.Add(New DbParameter("@ID_BP", ID_BP, False))
			args.Add(New DbParameter("@SORT_BY", SORT_BY, False))
			args.Add(New DbParameter("@GROUP_ON", GROUP_ON, False))
			args.Add(New DbParameter("@TOTAL_ON", TOTAL_ON, False))
			args.Add(New DbParameter("@DIEN_GIAI", DIEN_GIAI, False))
			numrec = Db.Execute(sprocname, args, False)

			' Reached only when Execute does not throw; errors skip the audit entry and are
			' rethrown below.
			LogHelper.SaveToDB(31, "Update bit2_NS_BangTinhThueThuNhap ID_BANG_TTN=" & Me.ID_BANG_TTN.ToString, "", "", "", "")
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Throw New Exception(ex.Message)
		End Try

		Return numrec
	End Function

	''' <summary>
	''' Uses the same id choice as Load: a positive argument wins, otherwise the current
	''' ID_BANG_TTN. It does not clear the instance fields after deleting.
	''' </summary>
	Public Function Delete(Optional ByVal _ID_BANG_TTN As Integer = 0) As Integer
		Dim numrec As Integer = 0
		Dim sprocname As String = "spd_HU_Delete_bit2_NS_BangTinhThueThuNhap"

		Try
			Dim args As New List(Of DbParameter)
			args.Add(New DbParameter("@ID_BANG_TTN", IIf(_ID_BANG_TTN > 0, _ID_BANG_TTN, ID_BANG_TTN), False))

			numrec = Db.Execute(sprocname, args, False)

			' The audit entry records the ID that was sent for deletion.
			LogHelper.SaveToDB(40, "Delete bit2_NS_BangTinhThueThuNhap ID_BANG_TTN=" & CInt(IIf(_ID_BANG_TTN > 0, _ID_BANG_TTN, ID_BANG_TTN)).ToString, "", "", "", "")
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Throw New Exception(ex.Message)
		End Try

		Return numrec
	End Function

	''' <summary>
	''' Any exception is swallowed and yields False, so False can mean either that no record exists
	''' or that the check failed.
	''' </summary>
	Public Function Exist(Optional ByVal _ID_BANG_TTN As Integer = 0) As Boolean
		Const sprocname As String = "spd_HU_Exists_bit2_NS_BangTinhThueThuNhap"

		Try
			Dim args As New List(Of DbParameter)
			args.Add(New DbParameter("@ID_BANG_TTN", IIf(_ID_BANG_TTN > 0, _ID_BANG_TTN, ID_BANG_TTN), False))

			If CInt(Db.ExecuteScalar(sprocname, args, False)) > 0 Then
				Return True
			End If
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

		Return False
	End Function

	''' <summary>
	''' Unlike Exist, the argument is sent exactly as given, so the default 0 is not replaced by the
	''' current id. It passes a parameterized COUNT query instead of a procedure name.
	''' </summary>
	Public Function ExistExID(Optional ByVal ExID_BANG_TTN As Integer = 0) As Boolean
		Const str_sql As String = "SELECT COUNT(*) FROM dbo.bit2_NS_BangTinhThueThuNhap WHERE ID_BANG_TTN=@ID_BANG_TTN "

		Try
			Dim args As New List(Of DbParameter)
			args.Add(New DbParameter("@ID_BANG_TTN", ExID_BANG_TTN, False))

			If CInt(Db.ExecuteScalar(str_sql, args, False)) > 0 Then
				Return True
			End If
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

		Return False
	End Function

	''' <summary>
	''' Every listed column must exist in the row. A missing column throws, and the catch then
	''' leaves the fields already copied updated and the rest unchanged. DBNull maps to 0, an empty
	''' string or Date.MinValue, matching the constructor defaults.
	''' </summary>
	Public Sub ImportFromDR(ByVal drbit2NhanSuBangTinhThueThuNhap As DataRow)

		Try
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("ID_BANG_TTN")) Then
				Me.ID_BANG_TTN = 0
			Else
				Me.ID_BANG_TTN = CInt(drbit2NhanSuBangTinhThueThuNhap("ID_BANG_TTN"))
			End If
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("MA_BANG_TTN")) Then
				Me.MA_BANG_TTN = ""
			Else
				Me.MA_BANG_TTN = CStr(drbit2NhanSuBangTinhThueThuNhap("MA_BANG_TTN"))
			End If
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("TEN_BANG_TTN")) Then
				Me.TEN_BANG_TTN = ""
			Else
				Me.TEN_BANG_TTN = CStr(drbit2NhanSuBangTinhThueThuNhap("TEN_BANG_TTN"))
			End If
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("NGAY_BANG_TTN")) Then
				Me.NGAY_BANG_TTN = Nothing
			Else
				Me.NGAY_BANG_TTN = CDate(drbit2NhanSuBangTinhThueThuNhap("NGAY_BANG_TTN"))
			End If
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("TU_NGAY")) Then
				Me.TU_NGAY = Nothing
			Else
				Me.TU_NGAY = CDate(drbit2NhanSuBangTinhThueThuNhap("TU_NGAY"))
			End If
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("DEN_NGAY")) Then
				Me.DEN_NGAY = Nothing
			Else
				Me.DEN_NGAY = CDate(drbit2NhanSuBangTinhThueThuNhap("DEN_NGAY"))
			End If
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("ID_DV")) Then
				Me.ID_DV = 0
			Else
				Me.ID_DV = CInt(drbit2NhanSuBangTinhThueThuNhap("ID_DV"))
			End If
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("ID_BP")) Then
				Me.ID_BP = 0
			Else
				Me.ID_BP = CInt(drbit2NhanSuBangTinhThueThuNhap("ID_BP"))
			End If
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("SORT_BY")) Then
				Me.SORT_BY = ""
			Else
				Me.SORT_BY = CStr(drbit2NhanSuBangTinhThueThuNhap("SORT_BY"))
			End If
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("GROUP_ON")) Then
				Me.GROUP_ON = ""
			Else
				Me.GROUP_ON = CStr(drbit2NhanSuBangTinhThueThuNhap("GROUP_ON"))
			End If
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("TOTAL_ON")) Then
				Me.TOTAL_ON = ""
			Else
				Me.TOTAL_ON = CStr(drbit2NhanSuBangTinhThueThuNhap("TOTAL_ON"))
			End If
			If IsDBNull(drbit2NhanSuBangTinhThueThuNhap("DIEN_GIAI")) Then
				Me.DIEN_GIAI = ""
			Else
				Me.DIEN_GIAI = CStr(drbit2NhanSuBangTinhThueThuNhap("DIEN_GIAI"))
			End If
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Exit Sub
		End Try
	End Sub

	''' <summary>
	''' Clears only the record fields; the cached band table and its working columns are left as
	''' they are.
	''' </summary>
	Public Sub ResetValue()

		Try
			Me.ID_BANG_TTN = 0
			Me.MA_BANG_TTN = ""
			Me.TEN_BANG_TTN = ""
			Me.NGAY_BANG_TTN = Nothing
			Me.TU_NGAY = Nothing
			Me.DEN_NGAY = Nothing
			Me.ID_DV = 0
			Me.ID_BP = 0
			Me.SORT_BY = ""
			Me.GROUP_ON = ""
			Me.TOTAL_ON = ""
			Me.DIEN_GIAI = ""
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			Exit Sub
		End Try
	End Sub

	''' <summary>
	''' The parameters shadow the TU_NGAY and DEN_NGAY properties, so the range comes from the
	''' arguments, not from the instance. It returns Nothing on failure.
	''' </summary>
	Public Function ListByDate(ByVal TU_NGAY As Date, ByVal DEN_NGAY As Date) As DataTable
		Const sprocname As String = "spd_HU_Load_bit2_NS_BangTinhThueThuNhap_By_Date"
		Dim tblBangTinhThueThuNhap As DataTable = Nothing

		Try
			Dim args As New List(Of DbParameter)
			args.Add(New DbParameter("@TU_NGAY", TU_NGAY, False))
			args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY, False))

			tblBangTinhThueThuNhap = Db.SelectTableSP(sprocname, args, False)
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

		Return tblBangTinhThueThuNhap
	End Function

	''' <summary>
	''' A parameterless read, likely a pick-list source going by the procedure name. It returns
	''' Nothing on failure.
	''' </summary>
	Public Function LoadSelectListSource() As DataTable
		Const sprocname As String = "spd_HU_Load_bit2_NS_BangTinhThueThuNhap_SelectListSource"
		Dim tblBangTinhThueThuNhap As DataTable = Nothing

		Try
			tblBangTinhThueThuNhap = Db.LoadTable(sprocname, False)
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

		Return tblBangTinhThueThuNhap
	End Function

	Public Function LoadThamSoTinhThueThuNhapTheoDoiTuong(ByVal id_dt As Integer) As DataTable
		Const sp As String = "sp_Load_bit2_NS_ThamSo_BangTinhThueThuNhap_TheoDoiTuong"
		Dim tbl As DataTable = Nothing

		Try
			Dim args As New List(Of DbParameter)
			args.Add(New DbParameter("@ID_DT", id_dt, False))

			tbl = Db.SelectTableSP(sp, args, False)

		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try

		Return tbl
	End Function

#End Region

#Region "Double Number"

#Region "Public function"

	''' <summary>
	''' Loads and extends the band table on first read. Setting Nothing forces a reload on the next
	''' read, and a table assigned here must already have the Tien_Tinh_Thue and Tien_Thue columns
	''' that TinhThueThuNhap writes into.
	''' </summary>
	Public Property DinhMucThueThuNhap() As DataTable
		Get
			If mtblDinhMucThueThuNhap Is Nothing Then
				Call LoadDinhMucThueThuNhap()
			End If
			Return mtblDinhMucThueThuNhap
		End Get
		Set(ByVal Value As DataTable)
			mtblDinhMucThueThuNhap = Value
		End Set
	End Property

	''' <summary>
	''' If a table is cached, it zeroes the two working columns on every row. Otherwise it loads the
	''' band rows and appends Tien_Tinh_Thue and Tien_Thue as Decimal columns that default to 0.
	''' </summary>
	Private Sub LoadDinhMucThueThuNhap()
		Dim bitDinhMucThueThuNhap As bit1DinhMucThueThuNhap
		Dim dcTienTinhThue, dcTienThue As DataColumn

		If Not (mtblDinhMucThueThuNhap Is Nothing) Then
			Dim iMaxRow As Integer = mtblDinhMucThueThuNhap.Rows.Count - 1
			For i_Rows As Integer = 0 To iMaxRow
				mtblDinhMucThueThuNhap.Rows(i_Rows)("Tien_Tinh_Thue") = 0
				mtblDinhMucThueThuNhap.Rows(i_Rows)("Tien_Thue") = 0
			Next
		Else
			bitDinhMucThueThuNhap = New bit1DinhMucThueThuNhap()
			mtblDinhMucThueThuNhap = bitDinhMucThueThuNhap.LoadTable()

			' These columns are not in the loaded data; they hold each band's taxable slice and
			' tax so that TinhThueThuNhap can sum them afterwards.
			dcTienTinhThue = New DataColumn("Tien_Tinh_Thue", GetType(Decimal))
			dcTienTinhThue.DefaultValue = 0
			mtblDinhMucThueThuNhap.Columns.Add(dcTienTinhThue)

			dcTienThue = New DataColumn("Tien_Thue", GetType(Decimal))
			dcTienThue.DefaultValue = 0
			mtblDinhMucThueThuNhap.Columns.Add(dcTienThue)
		End If
	End Sub

	''' <summary>
	''' Tính toán số tiền thuế thu nhập
	''' </summary>
	''' <param name="TIEN_TINH_THUE">Thu nhập tính thuế</param>
	Public Function TinhThueThuNhap(ByVal TIEN_TINH_THUE As Decimal) As Decimal
		' Zero or negative income returns 0 at once and leaves the working columns untouched from
		' any earlier call.
		If TIEN_TINH_THUE <= 0 Then
			Return 0
		End If
		Dim tienConLai As Decimal = 0
		Dim tienGiamTru As Decimal = 0
		Dim Tong_Tong As Decimal = 0
		' Reading the property may trigger the first load. Setting Sort on DefaultView changes the
		' order shared by every user of that view.
		Dim dvWDmThue As DataView = DinhMucThueThuNhap.DefaultView
		dvWDmThue.Sort = "TT"
		' Walks the bands from the highest TT down, taking off each band's excess above its
		' Khau_Tru threshold. Example with thresholds 0, 5,000,000 and 10,000,000 at 5, 10 and 15
		' percent and an income of 12,000,000: the top band taxes 2,000,000 for 300,000, the
		' middle band taxes 5,000,000 for 500,000, and the first band taxes the remaining
		' 5,000,000 for 250,000, for a total of 1,050,000.
		For iSoLuongMucThue As Integer = dvWDmThue.Count - 1 To 0 Step -1
			' The lowest band takes whatever income is left, with no threshold check. Only here is
			' the band tax passed through Db.Round.
			If iSoLuongMucThue = 0 Then
				dvWDmThue(iSoLuongMucThue)("Tien_Tinh_Thue") = TIEN_TINH_THUE
				Tong_Tong = Db.Round(CDec(DataHelper.GetValue(dvWDmThue(iSoLuongMucThue)("Tien_Tinh_Thue"), 0D) * DataHelper.GetValue(dvWDmThue(iSoLuongMucThue)("so_Thue"), 0D) / 100))
				dvWDmThue(iSoLuongMucThue)("Tien_Thue") = Tong_Tong - tienGiamTru
			ElseIf TIEN_TINH_THUE > DataHelper.GetValue(dvWDmThue(iSoLuongMucThue)("Khau_Tru"), 0D) Then
				' Both sides are rounded before subtracting, so the slice is measured in rounded
				' amounts while the comparison above used the raw value.
				tienConLai = Db.Round(CDec(TIEN_TINH_THUE)) - Db.Round(CDec(DataHelper.GetValue(dvWDmThue(iSoLuongMucThue)("Khau_Tru"), 0D)))
				If tienConLai > 0 Then
					If tienConLai > TIEN_TINH_THUE Then
						dvWDmThue(iSoLuongMucThue)("Tien_Tinh_Thue") = TIEN_TINH_THUE
						Tong_Tong = CDec(DataHelper.GetValue(dvWDmThue(iSoLuongMucThue)("Tien_Tinh_Thue"), 0D) * DataHelper.GetValue(dvWDmThue(iSoLuongMucThue)("so_Thue"), 0D) / 100)
						dvWDmThue(iSoLuongMucThue)("Tien_Thue") = Tong_Tong - tienGiamTru
					Else
						dvWDmThue(iSoLuongMucThue)("Tien_Tinh_Thue") = tienConLai
						Tong_Tong = CDec(DataHelper.GetValue(dvWDmThue(iSoLuongMucThue)("Tien_Tinh_Thue"), 0D) * DataHelper.GetValue(dvWDmThue(iSoLuongMucThue)("so_Thue"), 0D) / 100)
						dvWDmThue(iSoLuongMucThue)("Tien_Thue") = Tong_Tong - tienGiamTru
					End If
					' The remaining income drops by this band's slice. After a full band this
					' equals the band's threshold, which the next lower band then splits.
					TIEN_TINH_THUE = CDec(TIEN_TINH_THUE - DataHelper.GetValue(dvWDmThue(iSoLuongMucThue)("Tien_Tinh_Thue"), 0D))
					If TIEN_TINH_THUE <= 0 Then
						Exit For
					End If
				Else
					' Bands with no positive excess are zeroed so that stale values from an
					' earlier call are not counted in the final sum.
					dvWDmThue(iSoLuongMucThue)("Tien_Tinh_Thue") = 0
					dvWDmThue(iSoLuongMucThue)("Tien_Thue") = 0
				End If
			Else
				dvWDmThue(iSoLuongMucThue)("Tien_Tinh_Thue") = 0
				dvWDmThue(iSoLuongMucThue)("Tien_Thue") = 0
			End If
		Next

		' Sums Tien_Thue over every row of the underlying table, not just the view. Math.Round
		' with no mode rounds midpoints to even.
		Tong_Tong = CDec(DataHelper.GetValue(dvWDmThue.Table.Compute("Sum(Tien_Thue)", ""), 0D))
		Return Math.Round(Tong_Tong, 0)
	End Function

	''' <summary>
	''' Tính toán số tiền thuế thu nhập
	''' </summary>
	''' <param name="TIEN_TINH_THUE">Thu nhập tính thuế</param>
	Public Function TinhThueThuNhap2(ByVal TIEN_TINH_THUE As Decimal) As Decimal
		' Uses each band's Giam_Tru amount in a single step instead of walking the bands, and it
		' writes nothing into the table.
		If TIEN_TINH_THUE <= 0 Then
			Return 0
		End If
		Dim preDinhMuc As Decimal = 0
		Dim preGiamTru As Decimal = 0
		Dim dv As DataView = DinhMucThueThuNhap.DefaultView
		dv.Sort = "TT"
		Dim iSoLuongMucThue As Integer = dv.Count - 1
		' Scanning in ascending TT, it stops at the first band whose threshold is at least the
		' income, so the last band passed is the one the income falls in. If even the first band's
		' threshold reaches the income, the rate stays 0 and the result is 0.
		For i As Integer = 0 To iSoLuongMucThue
			If DataHelper.GetValue(dv(i)("Khau_Tru"), 0D) >= TIEN_TINH_THUE Then
				Exit For
			End If
			'Đặt giá trị phần trăm thuế trước đó
			preDinhMuc = CDec(DataHelper.GetValue(dv(i)("so_Thue"), 0D))
			preGiamTru = CDec(DataHelper.GetValue(dv(i)("Giam_Tru"), 0D))
		Next
		' Example: 12,000,000 in a 15 percent band with Giam_Tru 750,000 gives 1,800,000 minus
		' 750,000, which is 1,050,000. This matches the band walk when Giam_Tru holds the amount
		' the lower bands saved against the top rate.
		Return Fx.Round((TIEN_TINH_THUE * preDinhMuc / 100) - preGiamTru, 0, MidpointRounding.AwayFromZero)
	End Function

	''' <summary>
	''' Returns the first band by TT whose Tong_Tong is at least the income. It compares Tong_Tong,
	''' not Khau_Tru. Income above every band returns the last band, and zero income or an empty
	''' table returns Nothing. For example, with Tong_Tong of 5,000,000 and 10,000,000, an income of
	''' 7,000,000 returns the second row and 20,000,000 also returns it.
	''' </summary>
	Public Function GetDinhMucTinhThue(ByVal TIEN_TINH_THUE As Decimal) As DataRow
		Dim dv As DataView

		If TIEN_TINH_THUE <= 0 Then
			Return Nothing
		End If
		dv = Me.DinhMucThueThuNhap.DefaultView
		dv.Sort = "TT"
		For i As Integer = 0 To dv.Count - 1
			If TIEN_TINH_THUE <= DataHelper.GetValue(dv(i)("Tong_Tong"), 0D) Then
				Return dv(i).Row
			End If
		Next
		If dv.Count > 0 Then
			Return dv(dv.Count - 1).Row
		End If
		Return Nothing
	End Function

#End Region


#End Region

End Class
