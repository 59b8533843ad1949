Imports System.Data.SqlClient
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Partial Public Class bit2NhanSuBHXH

	Private m_ID_BHXH As Int32
	Private m_ID_DT As Int32
	Private m_MA_BHXH As String
	Private m_NGAY_BHXH As DateTime
	Private m_MA_BHYT As String
	Private m_NGAY_BHYT As DateTime
	Private m_NGAY_BATDAU As DateTime
	Private m_GHI_CHU As String
	Private m_ID_TRAM As Int32
	Private m_DONG_BH As Int32

#Region " Init & Dispose "

	''' <summary>
	''' Hàm khởi tạo lớp
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()
		MyBase.New()

		' DateTime.MinValue stands for "no date" in this class and is sent to the database
		' unchanged by Insert and Update.
		m_ID_BHXH = 0
		m_ID_DT = 0
		m_MA_BHXH = ""
		m_NGAY_BHXH = DateTime.MinValue
		m_MA_BHYT = ""
		m_NGAY_BHYT = DateTime.MinValue
		m_NGAY_BATDAU = DateTime.MinValue
		m_GHI_CHU = ""
		m_ID_TRAM = 0
		m_DONG_BH = 0
	End Sub

	''' <summary>
	''' Hàm khởi tạo lớp, có tham số để khởi tạo giá trị cho các thuộc tính
	''' </summary>
	''' <param name="_ID_BHXH">_ID_BHXH</param>
	''' <param name="_ID_DT">_ID_DT</param>
	''' <param name="_MA_BHXH">_MA_BHXH</param>
	''' <param name="_NGAY_BHXH">_NGAY_BHXH</param>
	''' <param name="_MA_BHYT">_MA_BHYT</param>
	''' <param name="_NGAY_BHYT">_NGAY_BHYT</param>
	''' <param name="_NGAY_BATDAU">_NGAY_BATDAU</param>
	''' <param name="_GHI_CHU">_GHI_CHU</param>
	''' <param name="_ID_TRAM">_ID_TRAM</param>
	''' <param name="_DONG_BH">_DONG_BH</param>
	''' <remarks></remarks>
	Public Sub New(ByVal _ID_BHXH As Int32, ByVal _ID_DT As Int32, ByVal _MA_BHXH As String, ByVal _NGAY_BHXH As DateTime, _
						ByVal _MA_BHYT As String, ByVal _NGAY_BHYT As DateTime, ByVal _NGAY_BATDAU As DateTime, ByVal _GHI_CHU As String, _
						ByVal _ID_TRAM As Int32, ByVal _DONG_BH As Int32)
		MyBase.New()

		m_ID_BHXH = _ID_BHXH
		m_ID_DT = _ID_DT
		m_MA_BHXH = _MA_BHXH
		m_NGAY_BHXH = _NGAY_BHXH
		m_MA_BHYT = _MA_BHYT
		m_NGAY_BHYT = _NGAY_BHYT
		m_NGAY_BATDAU = _NGAY_BATDAU
		m_GHI_CHU = _GHI_CHU
		m_ID_TRAM = _ID_TRAM
		m_DONG_BH = _DONG_BH
	End Sub

#End Region

#Region " Properties "

#Region "Properties"

	Public Property ID_BHXH() As Int32
		Get
			Return m_ID_BHXH
		End Get
		Set(ByVal Value As Int32)
			m_ID_BHXH = Value
		End Set
	End Property
	Public Property ID_DT() As Int32
		Get
			Return m_ID_DT
		End Get
		Set(ByVal Value As Int32)
			m_ID_DT = Value
		End Set
	End Property
	Public Property MA_BHXH() As String
		Get
			Return m_MA_BHXH
		End Get
		Set(ByVal Value As String)
			m_MA_BHXH = Value
		End Set
	End Property
	Public Property NGAY_BHXH() As DateTime
		Get
			Return m_NGAY_BHXH
		End Get
		Set(ByVal Value As DateTime)
			m_NGAY_BHXH = Value
		End Set
	End Property
	Public Property MA_BHYT() As String
		Get
			Return m_MA_BHYT
		End Get
		Set(ByVal Value As String)
			m_MA_BHYT = Value
		End Set
	End Property
	Public Property NGAY_BHYT() As DateTime
		Get
			Return m_NGAY_BHYT
		End Get
		Set(ByVal Value As DateTime)
			m_NGAY_BHYT = Value
		End Set
	End Property
	Public Property NGAY_BATDAU() As DateTime
		Get
			Return m_NGAY_BATDAU
		End Get
		Set(ByVal Value As DateTime)
			m_NGAY_BATDAU = Value
		End Set
	End Property
	Public Property GHI_CHU() As String
		Get
			Return m_GHI_CHU
		End Get
		Set(ByVal Value As String)
			m_GHI_CHU = Value
		End Set
	End Property
	Public Property ID_TRAM() As Int32
		Get
			Return m_ID_TRAM
		End Get
		Set(ByVal Value As Int32)
			m_ID_TRAM = Value
		End Set
	End Property
	Public Property CO_DONG_BH() As Int32
		Get
			Return m_DONG_BH
		End Get
		Set(ByVal Value As Int32)
			m_DONG_BH = Value
		End Set
	End Property

#End Region

#End Region

#Region " Methods "

	''' <summary>
	''' Hàm nạp các giá trị cần thiết cho đối tượng
	''' </summary>
	''' <param name="_ID_BHXH">giá trị của _ID_BHXH</param>
	''' <remarks></remarks>
	Public Sub Load(Optional ByVal _ID_BHXH As Int32 = 0)
		Dim dt As DataTable
		Dim sSQL As String = SQLSelect

		Try
			Dim arrParams(0) As DbParameter
			' A zero or negative argument falls back to the object's own ID_BHXH. Load(0) on a
			' fresh object therefore queries ID 0.
			arrParams(0) = New DbParameter("@ID_BHXH", IIf(_ID_BHXH > 0, _ID_BHXH, ID_BHXH), False)
			dt = Db.LoadTable(sSQL, arrParams, False)

			If dt.Rows.Count > 0 Then
				ImportFromDR(dt.Rows(0))
			Else
				' When no row matches, every field goes back to its default, so ID_BHXH
				' becomes 0 and later Update or Delete calls use that.
				ResetValue()
			End If

		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			' Errors are swallowed here: the caller gets no exception, and the fields keep
			' whatever values they had.
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Exit Sub
		End Try

	End Sub

	''' <summary>
	''' Hàm nạp bảng dữ liệu
	''' </summary>
	''' <returns>Trả về bảng dữ liệu</returns>
	''' <remarks></remarks>
	Public Function LoadTable() As DataTable
		Dim sSQL As String = SQLSelect
		Dim dt As DataTable = Nothing

		Try
			' Returns Nothing when the query fails, so callers must check before using the
			' table.
			dt = Db.LoadTable(sSQL, False)
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Exit Function
		End Try

		Return dt
	End Function

	''' <summary>
	''' Hàm thêm một mẫu tin vào CSDL
	''' </summary>
	''' <returns>1: nếu thêm thành công. 0: nếu thêm không thành công</returns>
	''' <remarks></remarks>
	Public Function Insert() As Integer
		Dim rt As Integer
		Dim sSQL As String

		rt = 0

		sSQL = SQLInsert

		Try
			' VB array bounds are inclusive: (8) holds nine parameters. ID_BHXH is left out
			' because the database assigns it. Adding a column means resizing this array and
			' the one in Update.
			Dim arrParams(8) As DbParameter
			arrParams(0) = New DbParameter("@ID_DT", ID_DT, False)
			arrParams(1) = New DbParameter("@MA_BHXH", MA_BHXH, False)
			arrParams(2) = New DbParameter("@NGAY_BHXH", NGAY_BHXH, False)
			arrParams(3) = New DbParameter("@MA_BHYT", MA_BHYT, False)
			arrParams(4) = New DbParameter("@NGAY_BHYT", NGAY_BHYT, False)
			arrParams(5) = New DbParameter("@NGAY_BATDAU", NGAY_BATDAU, False)
			arrParams(6) = New DbParameter("@GHI_CHU", GHI_CHU, False)
			arrParams(7) = New DbParameter("@ID_TRAM", ID_TRAM, False)
			arrParams(8) = New DbParameter("@DONG_BH", CO_DONG_BH, False)

			rt = CInt(Db.ExecuteScalar(sSQL, arrParams, False))
			' The new key comes back from the scalar query and is kept on the object before
			' the return value is overwritten, so ID_BHXH holds the new row's ID from here on.
			' Insert then always returns 1 on success.
			m_ID_BHXH = rt
			rt = 1

			LogHelper.SaveToDB(E_LogType.Add, "bit2NhanSuBHXH: " & ID_BHXH.ToString, "", "", "", "")
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			' The error is shown to the user and also rethrown, so callers of Insert, Update
			' and Delete must catch it. Only the message text is carried over.
			Throw New Exception(ex.Message)
		End Try

		Return rt
	End Function

	''' <summary>
	''' Hàm cập nhật một mẫu tin vào CSDL
	''' </summary>
	''' <returns>1: nếu cập nhật thành công. 0: nếu cập nhật không thành công</returns>
	''' <remarks></remarks>
	Public Function Update() As Integer
		Dim rt As Integer
		Dim sSQL As String

		rt = 0

		sSQL = SQLUpdate

		Try
			' Ten parameters, ID_BHXH first. This is the same set as Insert plus the key.
			Dim arrParams(9) As DbParameter
			arrParams(0) = New DbParameter("@ID_BHXH", ID_BHXH, False)
			arrParams(1) = New DbParameter("@ID_DT", ID_DT, False)
			arrParams(2) = New DbParameter("@MA_BHXH", MA_BHXH, False)
			arrParams(3) = New DbParameter("@NGAY_BHXH", NGAY_BHXH, False)
			arrParams(4) = New DbParameter("@MA_BHYT", MA_BHYT, False)
			arrParams(5) = New DbParameter("@NGAY_BHYT", NGAY_BHYT, False)
			arrParams(6) = New DbParameter("@NGAY_BATDAU", NGAY_BATDAU, False)
			arrParams(7) = New DbParameter("@GHI_CHU", GHI_CHU, False)
			arrParams(8) = New DbParameter("@ID_TRAM", ID_TRAM, False)
			arrParams(9) = New DbParameter("@DONG_BH", CO_DONG_BH, False)

			' Update returns whatever Db.Execute gives back, not a fixed 1, and the log entry
			' is written regardless of that value.
			rt = Db.Execute(sSQL, arrParams, False)

			LogHelper.SaveToDB(E_LogType.Update, "bit2NhanSuBHXH: " & ID_BHXH.ToString, "", "", "", "")
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Throw New Exception(ex.Message)
		End Try

		Return rt
	End Function

	''' <summary>
	''' Hàm xóa một mẫu tin khỏi CSDL
	''' </summary>
	''' <param name="_ID_BHXH">giá trị của cột ID_BHXH. Mặc định là 0</param>
	''' <returns>1: nếu xóa thành công. 0: nếu xóa không thành công</returns>
	''' <remarks></remarks>
	Public Function Delete(Optional ByVal _ID_BHXH As Int32 = 0) As Integer
		Dim rt As Integer
		Dim sSQL As String

		rt = 0
		sSQL = SQLDelete

		Try
			Dim arrParams(0) As DbParameter
			arrParams(0) = New DbParameter("@ID_BHXH", IIf(_ID_BHXH > 0, _ID_BHXH, ID_BHXH), False)

			rt = Db.Execute(sSQL, arrParams, False)
			' The log entry records the object's ID_BHXH property.
			LogHelper.SaveToDB(E_LogType.Delete, "bit2NhanSuBHXH: " & ID_BHXH.ToString, "", "", "", "")
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Throw New Exception(ex.Message)
		End Try

		Return rt
	End Function

	''' <summary>
	''' Hàm kiểm tra sự tồn tại của một mẫu tin
	''' </summary>
	''' <param name="_ID_BHXH">giá trị của cột ID_BHXH. Mặc định là 0</param>
	''' <returns>True: nếu tồn tại. False: nếu chưa tồn tại</returns>
	''' <remarks></remarks>
	Public Function Exist(Optional ByVal _ID_BHXH As Int32 = 0) As Boolean
		Dim rt As Boolean
		Dim sSQL As String

		sSQL = SQLExist

		Try
			Dim arrParams(0) As DbParameter
			arrParams(0) = New DbParameter("@ID_BHXH", IIf(_ID_BHXH > 0, _ID_BHXH, ID_BHXH), False)

			If CInt(Db.ExecuteScalar(sSQL, arrParams, False)) > 0 Then
				rt = True
			Else
				rt = False
			End If
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			' Leaving through Exit Function returns the default False, so a failed query reads
			' the same as "no such record".
			Exit Function
		End Try

		Return rt
	End Function

	''' <summary>
	''' Hàm kiểm tra sự tồn tại của một mẫu tin nếu khác với giá trị truyền vào
	''' </summary>
	''' <param name="ExID_BHXH">giá trị của cột ID_BHXH. Mặc định là 0</param>
	''' <returns>True: nếu tồn tại. False: nếu chưa tồn tại</returns>
	''' <remarks></remarks>
	Public Function ExistExID(Optional ByVal ExID_BHXH As Int32 = 0) As Boolean
		Dim rt As Boolean
		Dim sSQL As String

		sSQL = SQLExistExID

		Try
			Dim arrParams(0) As DbParameter
			' Unlike Exist, this uses the argument as given and never falls back to the
			' object's ID_BHXH.
			arrParams(0) = New DbParameter("@ID_BHXH", ExID_BHXH, False)

			If CInt(Db.ExecuteScalar(sSQL, arrParams, False)) > 0 Then
				rt = True
			Else
				rt = False
			End If
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Exit Function
		End Try

		Return rt
	End Function

	''' <summary>
	''' Hàm nạp dữ liệu từ 1 dòng của bảng
	''' </summary>
	''' <param name="drbit2NhanSuBHXH">DataRow chứa dữ liệu</param>
	''' <remarks></remarks>
	Public Sub ImportFromDR(ByVal drbit2NhanSuBHXH As DataRow)

		Try
			' A NULL column maps to the same default the constructor uses: 0, "" or
			' DateTime.MinValue. A missing column name throws, as does a value that will not
			' convert.
			If IsDBNull(drbit2NhanSuBHXH.Item(GetName.ID_BHXH)) Then
				ID_BHXH = 0
			Else
				ID_BHXH = CInt(drbit2NhanSuBHXH.Item(GetName.ID_BHXH))
			End If
			If IsDBNull(drbit2NhanSuBHXH.Item(GetName.ID_DT)) Then
				ID_DT = 0
			Else
				ID_DT = CInt(drbit2NhanSuBHXH.Item(GetName.ID_DT))
			End If
			If IsDBNull(drbit2NhanSuBHXH.Item(GetName.MA_BHXH)) Then
				MA_BHXH = ""
			Else
				MA_BHXH = CStr(drbit2NhanSuBHXH.Item(GetName.MA_BHXH))
			End If
			If IsDBNull(drbit2NhanSuBHXH.Item(GetName.NGAY_BHXH)) Then
				NGAY_BHXH = DateTime.MinValue
			Else
				NGAY_BHXH = CDate(drbit2NhanSuBHXH.Item(GetName.NGAY_BHXH))
			End If
			If IsDBNull(drbit2NhanSuBHXH.Item(GetName.MA_BHYT)) Then
				MA_BHYT = ""
			Else
				MA_BHYT = CStr(drbit2NhanSuBHXH.Item(GetName.MA_BHYT))
			End If
			If IsDBNull(drbit2NhanSuBHXH.Item(GetName.NGAY_BHYT)) Then
				NGAY_BHYT = DateTime.MinValue
			Else
				NGAY_BHYT = CDate(drbit2NhanSuBHXH.Item(GetName.NGAY_BHYT))
			End If
			If IsDBNull(drbit2NhanSuBHXH.Item(GetName.NGAY_BATDAU)) Then
				NGAY_BATDAU = DateTime.MinValue
			Else
				NGAY_BATDAU = CDate(drbit2NhanSuBHXH.Item(GetName.NGAY_BATDAU))
			End If
			If IsDBNull(drbit2NhanSuBHXH.Item(GetName.GHI_CHU)) Then
				GHI_CHU = ""
			Else
				GHI_CHU = CStr(drbit2NhanSuBHXH.Item(GetName.GHI_CHU))
			End If
			If IsDBNull(drbit2NhanSuBHXH.Item(GetName.ID_TRAM)) Then
				ID_TRAM = 0
			Else
				ID_TRAM = CInt(drbit2NhanSuBHXH.Item(GetName.ID_TRAM))
			End If
			If IsDBNull(drbit2NhanSuBHXH.Item(GetName.DONG_BH)) Then
				CO_DONG_BH = 0
			Else
				CO_DONG_BH = CInt(drbit2NhanSuBHXH.Item(GetName.DONG_BH))
			End If

		Catch ex As Exception
			' Fields assigned before the failing column keep their new values, and later ones
			' keep their old values, so the object can end up half-filled.
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Exit Sub
		End Try
	End Sub

	''' <summary>
	''' Hàm nạp dữ liệu từ một dòng của FlexGrid
	''' </summary>
	''' <param name="_row">Chỉ số dòng cần nạp</param>
	''' <param name="C1Grid">Lưới chứa dữ liệu</param>
	''' <remarks></remarks>
	Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)

		Try
			' Cells are addressed by column name, so the grid must have columns named as in
			' GetName. _row must be a valid row index.
			If IsDBNull(C1Grid(_row, GetName.ID_BHXH)) Then
				ID_BHXH = 0
			Else
				ID_BHXH = CInt(C1Grid(_row, GetName.ID_BHXH))
			End If
			If IsDBNull(C1Grid(_row, GetName.ID_DT)) Then
				ID_DT = 0
			Else
				ID_DT = CInt(C1Grid(_row, GetName.ID_DT))
			End If
			If IsDBNull(C1Grid(_row, GetName.MA_BHXH)) Then
				MA_BHXH = ""
			Else
				MA_BHXH = CStr(C1Grid(_row, GetName.MA_BHXH))
			End If
			If IsDBNull(C1Grid(_row, GetName.NGAY_BHXH)) Then
				NGAY_BHXH = DateTime.MinValue
			Else
				NGAY_BHXH = CDate(C1Grid(_row, GetName.NGAY_BHXH))
			End If
			If IsDBNull(C1Grid(_row, GetName.MA_BHYT)) Then
				MA_BHYT = ""
			Else
				MA_BHYT = CStr(C1Grid(_row, GetName.MA_BHYT))
			End If
			If IsDBNull(C1Grid(_row, GetName.NGAY_BHYT)) Then
				NGAY_BHYT = DateTime.MinValue
			Else
				NGAY_BHYT = CDate(C1Grid(_row, GetName.NGAY_BHYT))
			End If
			If IsDBNull(C1Grid(_row, GetName.NGAY_BATDAU)) Then
				NGAY_BATDAU = DateTime.MinValue
			Else
				NGAY_BATDAU = CDate(C1Grid(_row, GetName.NGAY_BATDAU))
			End If
			If IsDBNull(C1Grid(_row, GetName.GHI_CHU)) Then
				GHI_CHU = ""
			Else
				GHI_CHU = CStr(C1Grid(_row, GetName.GHI_CHU))
			End If
			If IsDBNull(C1Grid(_row, GetName.ID_TRAM)) Then
				ID_TRAM = 0
			Else
				ID_TRAM = CInt(C1Grid(_row, GetName.ID_TRAM))
			End If
			If IsDBNull(C1Grid(_row, GetName.DONG_BH)) Then
				CO_DONG_BH = 0
			Else
				CO_DONG_BH = CInt(C1Grid(_row, GetName.DONG_BH))
			End If
		Catch ex As Exception
			' As with ImportFromDR, a failure part-way leaves earlier fields updated and later
			' ones unchanged.
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Exit Sub
		End Try
	End Sub

	''' <summary>
	''' Hàm khởi gán giá trị mặc định cho các thuộc tính của lớp
	''' </summary>
	''' <remarks></remarks>
	Public Sub ResetValue()

		Try
			' These defaults must stay in step with the parameterless constructor and with the
			' NULL defaults in both import methods.
			ID_BHXH = 0
			ID_DT = 0
			MA_BHXH = ""
			NGAY_BHXH = DateTime.MinValue
			MA_BHYT = ""
			NGAY_BHYT = DateTime.MinValue
			NGAY_BATDAU = DateTime.MinValue
			GHI_CHU = ""
			ID_TRAM = 0
			CO_DONG_BH = 0

		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Exit Sub
		End Try
	End Sub

	''' <summary>
	''' Hàm nạp bảng dữ liệu của một ID_DT
	''' </summary>
	''' <param name="ID_DT">Mặc định là 0</param>
	''' <returns>Bảng kết quả</returns>
	''' <remarks></remarks>
	Public Function Load_BHXH_Info(Optional ByVal ID_DT As Int32 = 0) As DataTable
		' The parameter ID_DT hides the property of the same name, so the object's own ID_DT
		' is never used here.
		Dim sSQL As String = "SELECT * FROM NS_BHXH"
		Dim dt As DataTable

		' Zero means no filter, which returns every row of NS_BHXH.
		If ID_DT <> 0 Then
			' The value is concatenated into the SQL text rather than passed as a parameter.
			' Being Int32, it can only add digits and a minus sign.
			sSQL &= " WHERE ID_DT=" & ID_DT
		End If

		dt = Nothing

		Try
			dt = Db.LoadTable(sSQL, False)
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Exit Function
		End Try

		Return dt
	End Function

	''' <summary>
	''' Hàm nạp bảng dữ liệu của một ID_DT
	''' </summary>
	''' <param name="ID_DT">giá trị của ID_DT</param>
	''' <returns>Bảng kết quả</returns>
	''' <remarks></remarks>
	Public Function LoadTable(ByVal ID_DT As Int32) As DataTable
		' Rows come newest NGAY_BHXH first. The parameter hides the ID_DT property, so the
		' table is for the given ID, not this object's.
		Dim sSQL As String = SQLBasicSelect & " WHERE ID_DT=" & ID_DT & " ORDER BY NGAY_BHXH DESC"
		Dim dt As DataTable = Nothing

		Try
			dt = Db.LoadTable(sSQL, False)
			' Beside each book, the person's leave this year as the payroll counts it (QuaTrinhNghiPhepForm shows
			' them): the times off and the annual-leave days left.
			Dim phep As DataRow = Db.SelectTableSP("sp_BangLuong_LoadCongPhep", {New DbParameter("@NAM", Today.Year, False), New DbParameter("@ID_DT", ID_DT, False)}).Rows(0)
			dt.Columns.Add(New DataColumn("SoLanNghiPhep", GetType(Integer)) With {.DefaultValue = phep("SO_LAN_NGHI")})
			dt.Columns.Add(New DataColumn("NgayPhepConLai", GetType(Double)) With {.DefaultValue = phep("PHEP_CON_LAI")})
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Exit Function
		End Try

		Return dt
	End Function

	''' <summary>
	''' Hàm nạp bảng dữ liệu của một ID_DT
	''' </summary>
	''' <param name="ID_DT">giá trị của ID_DT</param>
	''' <returns>Bảng kết quả</returns>
	''' <remarks></remarks>
	Public Function Load_HSLuong(ByVal ID_DT As Int32) As DataTable
		' Both conditions are needed because an empty MA_BHXH and a NULL one are separate
		' cases. The ordering matches LoadTable(ID_DT).
		Dim sSQL As String = SQLBasicSelect & " WHERE ID_DT=" & ID_DT & " AND MA_BHXH != '' AND MA_BHXH IS NOT NULL ORDER BY NGAY_BHXH DESC"
		Dim dt As DataTable = Nothing

		Try
			dt = Db.LoadTable(sSQL, False)
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Exit Function
		End Try

		Return dt
	End Function

	''' <summary>
	''' Hàm nạp bảng dữ liệu NGAY_BHXH của một ID_DT
	''' </summary>
	''' <param name="ID_DT">giá trị của ID_DT</param>
	''' <returns>Bảng kết quả</returns>
	''' <remarks></remarks>
	Public Function Load_NgayVaoLam(ByVal ID_DT As Int32) As DataTable
		' Rows with a NULL NGAY_BHXH are dropped, so the first row holds the latest date that
		' is set.
		Dim sSQL As String = SQLBasicSelect & " WHERE ID_DT=" & ID_DT & " AND NGAY_BHXH IS NOT NULL ORDER BY NGAY_BHXH DESC"
		Dim dt As DataTable = Nothing

		Try
			dt = Db.LoadTable(sSQL, False)
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Exit Function
		End Try

		Return dt
	End Function

	Public Function Load_dongBHXH(ByVal _ID_BP As Int32) As DataTable
		' Matches rows whose DONG_BH equals the argument, and the WHERE is appended straight
		' after the SQLSelect text.
		Dim sSQL As String = SQLSelect & " WHERE " & GetName.DONG_BH & " = " & _ID_BP
		Dim dt As DataTable = Nothing

		Try
			dt = Db.LoadTable(sSQL, False)
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Exit Function
		End Try

		Return dt
	End Function

#End Region

End Class
