' Maps one row of dbo.bit1KyKeToan, an accounting period, to an object and back, and adds period
' lookups and period-end calls to stored procedures. The private fields hold the row. Load and
' ImportFromDR fill them, while Insert, Update and ExportToDR read them through the properties.
' MA_KKT, TEN_KKT, NGAY_KKT and NAM_TC are recomputed from TU_NGAY and DEN_NGAY on every read and
' are stored as columns when saving. Most record and lookup methods catch errors, log them, alert
' the user and return a neutral value (0, False, Nothing or -1); the two flag setters rethrow, and
' the period-end and balance-loading calls have no handler. GetKyKeToanId and GetNgayDauKy put a
' cache keyed on a command hash in front of database functions.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Public Class KyKeToanClass
#Region "Variables"
	Private m_ID_KKT As Int32 = 0
	Private m_GID_KKT As Guid = Guid.Empty
	''' <summary>
	''' 1900-01-01 is the "no date" value; ResetValue and ImportFromDR restore the same value, so a
	''' cleared object always reports it in both dates.
	''' </summary>
	Private m_TU_NGAY As DateTime = DateSerial(1900, 1, 1)
	Private m_DEN_NGAY As DateTime = DateSerial(1900, 1, 1)
	Private m_DA_CHOT As Boolean = False
	Private m_DA_KHOA As Boolean = False
	Private m_DANG_HT As Boolean = False
	Private m_GHI_CHU As String = String.Empty
	''' <summary>
	''' Unit key, saved by Insert and Update; cleared to 0 by ResetValue, and also by ImportFromDR
	''' when the column is missing (Nothing for an Int32 is 0).
	''' </summary>
	Private m_ID_DV As Int32 = 0

#End Region

#Region "Public Fields"

	''' <summary>
	''' Khóa chính
	''' </summary>
	''' <remarks></remarks>
	Public Property ID_KKT() As Int32
		Get
			Return m_ID_KKT
		End Get
		Set(ByVal Value As Int32)
			m_ID_KKT = Value
		End Set
	End Property

	''' <summary>
	''' GUID tự sinh
	''' </summary>
	''' <remarks></remarks>
	Public Property GID_KKT() As Guid
		Get
			Return m_GID_KKT
		End Get
		Set(ByVal Value As Guid)
			m_GID_KKT = Value
		End Set
	End Property

	''' <summary>
	''' Mã định danh - yyyyMMdd-yyyyMMdd
	''' </summary>
	''' <remarks></remarks>
	Public ReadOnly Property MA_KKT() As String
		Get
			' Rebuilt from both dates on every read with a fixed yyyyMMdd pattern, so the code
			' does not depend on the UI culture; a fresh or reset object yields 19000101-19000101.
			' Because each half is a fixed-width digit string, sorting by this code orders periods
			' by start date and then by end date, which LoadTable relies on.
			Return String.Format("{0}-{1}", Parse(Of Date)(m_TU_NGAY).ToString("yyyyMMdd"), Parse(Of Date)(m_DEN_NGAY).ToString("yyyyMMdd"))
		End Get
	End Property

	''' <summary>
	''' Tên hiển thị MM/dd/yyyy-MM/dd/yyyy
	''' </summary>
	''' <remarks></remarks>
	Public ReadOnly Property TEN_KKT() As String
		Get
			' Uses the short date pattern of App.CultureInfo at the moment of reading, so the
			' stored text follows whichever culture was active when Insert or Update ran; compare
			' periods by MA_KKT, not by this name.
			Return String.Format("{0}-{1}", Parse(Of Date)(m_TU_NGAY).ToString(App.CultureInfo.DateTimeFormat.ShortDatePattern), Parse(Of Date)(m_DEN_NGAY).ToString(App.CultureInfo.DateTimeFormat.ShortDatePattern))
		End Get
	End Property

	''' <summary>
	''' Ngày kế toán kết thúc
	''' </summary>
	''' <remarks></remarks>
	Public ReadOnly Property NGAY_KKT() As Date
		Get
			' Same value as DEN_NGAY, exposed separately because Insert and Update store it in its
			' own column.
			Return Parse(Of Date)(m_DEN_NGAY)
		End Get
	End Property

	''' <summary>
	''' Năm
	''' </summary>
	''' <remarks></remarks>
	Public ReadOnly Property NAM_TC() As Int32
		Get
			' Year of the end date only, so a period whose dates fall in two calendar years is
			' assigned to the year it ends in.
			Return Parse(Of Date)(m_DEN_NGAY).Year
		End Get
	End Property

	''' <summary>
	''' Ngày kế toán bắt đầu
	''' </summary>
	''' <remarks></remarks>
	Public Property TU_NGAY() As Date
		Get
			Return m_TU_NGAY
		End Get
		Set(ByVal Value As Date)
			m_TU_NGAY = Value
		End Set
	End Property

	''' <summary>
	''' Ngày kế toán kết thúc
	''' </summary>
	''' <remarks></remarks>
	Public Property DEN_NGAY() As Date
		Get
			Return m_DEN_NGAY
		End Get
		Set(ByVal Value As Date)
			m_DEN_NGAY = Value
		End Set
	End Property

	''' <summary>
	''' Đã chốt sổ
	''' </summary>
	''' <remarks></remarks>
	Public Property DA_CHOT() As Boolean
		Get
			Return m_DA_CHOT
		End Get
		Set(ByVal Value As Boolean)
			m_DA_CHOT = Value
		End Set
	End Property

	''' <summary>
	''' Đã khóa sổ
	''' </summary>
	''' <remarks></remarks>
	Public Property DA_KHOA() As Boolean
		Get
			Return m_DA_KHOA
		End Get
		Set(ByVal Value As Boolean)
			m_DA_KHOA = Value
		End Set
	End Property

	''' <summary>
	''' Kỳ đang hạch toán
	''' </summary>
	''' <remarks></remarks>
	Public Property DANG_HT() As Boolean
		Get
			Return m_DANG_HT
		End Get
		Set(ByVal Value As Boolean)
			m_DANG_HT = Value
		End Set
	End Property

	''' <summary>
	''' Diễn giải
	''' </summary>
	''' <remarks></remarks>
	Public Property GHI_CHU() As String
		Get
			Return m_GHI_CHU
		End Get
		Set(ByVal Value As String)
			m_GHI_CHU = Value
		End Set
	End Property

	Public Property ID_DV() As Int32
		Get
			Return m_ID_DV
		End Get
		Set(ByVal Value As Int32)
			m_ID_DV = Value
		End Set
	End Property

#End Region

#Region "Constructor"
	Public Sub New()
		MyBase.New()
	End Sub

#End Region

#Region "Public Methods"

	''' <summary>
	''' Nạp các giá trị của thực thể từ CSDL vào đối tượng dữ liệu
	''' </summary>
	''' <remarks></remarks>
	Public Sub Load(Optional ByVal _ID_KKT As Int32 = 0)
		' Passing 0 (the default) makes the query use the current ID_KKT instead, so Load()
		' reloads the object from its own key. If no row matches, ResetValue clears every field
		' and ID_KKT becomes 0, which callers can test afterwards; if the query throws, the fields
		' keep their previous values.
		Try
			Dim args As New List(Of DbParameter) From {
				 New DbParameter("@ID_KKT", IIf(_ID_KKT <> 0, _ID_KKT, m_ID_KKT))
			}
			Dim dt As DataTable = Db.LoadTable("SELECT	*  FROM dbo.bit1KyKeToan WHERE ID_KKT = @ID_KKT", args)
			If dt.Rows.Count > 0 Then
				' ID_KKT is the filter, so at most the first row is taken and any further rows are
				' ignored.
				ImportFromDR(dt.Rows(0))
			Else
				ResetValue()
			End If
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Kiểm tra đối tượng đã được ghi vào CSDL hay chưa
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function [Exist](Optional ByVal _ID_KKT As Int32 = 0) As Boolean
		' Same 0-means-current-ID fallback as Load. The query returns a BIT, parsed to Boolean;
		' both "not found" and an exception end in False, and only the alert tells them apart.
		Try
			Dim args As New List(Of DbParameter) From {
				 New DbParameter("@ID_KKT", IIf(_ID_KKT <> 0, _ID_KKT, m_ID_KKT))
			}
			Return Parse(Of Boolean)(Db.ExecuteScalar("IF EXISTS ( SELECT	*  FROM dbo.bit1KyKeToan  WHERE ID_KKT = @ID_KKT )     SELECT	CAST(1 As BIT); ELSE     SELECT	CAST(0 As BIT);", args))
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
		End Try
		Return False
	End Function

	''' <summary>
	''' Chèn dữ liệu vào CSDL
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Insert() As Int32
		Try
			' The derived values MA_KKT, TEN_KKT, NGAY_KKT and NAM_TC are computed from the dates
			' at this moment and stored; if TU_NGAY or DEN_NGAY change later, Update must run to
			' refresh the stored copies.
			Dim args As New List(Of DbParameter) From {
				 New DbParameter("@GID_KKT", GID_KKT)
			}
			args.Add(New DbParameter("@MA_KKT", MA_KKT))
			args.Add(New DbParameter("@TEN_KKT", TEN_KKT))
			args.Add(New DbParameter("@NGAY_KKT", NGAY_KKT))
			args.Add(New DbParameter("@NAM_TC", NAM_TC))
			args.Add(New DbParameter("@TU_NGAY", TU_NGAY))
			args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
			args.Add(New DbParameter("@DA_CHOT", DA_CHOT))
			args.Add(New DbParameter("@DA_KHOA", DA_KHOA))
			args.Add(New DbParameter("@DANG_HT", DANG_HT))
			args.Add(New DbParameter("@GHI_CHU", GHI_CHU))
			args.Add(New DbParameter("@ID_DV", ID_DV))
			Dim Sql As String = "INSERT INTO dbo.bit1KyKeToan(GID_KKT, MA_KKT, TEN_KKT, NGAY_KKT, NAM_TC, TU_NGAY, DEN_NGAY, DA_CHOT, DA_KHOA, DANG_HT, GHI_CHU, ID_DV) VALUES (@GID_KKT, @MA_KKT, @TEN_KKT, @NGAY_KKT, @NAM_TC, @TU_NGAY, @DEN_NGAY, @DA_CHOT, @DA_KHOA, @DANG_HT, @GHI_CHU, @ID_DV)"
			' SCOPE_IDENTITY returns the identity created by this INSERT in the same batch, so the
			' new key comes back in the single ExecuteScalar call.
			Sql &= ";SELECT SCOPE_IDENTITY()"
			' The new key is stored in m_ID_KKT, so a following Update, Delete or Load() acts on
			' the inserted row. If the call throws, m_ID_KKT keeps its old value and 0 is
			' returned.
			m_ID_KKT = Parse(Of Int32)(Db.ExecuteScalar(Sql, args))
			Return m_ID_KKT
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
		End Try
		Return 0
	End Function

	''' <summary>
	''' Cập nhật đối tượng vào CSDL
	''' </summary>
	''' <returns>Int32</returns>
	''' <remarks></remarks>
	Public Function Update() As Int32
		Try
			' The row is located by the current ID_KKT, and every other column, including GID_KKT,
			' is overwritten with the object's values.
			Dim args As New List(Of DbParameter) From {
				 New DbParameter("@ID_KKT", m_ID_KKT),
				  New DbParameter("@GID_KKT", GID_KKT)
			}
			args.Add(New DbParameter("@MA_KKT", MA_KKT))
			args.Add(New DbParameter("@TEN_KKT", TEN_KKT))
			args.Add(New DbParameter("@NGAY_KKT", NGAY_KKT))
			args.Add(New DbParameter("@NAM_TC", NAM_TC))
			args.Add(New DbParameter("@TU_NGAY", TU_NGAY))
			args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
			args.Add(New DbParameter("@DA_CHOT", DA_CHOT))
			args.Add(New DbParameter("@DA_KHOA", DA_KHOA))
			args.Add(New DbParameter("@DANG_HT", DANG_HT))
			args.Add(New DbParameter("@GHI_CHU", GHI_CHU))
			args.Add(New DbParameter("@ID_DV", ID_DV))
			' The value from Db.Execute is read as an Int32. A non-zero value returns the key;
			' zero returns 0, the same result as an exception, so callers cannot tell "no row
			' matched" from a failure by the return value.
			If Parse(Of Int32)(Db.Execute("UPDATE dbo.bit1KyKeToan SET GID_KKT = @GID_KKT, MA_KKT = @MA_KKT, TEN_KKT = @TEN_KKT, NGAY_KKT = @NGAY_KKT, NAM_TC = @NAM_TC, TU_NGAY = @TU_NGAY, DEN_NGAY = @DEN_NGAY, DA_CHOT = @DA_CHOT, DA_KHOA = @DA_KHOA, DANG_HT = @DANG_HT, GHI_CHU = @GHI_CHU, ID_DV = @ID_DV WHERE ID_KKT = @ID_KKT", args)) <> 0 Then
				Return m_ID_KKT
			End If
			Return 0
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
		End Try
		Return 0
	End Function

	''' <summary>
	''' Xóa đối tượng khỏi CSDL
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Delete(Optional ByVal _ID_KKT As Int32 = 0) As Boolean
		Try
			' Falls back to the current ID_KKT when 0 is passed. True only means the statement
			' raised no exception, even if no row had that key. The object's own fields are not
			' cleared.
			Dim args As New List(Of DbParameter) From {
				 New DbParameter("@ID_KKT", IIf(_ID_KKT <> 0, _ID_KKT, m_ID_KKT))
			}
			Db.Execute("DELETE dbo.bit1KyKeToan WHERE ID_KKT = @ID_KKT", args)
			Return True
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
		End Try
		Return False
	End Function

	''' <summary>
	''' Nạp dữ liệu vào đối tượng dữ liệu từ một dòng của bảng dữ liệu
	''' </summary>
	''' <param name="_RowInfo">DataRow</param>
	''' <remarks></remarks>
	Public Sub ImportFromDR(ByVal _RowInfo As DataRow)
		' Each column is optional. A missing column gets the same default as ResetValue, so a
		' DataTable from a narrower query can still be imported. MA_KKT, TEN_KKT, NGAY_KKT and
		' NAM_TC are not read because they are recomputed from TU_NGAY and DEN_NGAY.
		If _RowInfo.Table.Columns.IndexOf("ID_KKT") < 0 Then
			ID_KKT = 0
		Else
			ID_KKT = Parse(Of Int32)(_RowInfo("ID_KKT"))
		End If

		If _RowInfo.Table.Columns.IndexOf("GID_KKT") < 0 Then
			GID_KKT = Guid.Empty
		Else
			GID_KKT = Parse(Of Guid)(_RowInfo("GID_KKT"))
		End If

		If _RowInfo.Table.Columns.IndexOf("TU_NGAY") < 0 Then
			TU_NGAY = DateSerial(1900, 1, 1)
		Else
			TU_NGAY = Parse(Of Date)(_RowInfo("TU_NGAY"))
		End If

		If _RowInfo.Table.Columns.IndexOf("DEN_NGAY") < 0 Then
			DEN_NGAY = DateSerial(1900, 1, 1)
		Else
			DEN_NGAY = Parse(Of Date)(_RowInfo("DEN_NGAY"))
		End If

		If _RowInfo.Table.Columns.IndexOf("DA_CHOT") < 0 Then
			DA_CHOT = False
		Else
			DA_CHOT = Parse(Of Boolean)(_RowInfo("DA_CHOT"))
		End If

		If _RowInfo.Table.Columns.IndexOf("DA_KHOA") < 0 Then
			DA_KHOA = False
		Else
			DA_KHOA = Parse(Of Boolean)(_RowInfo("DA_KHOA"))
		End If

		If _RowInfo.Table.Columns.IndexOf("DANG_HT") < 0 Then
			DANG_HT = False
		Else
			DANG_HT = Parse(Of Boolean)(_RowInfo("DANG_HT"))
		End If

		If _RowInfo.Table.Columns.IndexOf("GHI_CHU") < 0 Then
			GHI_CHU = String.Empty
		Else
			GHI_CHU = Parse(Of String)(_RowInfo("GHI_CHU"))
		End If

		If _RowInfo.Table.Columns.IndexOf("ID_DV") < 0 Then
			ID_DV = Nothing
		Else
			ID_DV = Parse(Of Int32)(_RowInfo("ID_DV"))
		End If

	End Sub

	''' <summary>
	''' Xuất dữ liệu từ đối tượng dữ liệu vào 1 dòng của bảng dữ liệu
	''' </summary>
	''' <param name="_RowInfo">DataRow</param>
	''' <remarks></remarks>
	Public Sub ExportToDR(ByRef _RowInfo As DataRow)
		' Writes only the columns that exist in the target row's table. The derived codes and
		' names are computed at call time, so they reflect the current dates rather than what was
		' loaded.
		If _RowInfo.Table.Columns.IndexOf("ID_KKT") >= 0 Then
			_RowInfo("ID_KKT") = ID_KKT
		End If
		If _RowInfo.Table.Columns.IndexOf("GID_KKT") >= 0 Then
			_RowInfo("GID_KKT") = GID_KKT
		End If
		If _RowInfo.Table.Columns.IndexOf("MA_KKT") >= 0 Then
			_RowInfo("MA_KKT") = MA_KKT
		End If
		If _RowInfo.Table.Columns.IndexOf("TEN_KKT") >= 0 Then
			_RowInfo("TEN_KKT") = TEN_KKT
		End If
		If _RowInfo.Table.Columns.IndexOf("NGAY_KKT") >= 0 Then
			_RowInfo("NGAY_KKT") = NGAY_KKT
		End If
		If _RowInfo.Table.Columns.IndexOf("NAM_TC") >= 0 Then
			_RowInfo("NAM_TC") = NAM_TC
		End If
		If _RowInfo.Table.Columns.IndexOf("TU_NGAY") >= 0 Then
			_RowInfo("TU_NGAY") = TU_NGAY
		End If
		If _RowInfo.Table.Columns.IndexOf("DEN_NGAY") >= 0 Then
			_RowInfo("DEN_NGAY") = DEN_NGAY
		End If
		If _RowInfo.Table.Columns.IndexOf("DA_CHOT") >= 0 Then
			_RowInfo("DA_CHOT") = DA_CHOT
		End If
		If _RowInfo.Table.Columns.IndexOf("DA_KHOA") >= 0 Then
			_RowInfo("DA_KHOA") = DA_KHOA
		End If
		If _RowInfo.Table.Columns.IndexOf("DANG_HT") >= 0 Then
			_RowInfo("DANG_HT") = DANG_HT
		End If
		If _RowInfo.Table.Columns.IndexOf("GHI_CHU") >= 0 Then
			_RowInfo("GHI_CHU") = GHI_CHU
		End If
		If _RowInfo.Table.Columns.IndexOf("ID_DV") >= 0 Then
			_RowInfo("ID_DV") = ID_DV
		End If
	End Sub

	''' <summary>
	''' Xóa trắng đối tượng dữ liệu
	''' </summary>
	''' <remarks></remarks>
	Public Sub ResetValue()
		' Restores every data field to its declaration value. MyName is not touched.
		ID_KKT = 0
		GID_KKT = Guid.Empty
		TU_NGAY = DateSerial(1900, 1, 1)
		DEN_NGAY = DateSerial(1900, 1, 1)
		DA_CHOT = False
		DA_KHOA = False
		DANG_HT = False
		GHI_CHU = String.Empty
		ID_DV = 0
	End Sub
#End Region

#Region "Member"

	''' <summary>
	''' Defaults to the name of the table that this class's queries use.
	''' </summary>
	Private m_MyName As String = "bit1KyKeToan"

	''' <summary>
	''' Tên lớp của đối tượng dữ liệu
	''' </summary>
	''' <remarks></remarks>
	Public Property MyName() As String
		Get
			Return m_MyName
		End Get
		Set(ByVal Value As String)
			m_MyName = Value
		End Set
	End Property

	''' <summary>
	''' Nạp danh sách các dữ liệu của đối tượng từ CSDL
	''' </summary>
	''' <returns></returns> 
	''' <remarks></remarks>
	Public Function LoadTable() As DataTable
		' Returns periods for every unit, unfiltered, ordered by MA_KKT (chronological, given its
		' fixed-width format). Returns Nothing if the query fails, so callers must check before
		' use.
		Dim Sql As String = "SELECT *  FROM [bit1KyKeToan]  ORDER BY MA_KKT"
		Dim oTable As DataTable = Nothing
		Try
			oTable = Db.LoadTable(Sql)
		Catch Ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, Ex)
			Fx.Alert(App.Message_Error & Ex.Message)
		End Try
		Return oTable
	End Function

	''' <summary>
	''' Nạp danh sách các dữ liệu theo đơn vị ID_DV phù hợp với điều kiện lọc
	''' </summary>
	''' <param name="_ID_DV">Int32</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function LoadTableByDonVi(Optional ByVal _ID_DV As Int32 = 0) As DataTable
		' The unit key, 0 by default, is passed unchanged to spKyKeToan___ListByDonVi. The result
		' is Nothing if the call fails.
		Dim sp As String = "spKyKeToan___ListByDonVi"
		Dim dt As DataTable = Nothing
		Try
			Dim args As New List(Of DbParameter) From {
						 New DbParameter("@ID_DV", _ID_DV)
					}
			dt = Db.SelectTableSP(sp, args)
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
		End Try
		Return dt
	End Function

	''' <summary>
	''' Kiểm tra đối tượng đã được ghi vào CSDL hay chưa
	''' </summary>
	''' <param name="_NGAY_KKT">Date</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function [Exist](ByVal _NGAY_KKT As Date, ByVal _ID_KKT As Int32, ByVal _ID_DV As Int32) As Boolean
		' This overload checks by end date, period key and unit, all through spKyKeToan___Exists
		' rather than inline SQL. False is returned both when the procedure reports no match and
		' after an error.
		Try
			Dim args As New List(Of DbParameter) From {
					 New DbParameter("@NGAY_KKT", _NGAY_KKT),
					 New DbParameter("@ID_KKT", _ID_KKT),
					 New DbParameter("@ID_DV", _ID_DV)
				}
			Return Parse(Of Boolean)(Db.ExecuteScalarSP("spKyKeToan___Exists", args))
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
		End Try
		Return False
	End Function

	''' <summary>
	''' Kiểm tra mã MÃ KỲ KẾ TOÁN trong CSDL
	''' </summary> 
	''' <param name="_MA_KKT"> String</param>
	''' <param name="_ID_KKT"> Int32</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function ExistExID(ByVal _MA_KKT As String, ByVal _ID_KKT As Int32) As Boolean

		' Counts rows that share the code but have a different key. Passing the record's own key
		' keeps an edited period from matching itself; for a new record with key 0, every row with
		' that code counts. For example, if the code sits on rows 3 and 7, a check with key 7
		' counts 1 and returns True, and a check when only row 7 has the code counts 0 and returns
		' False. No unit filter is applied, so duplicates across units also count.
		Dim Sql As String = "SELECT Count(*) FROM [bit1KyKeToan] WHERE (MA_KKT=@MA_KKT) AND (ID_KKT <> @ID_KKT)"
		Try
			' Declaring args(1) gives a two-element array, indexes 0 and 1.
			Dim args(1) As DbParameter
			args(0) = New DbParameter("@MA_KKT", _MA_KKT)
			args(1) = New DbParameter("@ID_KKT", _ID_KKT)
			If CInt(Db.ExecuteScalar(Sql, args)) > 0 Then
				Return True
			End If

		Catch Ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, Ex)
			Fx.Alert(App.Message_Error & Ex.Message)
		End Try
		Return False
	End Function

	''' <summary>
	''' Xét kỳ khóa sổ 
	''' </summary>
	''' <param name="_ID_KKT">Int32</param>
	''' <remarks></remarks>
	Public Sub Update___DANG_HT(ByVal _ID_KKT As Int32)
		' One statement sets DANG_HT to 1 on the matching row and 0 on every other row of the
		' table, across all units, so at most one row ends up flagged. A key that matches nothing
		' leaves every row at 0.
		Dim Sql As String = "UPDATE	dbo.bit1KyKeToan SET DANG_HT = CASE WHEN ID_KKT = @ID_KKT THEN 1 ELSE 0 END"
		Try
			Dim args As New List(Of DbParameter)
			args.Add(New DbParameter("@ID_KKT", _ID_KKT))
			Db.Execute(Sql, args)
			' The audit entry is written only after the update succeeded.
			LogHelper.SaveToDB(30, "Cập nhật DANG_HT  : ID_KKT = " + _ID_KKT.ToString())
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
			' After logging and alerting, the caller still gets an exception, so a failed flag
			' change cannot pass silently. The new Exception carries only the message, not the
			' original type or stack.
			Throw New Exception(ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Khóa kỳ khóa sổ 
	''' </summary>
	''' <param name="_ID_KKT">Int32</param>
	''' <remarks></remarks>
	Public Sub Update___DA_KHOA(ByVal _ID_KKT As Int32, ByVal _DA_KHOA As Boolean)
		' Delegates the lock flag to spUpdateKyKeToan with the given key and value, then follows
		' the same log, alert and rethrow pattern as Update___DANG_HT.
		Dim sp As String = "spUpdateKyKeToan"
		Try
			Dim args As New List(Of DbParameter)
			args.Add(New DbParameter("@ID_KKT", _ID_KKT))
			args.Add(New DbParameter("@DA_KHOA", _DA_KHOA))
			Db.ExecuteSP(sp, args)
			LogHelper.SaveToDB(30, "Cập nhật DA_KHOA  : ID_KKT = " + _ID_KKT.ToString())
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
			Throw New Exception(ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Has no handler, so database errors reach the caller. The scalar returned by
	''' dbo.spCreateKyKeToan is converted with Db.GetValue and returned as the result.
	''' </summary>
	Public Function CreateKyKeToan(ByVal NGAY_KKT As Date, ByVal ID_DV As Int32, ByVal DIEN_GIAI As String) As Int32
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@NGAY_KKT", NGAY_KKT))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@DIEN_GIAI", DIEN_GIAI))
		Return Db.GetValue(Of Int32)(Db.ExecuteScalarSP("dbo.spCreateKyKeToan", args))
	End Function

	''' <summary>
	''' Chỉ lấy ID_KKT trong kỳ kế toán
	''' </summary>
	''' <param name="NGAY_KKT"></param>
	''' <param name="ID_DV"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetKyKeToanId(ByVal NGAY_KKT As Date, ByVal ID_DV As Int32) As Int32
		' -1 marks "not resolved" throughout this method and is also the value returned after an
		' error.
		Dim ID As Int32 = -1
		Dim Sql As String = "SELECT dbo.fnGetKyKeToanId(@NGAY_KKT, @ID_DV)"
		Dim args = New DbParameter() {
				New DbParameter("@NGAY_KKT", NGAY_KKT),
				New DbParameter("@ID_DV", ID_DV)
		}
		Try
			' The hash covers the SQL text and the parameter values, so each date and unit pair
			' gets its own cache entry.
			Dim _Hash As String = Db.GetCommandHash(Sql, args)
			Dim result As Object = DefaultCache.GetCache(_Hash)
			If Not result Is Nothing Then
				' A cached object that Db.GetValue cannot turn into an Int32 falls back to -1,
				' which forces a fresh query below.
				ID = Db.GetValue(Of Int32)(result, -1)
			Else
				ID = -1
			End If

			' The database is queried when nothing usable is cached or when CompareChanged reports
			' a change for this hash against bit1KyKeToan. Or, unlike OrElse, calls CompareChanged
			' on every lookup, even when ID is already -1.
			If ID < 0 Or DefaultCache.CompareChanged(_Hash, "bit1KyKeToan") Then
				result = Db.ExecuteScalar(Sql, args)
				ID = Db.GetValue(Of Int32)(result, -1)
				' Only positive keys are cached and marked committed. A lookup that finds nothing
				' (0 or -1) is never cached and goes to the database on every call. Example: the
				' first call finds nothing cached, queries, gets 12 and caches it; the next call
				' reads 12 from the cache and skips the query unless CompareChanged reports a
				' change.
				If ID > 0 Then
					DefaultCache.SetCache(_Hash, ID)
					DefaultCache.CommitChanged(_Hash)
				End If
			End If
			Return ID
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.ThongBao(App.Message_Error & ex.Message)
		End Try
		Return -1
	End Function

	''' <summary>
	''' 1900-01-01 serves as "no start date found". It is returned when neither the cache nor
	''' dbo.fnNgayDauKy gives a value, and after an error.
	''' </summary>
	Public Function GetNgayDauKy(ByVal NGAY_THANG As Date, ByVal ID_DV As Int32) As Date
		Dim NGAY_KKT As Date = New Date(1900, 1, 1)
		Dim Sql As String = "SELECT dbo.fnNgayDauKy(@NGAY_THANG, @ID_DV)"
		Dim args = New DbParameter() {
				New DbParameter("@NGAY_THANG", NGAY_THANG),
				New DbParameter("@ID_DV", ID_DV)
		}
		Dim result As Object = NGAY_KKT
		Try
			Dim _Hash As String = Db.GetCommandHash(Sql, args)
			result = DefaultCache.GetCache(_Hash)
			If Not result Is Nothing Then
				NGAY_KKT = CType(result, Date)
			Else
				NGAY_KKT = New Date(1900, 1, 1)
			End If

			' A year of 1900, whether the default or a cached value, forces a query, as does a
			' change reported by CompareChanged. As in GetKyKeToanId, Or evaluates both sides.
			If NGAY_KKT.Year = 1900 Or DefaultCache.CompareChanged(_Hash, "bit1KyKeToan") Then
				result = Db.ExecuteScalar(Sql, args)
				' Only a non-empty result is cast, cached and committed. Otherwise NGAY_KKT keeps
				' the cached or default value set above.
				If Not IsEmpty(result) Then
					NGAY_KKT = CType(result, Date)
					DefaultCache.SetCache(_Hash, NGAY_KKT)
					DefaultCache.CommitChanged(_Hash)
				End If
			End If
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			Fx.ThongBao(App.Message_Error & ex.Message)
		End Try
		Return NGAY_KKT
	End Function

	''' <summary>
	''' All eight detail filters are fixed at 0, so spCalculateCuoiKyTaiKhoanChiTiet gets real
	''' values only for the end date, account code and unit. There is no handler, so errors
	''' propagate to the caller.
	''' </summary>
	Public Sub ChotCuoiKyTaiKhoanChiTiet(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal MA_TK As String)
		Dim ID_DT As Integer = 0
		Dim ID_SP As Integer = 0
		Dim ID_KM As Integer = 0
		Dim ID_VV As Integer = 0
		Dim ID_YTP As Integer = 0
		Dim ID_TT As Integer = 0
		Dim ID_NHOM_DT As Integer = 0
		Dim ID_NHOM_SP As Integer = 0
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@MA_TK", MA_TK))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@ID_DT", ID_DT))
		args.Add(New DbParameter("@ID_SP", ID_SP))
		args.Add(New DbParameter("@ID_KM", ID_KM))
		args.Add(New DbParameter("@ID_VV", ID_VV))
		args.Add(New DbParameter("@ID_YTP", ID_YTP))
		args.Add(New DbParameter("@ID_TT", ID_TT))
		args.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT))
		args.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP))
		Db.ExecuteSP("dbo.spCalculateCuoiKyTaiKhoanChiTiet", args)
	End Sub

	''' <summary>
	''' Same fixed-zero parameter set as ChotCuoiKyTaiKhoanChiTiet; only the procedure called
	''' differs.
	''' </summary>
	Public Sub ChotCuoiKyTaiKhoanChiTiet_DoiTuong(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal MA_TK As String)
		Dim ID_DT As Integer = 0
		Dim ID_SP As Integer = 0
		Dim ID_KM As Integer = 0
		Dim ID_VV As Integer = 0
		Dim ID_YTP As Integer = 0
		Dim ID_TT As Integer = 0
		Dim ID_NHOM_DT As Integer = 0
		Dim ID_NHOM_SP As Integer = 0
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@MA_TK", MA_TK))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@ID_DT", ID_DT))
		args.Add(New DbParameter("@ID_SP", ID_SP))
		args.Add(New DbParameter("@ID_KM", ID_KM))
		args.Add(New DbParameter("@ID_VV", ID_VV))
		args.Add(New DbParameter("@ID_YTP", ID_YTP))
		args.Add(New DbParameter("@ID_TT", ID_TT))
		args.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT))
		args.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP))
		Db.ExecuteSP("dbo.spCalculateCuoiKyTaiKhoanChiTiet_DoiTuong", args)

	End Sub

	''' <summary>
	''' Same fixed-zero parameter set again, sent to the object-and-product procedure; errors
	''' propagate to the caller.
	''' </summary>
	Public Sub ChotCuoiKyTaiKhoanChiTiet_DoiTuong_SanPham(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal MA_TK As String)
		Dim ID_DT As Integer = 0
		Dim ID_SP As Integer = 0
		Dim ID_KM As Integer = 0
		Dim ID_VV As Integer = 0
		Dim ID_YTP As Integer = 0
		Dim ID_TT As Integer = 0
		Dim ID_NHOM_DT As Integer = 0
		Dim ID_NHOM_SP As Integer = 0
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@MA_TK", MA_TK))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@ID_DT", ID_DT))
		args.Add(New DbParameter("@ID_SP", ID_SP))
		args.Add(New DbParameter("@ID_KM", ID_KM))
		args.Add(New DbParameter("@ID_VV", ID_VV))
		args.Add(New DbParameter("@ID_YTP", ID_YTP))
		args.Add(New DbParameter("@ID_TT", ID_TT))
		args.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT))
		args.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP))
		Db.ExecuteSP("dbo.spCalculateCuoiKyTaiKhoanChiTiet_DoiTuong_SanPham", args)

	End Sub

	''' <summary>
	''' Account-level calculation, which takes only end date, unit and account code, with no detail
	''' filters.
	''' </summary>
	Public Sub ChotCuoiKyTaiKhoan(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal MA_TK As String)
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@MA_TK", MA_TK))
		Db.ExecuteSP("dbo.spCalculateCuoiKyTaiKhoan", args)
	End Sub

	''' <summary>
	''' Reads the detail balances with the same fixed-zero filters used by ChotCuoiKyTaiKhoanChiTiet
	''' and returns the procedure's table. It has no handler, unlike LoadTable.
	''' </summary>
	Public Function LoadCuoiKyTaiKhoanChiTiet(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal MA_TK As String) As DataTable
		Dim ID_DT As Integer = 0
		Dim ID_SP As Integer = 0
		Dim ID_KM As Integer = 0
		Dim ID_VV As Integer = 0
		Dim ID_YTP As Integer = 0
		Dim ID_TT As Integer = 0
		Dim ID_NHOM_DT As Integer = 0
		Dim ID_NHOM_SP As Integer = 0
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@MA_TK", MA_TK))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@ID_DT", ID_DT))
		args.Add(New DbParameter("@ID_SP", ID_SP))
		args.Add(New DbParameter("@ID_KM", ID_KM))
		args.Add(New DbParameter("@ID_VV", ID_VV))
		args.Add(New DbParameter("@ID_YTP", ID_YTP))
		args.Add(New DbParameter("@ID_TT", ID_TT))
		args.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT))
		args.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP))
		Return Db.SelectTableSP("dbo.spConvertCuoiKyTaiKhoanChiTiet", args)
	End Function

	''' <summary>
	''' Same parameter set; only the procedure name differs from LoadCuoiKyTaiKhoanChiTiet.
	''' </summary>
	Public Function LoadCuoiKyTaiKhoanChiTiet_DoiTuong(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal MA_TK As String) As DataTable
		Dim ID_DT As Integer = 0
		Dim ID_SP As Integer = 0
		Dim ID_KM As Integer = 0
		Dim ID_VV As Integer = 0
		Dim ID_YTP As Integer = 0
		Dim ID_TT As Integer = 0
		Dim ID_NHOM_DT As Integer = 0
		Dim ID_NHOM_SP As Integer = 0
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@MA_TK", MA_TK))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@ID_DT", ID_DT))
		args.Add(New DbParameter("@ID_SP", ID_SP))
		args.Add(New DbParameter("@ID_KM", ID_KM))
		args.Add(New DbParameter("@ID_VV", ID_VV))
		args.Add(New DbParameter("@ID_YTP", ID_YTP))
		args.Add(New DbParameter("@ID_TT", ID_TT))
		args.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT))
		args.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP))
		Return Db.SelectTableSP("dbo.spConvertCuoiKyTaiKhoan_DoiTuong", args)
	End Function

	''' <summary>
	''' Same parameter set; only the procedure name differs.
	''' </summary>
	Public Function LoadCuoiKyTaiKhoanChiTiet_DoiTuong_SanPham(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal MA_TK As String) As DataTable
		Dim ID_DT As Integer = 0
		Dim ID_SP As Integer = 0
		Dim ID_KM As Integer = 0
		Dim ID_VV As Integer = 0
		Dim ID_YTP As Integer = 0
		Dim ID_TT As Integer = 0
		Dim ID_NHOM_DT As Integer = 0
		Dim ID_NHOM_SP As Integer = 0
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@MA_TK", MA_TK))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@ID_DT", ID_DT))
		args.Add(New DbParameter("@ID_SP", ID_SP))
		args.Add(New DbParameter("@ID_KM", ID_KM))
		args.Add(New DbParameter("@ID_VV", ID_VV))
		args.Add(New DbParameter("@ID_YTP", ID_YTP))
		args.Add(New DbParameter("@ID_TT", ID_TT))
		args.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT))
		args.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP))
		Return Db.SelectTableSP("dbo.spConvertCuoiKyTaiKhoan_DoiTuong_SanPham", args)
	End Function

	''' <summary>
	''' Lot-level stock calculation. The caller supplies warehouse, lot and item, while ID_NHOM_NL,
	''' BIT_LOAI_NL and ID_HDONG are fixed at 0. Errors propagate to the caller.
	''' </summary>
	Public Sub ChotCuoiKyKhoChiTiet_Lo(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal ID_KHO As Int32, ByVal ID_LO As Int32, ByVal ID_NL As Int32)
		Dim ID_NHOM_NL As Integer = 0
		Dim BIT_LOAI_NL As Int32 = 0
		Dim ID_HDONG As Int32 = 0
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@ID_KHO", ID_KHO))
		args.Add(New DbParameter("@ID_NL", ID_NL))
		args.Add(New DbParameter("@ID_NHOM_NL", ID_NHOM_NL))
		args.Add(New DbParameter("@BIT_LOAI_NL", BIT_LOAI_NL))
		args.Add(New DbParameter("@ID_HDONG", ID_HDONG))
		args.Add(New DbParameter("@ID_LO", ID_LO))
		Db.ExecuteSP("spCalculateCuoiKyKhoChiTiet_Lo", args)
	End Sub

	Public Sub ChotCuoiKyKhoChiTiet(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal ID_KHO As Int32, ByVal ID_NL As Int32)
		Dim ID_NHOM_NL As Integer = 0
		Dim BIT_LOAI_NL As Int32 = 0
		Dim ID_HDONG As Int32 = 0
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@ID_KHO", ID_KHO))
		args.Add(New DbParameter("@ID_NL", ID_NL))
		args.Add(New DbParameter("@ID_NHOM_NL", ID_NHOM_NL))
		args.Add(New DbParameter("@BIT_LOAI_NL", BIT_LOAI_NL))
		args.Add(New DbParameter("@ID_HDONG", ID_HDONG))
		Db.ExecuteSP("spCalculateCuoiKyKhoChiTiet", args)
	End Sub

	''' <summary>
	''' Warehouse-level calculation, which takes only end date, unit, warehouse and item.
	''' </summary>
	Public Sub ChotCuoiKyKho(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal ID_KHO As Int32, ByVal ID_NL As Int32)
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@ID_KHO", ID_KHO))
		args.Add(New DbParameter("@ID_NL", ID_NL))
		Db.ExecuteSP("spCalculateCuoiKyKho", args)
	End Sub

	''' <summary>
	''' Unlike the Chot methods, every filter, including group, type flag, contract and lot, comes
	''' from the caller unchanged.
	''' </summary>
	Public Function LoadCuoiKyKho(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal ID_KHO As Int32, ByVal ID_NL As Int32, ByVal ID_NHOM_NL As Int32, ByVal BIT_LOAI_NL As Int32, ByVal ID_HDONG As Int32, ByVal ID_LO As Int32) As DataTable
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@ID_KHO", ID_KHO))
		args.Add(New DbParameter("@ID_NL", ID_NL))
		args.Add(New DbParameter("@ID_NHOM_NL", ID_NHOM_NL))
		args.Add(New DbParameter("@BIT_LOAI_NL", BIT_LOAI_NL))
		args.Add(New DbParameter("@ID_HDONG", ID_HDONG))
		args.Add(New DbParameter("@ID_LO", ID_LO))

		Return Db.SelectTableSP("dbo.spConvertCuoiKyKhoChiTiet", args)
	End Function

	''' <summary>
	''' Same parameters as LoadCuoiKyKho; only the procedure name differs.
	''' </summary>
	Public Function LoadCuoiKyKho_Lo(ByVal DEN_NGAY As Date, ByVal ID_DV As Int32, ByVal ID_KHO As Int32, ByVal ID_NL As Int32, ByVal ID_NHOM_NL As Int32, ByVal BIT_LOAI_NL As Int32, ByVal ID_HDONG As Int32, ByVal ID_LO As Int32) As DataTable
		Dim args As New List(Of DbParameter)
		args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
		args.Add(New DbParameter("@ID_DV", ID_DV))
		args.Add(New DbParameter("@ID_KHO", ID_KHO))
		args.Add(New DbParameter("@ID_NL", ID_NL))
		args.Add(New DbParameter("@ID_NHOM_NL", ID_NHOM_NL))
		args.Add(New DbParameter("@BIT_LOAI_NL", BIT_LOAI_NL))
		args.Add(New DbParameter("@ID_HDONG", ID_HDONG))
		args.Add(New DbParameter("@ID_LO", ID_LO))

		Return Db.SelectTableSP("dbo.spConvertCuoiKyKhoChiTiet_Lo", args)
	End Function

#End Region

End Class
