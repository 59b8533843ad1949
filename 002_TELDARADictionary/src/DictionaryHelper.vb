' Shared helpers for dictionary screens: read system settings that switch on filtering by the
' current accounting unit, build small in-memory lookup tables, pack resource-type flags into a
' bit mask, and fill tree and combo controls. Each filter setting is read from the database on
' first access and then kept in shared fields for the rest of the process. The unit tree loader
' keeps its table in DefaultCache and reloads it only when Db.CompareChanged reports a change for
' that table. Each database-backed loader catches any exception, logs it through LogService, shows
' the message with ThongBao and returns Nothing.
Imports System.Drawing
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Public Class DictionaryHelper
    ''' <summary>
    ''' Raw setting text; Nothing marks that the setting has not been read yet, which is what
    ''' triggers the one-time database read in the getter.
    ''' </summary>
    Private Shared m_FilterDoiTuongTheoDonViSetting As String
    Private Shared m_FilterDoiTuongTheoDonVi As Boolean
    Private Shared m_FilterDoiTuongTheoDonViCriteria As String

    ''' <summary>
    ''' The database is read only while the cached text is Nothing, so a value set before the first
    ''' read is overwritten by that read, while a value set afterwards lasts for the process.
    ''' </summary>
    Public Shared Property FilterDoiTuongTheoDonVi As Boolean
        Get
            If m_FilterDoiTuongTheoDonViSetting Is Nothing Then
                m_FilterDoiTuongTheoDonViSetting = Db.GetSysSetting("SYSTEM", "FilterDoiTuongTheoDonVi", "Enabled", 0, "Bật chế độ lọc đối tượng theo đơn vị đang hạch toán")
                m_FilterDoiTuongTheoDonVi = m_FilterDoiTuongTheoDonViSetting.AsBool(False)
            End If
            Return m_FilterDoiTuongTheoDonVi
        End Get
        Set(value As Boolean)
            m_FilterDoiTuongTheoDonVi = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilt on every read from FilterDoiTuongTheoDonVi and SessionHelper.ID_DV, so anything
    ''' assigned through the setter is replaced on the next read; with ID_DV 5 the result is
    ''' "(ISNULL(ID_DV,0) = 0 Or ID_DV = 5)", matching rows with no unit or unit 5, and it is empty
    ''' when filtering is off.
    ''' </summary>
    Public Shared Property FilterDoiTuongTheoDonViCriteria As String
        Get
            If FilterDoiTuongTheoDonVi Then
                m_FilterDoiTuongTheoDonViCriteria = $"(ISNULL(ID_DV,0) = 0 Or ID_DV = {SessionHelper.ID_DV})"
            Else
                m_FilterDoiTuongTheoDonViCriteria = String.Empty
            End If
            Return m_FilterDoiTuongTheoDonViCriteria
        End Get
        Set(value As String)
            m_FilterDoiTuongTheoDonViCriteria = value
        End Set
    End Property
    Private Shared m_FilterCongTrinhTheoDoiTuongSetting As String
    Private Shared m_FilterCongTrinhTheoDoiTuong As Boolean
    ''' <summary>
    ''' Same lazy pattern as FilterDoiTuongTheoDonVi, but with its own setting key and its own
    ''' cached text.
    ''' </summary>
    Public Shared Property FilterCongTrinhTheoDoiTuong As Boolean
        Get
            If m_FilterCongTrinhTheoDoiTuongSetting Is Nothing Then
                m_FilterCongTrinhTheoDoiTuongSetting = Db.GetSysSetting("SYSTEM", "FilterCongTrinhTheoDoiTuong", "Enabled", 0, "Bật chế độ lọc đối tượng theo đơn vị đang hạch toán")
                m_FilterCongTrinhTheoDoiTuong = m_FilterCongTrinhTheoDoiTuongSetting.AsBool(False)
            End If
            Return m_FilterCongTrinhTheoDoiTuong
        End Get
        Set(value As Boolean)
            m_FilterCongTrinhTheoDoiTuong = value
        End Set
    End Property

	''' <summary>
	''' Each flag adds a distinct power of two, so the sum is a bit mask from 0 to 1023; for example
	''' vật tư, sản phẩm and công cụ give 1 + 16 + 256 = 273, and all flags off give 0.
	''' </summary>
	Public Shared Function CalculateBIT_LOAI_NL(chkLA_VT As Boolean, chkLA_VTP As Boolean, chkLA_BTP As Boolean, chkLA_CTR As Boolean, chkLA_SP As Boolean, chkLA_HH As Boolean, chkLA_DV As Boolean, chkLA_TS As Boolean, chkLA_CC As Boolean, chkLA_HMCT As Boolean) As Integer
		''0.Tất cả;1. Là vật tư, 2. Là vật tư phụ,  4.Là bán thành phẩm,  8. Là công trình,  16. Là sản phẩm, 32.Là hàng hóa, 64.Là dịch vụ,  128 Là tài sản, 256 Là công cụ, 512 Là HMCT
		Dim bitLoai_NL As Integer = 0
		If chkLA_VT Then bitLoai_NL += 1
		If chkLA_VTP Then bitLoai_NL += 2
		If chkLA_BTP Then bitLoai_NL += 4
		If chkLA_CTR Then bitLoai_NL += 8
		If chkLA_SP Then bitLoai_NL += 16
		If chkLA_HH Then bitLoai_NL += 32
		If chkLA_DV Then bitLoai_NL += 64
		If chkLA_TS Then bitLoai_NL += 128
		If chkLA_CC Then bitLoai_NL += 256
		If chkLA_HMCT Then bitLoai_NL += 512
		Return bitLoai_NL
	End Function

	''' <summary>
	''' Binds the fixed pricing-method table built by LoadPPTinhGia, showing TEN_CTG and storing
	''' ID_CTG.
	''' </summary>
	Public Shared Sub LoadCachTinhGiaToCombo(oComboBox As ComboListControl)
		Dim dataPP As DataTable = LoadPPTinhGia()
		oComboBox.DisplayMember = "TEN_CTG"
		oComboBox.ValueMember = "ID_CTG"
		oComboBox.SetupDataSource(dataPP, "TEN_CTG", "ID_CTG")
		' No row has ID_CTG -1, so the combo starts with no pricing method selected.
		oComboBox.SelectedValue = -1
		oComboBox.SelectedValue = -1
	End Sub
	''' <summary>
	''' ID_CTG values are set by hand and rows are added in the order 0, 2, 3, 4, 5, 1, so
	''' GIA_THUC_TE_DICH_DANH appears last in a bound list; MA_CTG holds the enum value and TEN_CTG
	''' its member name.
	''' </summary>
	Public Shared Function LoadPPTinhGia() As DataTable
		Dim dtCachTinh = New DataTable("PPTinhGia")
		dtCachTinh.Columns.Add("ID_CTG", GetType(Integer))
		dtCachTinh.Columns.Add("MA_CTG", GetType(Integer))
		dtCachTinh.Columns.Add("TEN_CTG", GetType(String))
		Dim rowddataGia As DataRow
		rowddataGia = dtCachTinh.NewRow()
		rowddataGia("ID_CTG") = 0
		rowddataGia("MA_CTG") = ePPTinhGia.BINH_QUAN_CA_KY
		rowddataGia("TEN_CTG") = ePPTinhGia.BINH_QUAN_CA_KY.ToString()
		dtCachTinh.Rows.Add(rowddataGia)


		rowddataGia = dtCachTinh.NewRow()
		rowddataGia("ID_CTG") = 2
		rowddataGia("MA_CTG") = ePPTinhGia.BINH_QUAN_LIEN_HOAN
		rowddataGia("TEN_CTG") = ePPTinhGia.BINH_QUAN_LIEN_HOAN.ToString()
		dtCachTinh.Rows.Add(rowddataGia)

		rowddataGia = dtCachTinh.NewRow()
		rowddataGia("ID_CTG") = 3
		rowddataGia("MA_CTG") = ePPTinhGia.NHAP_TRUOC_XUAT_TRUOC
		rowddataGia("TEN_CTG") = ePPTinhGia.NHAP_TRUOC_XUAT_TRUOC.ToString()
		dtCachTinh.Rows.Add(rowddataGia)

		rowddataGia = dtCachTinh.NewRow()
		rowddataGia("ID_CTG") = 4
		rowddataGia("MA_CTG") = ePPTinhGia.NHAP_SAU_XUAT_TRUOC
		rowddataGia("TEN_CTG") = ePPTinhGia.NHAP_SAU_XUAT_TRUOC.ToString()
		dtCachTinh.Rows.Add(rowddataGia)

		rowddataGia = dtCachTinh.NewRow()
		rowddataGia("ID_CTG") = 5
		rowddataGia("MA_CTG") = ePPTinhGia.HANG_TON_CUOI_KY
		rowddataGia("TEN_CTG") = ePPTinhGia.HANG_TON_CUOI_KY.ToString()
		dtCachTinh.Rows.Add(rowddataGia)

		rowddataGia = dtCachTinh.NewRow()
		rowddataGia("ID_CTG") = 1
		rowddataGia("MA_CTG") = ePPTinhGia.GIA_THUC_TE_DICH_DANH
		rowddataGia("TEN_CTG") = ePPTinhGia.GIA_THUC_TE_DICH_DANH.ToString()
		dtCachTinh.Rows.Add(rowddataGia)

		Return dtCachTinh
	End Function
	''' <summary>
	''' ID_LOAI_NL runs 0 to 10 in list order and is not the bit value used by CalculateBIT_LOAI_NL;
	''' for example LA_SP is 4 here but adds 16 there, and LA_CTR is 5 here but 8 there.
	''' </summary>
	Public Shared Function LoadLoaiNguonLuc() As DataTable
		Dim dt = New DataTable("LoaiNguonLuc")
		dt.Columns.Add("ID_LOAI_NL", GetType(Integer))
		dt.Columns.Add("MA_LOAI_NL", GetType(String))
		dt.Columns.Add("TEN_LOAI_NL", GetType(String))
		' ITEM_TYPE only takes the values 1, 2, 4 and 8 in the rows below, so several resource
		' types share one value.
		dt.Columns.Add("ITEM_TYPE", GetType(Byte))
		Dim rowdData As DataRow
		rowdData = dt.NewRow()
		rowdData("ID_LOAI_NL") = 0
		rowdData("MA_LOAI_NL") = "ALL"
		rowdData("TEN_LOAI_NL") = "0.Tất cả"
		rowdData("ITEM_TYPE") = 1
		dt.Rows.Add(rowdData)

		rowdData = dt.NewRow()
		rowdData("ID_LOAI_NL") = 1
		rowdData("MA_LOAI_NL") = "LA_VT"
		rowdData("TEN_LOAI_NL") = "1.Là vật tư"
		rowdData("ITEM_TYPE") = 1
		dt.Rows.Add(rowdData)

		rowdData = dt.NewRow()
		rowdData("ID_LOAI_NL") = 2
		rowdData("MA_LOAI_NL") = "LA_VTP"
		rowdData("TEN_LOAI_NL") = "2.Là vật tư phụ"
		rowdData("ITEM_TYPE") = 1
		dt.Rows.Add(rowdData)

		rowdData = dt.NewRow()
		rowdData("ID_LOAI_NL") = 3
		rowdData("MA_LOAI_NL") = "LA_BTP"
		rowdData("TEN_LOAI_NL") = "3.Là bán thành phẩm"
		rowdData("ITEM_TYPE") = 2
		dt.Rows.Add(rowdData)

		rowdData = dt.NewRow()
		rowdData("ID_LOAI_NL") = 4
		rowdData("MA_LOAI_NL") = "LA_SP"
		rowdData("TEN_LOAI_NL") = "4.Là sản phẩm"
		rowdData("ITEM_TYPE") = 4
		dt.Rows.Add(rowdData)

		rowdData = dt.NewRow()
		rowdData("ID_LOAI_NL") = 5
		rowdData("MA_LOAI_NL") = "LA_CTR"
		rowdData("TEN_LOAI_NL") = "5.Là công trình"
		rowdData("ITEM_TYPE") = 4
		dt.Rows.Add(rowdData)

		rowdData = dt.NewRow()
		rowdData("ID_LOAI_NL") = 6
		rowdData("MA_LOAI_NL") = "LA_HH"
		rowdData("TEN_LOAI_NL") = "6.Là hàng hóa"
		rowdData("ITEM_TYPE") = 4
		dt.Rows.Add(rowdData)

		rowdData = dt.NewRow()
		rowdData("ID_LOAI_NL") = 7
		rowdData("MA_LOAI_NL") = "LA_DV"
		rowdData("TEN_LOAI_NL") = "7.Là dịch vụ"
		rowdData("ITEM_TYPE") = 4
		dt.Rows.Add(rowdData)

		rowdData = dt.NewRow()
		rowdData("ID_LOAI_NL") = 8
		rowdData("MA_LOAI_NL") = "LA_TS"
		rowdData("TEN_LOAI_NL") = "8.Là tài sản"
		rowdData("ITEM_TYPE") = 8
		dt.Rows.Add(rowdData)

		rowdData = dt.NewRow()
		rowdData("ID_LOAI_NL") = 9
		rowdData("MA_LOAI_NL") = "LA_CC"
		rowdData("TEN_LOAI_NL") = "9.Là công cụ"
		rowdData("ITEM_TYPE") = 4
		dt.Rows.Add(rowdData)

		rowdData = dt.NewRow()
		rowdData("ID_LOAI_NL") = 10
		rowdData("MA_LOAI_NL") = "LA_HMCT"
		rowdData("TEN_LOAI_NL") = "10.Là hạng mục công trình"
		rowdData("ITEM_TYPE") = 2
		dt.Rows.Add(rowdData)

		Return dt
	End Function
	''' <summary>
	''' ControlObject is typed Object, so IsBusy, FillAsTree, SelectionMode and SelectItem are
	''' resolved at run time and the passed control must expose all of them.
	''' </summary>
	Public Shared Function LoadTreeUserRightDonVi(ControlObject As Object, Optional ByRef _ShowColumns As String = "MA_DV: Mã đơn vị;TEN_DV: Tên đơn vị") As DataTable
		Try
			If _ShowColumns = "" Then
				_ShowColumns = "MA_DV: Mã đơn vị;TEN_DV: Tên đơn vị;MS_THUE: Mã số thuế;DIA_CHI: Địa chỉ"
			End If

            Dim _DT As DataTable

            ' Loads every column of the units the current user has rights to; unlike LoadTreeDonVi
            ' this table is read fresh on each call and not cached.
            _DT = New DonViClass().LoadTable(DonViClass.LoadingEnum.UserRight, "*")


            ControlObject.IsBusy = True
			' The tree is built from ID_DV and ID_DV_ME with the fixed column list for code and
			' name, sorted by MA_DV.
			ControlObject.FillAsTree(_DT, "MA_DV:Mã đơn vị,TEN_DV:Tên đơn vị", "MA_DV", "ID_DV", "ID_DV_ME", 0)

			ControlObject.SelectionMode = SelectionModeEnum.Default
			ControlObject.IsBusy = False
			' After filling, the node of the session's current unit is selected, looked up by
			' ID_DV.
			ControlObject.SelectItem(SessionHelper.ID_DV, "ID_DV")

			Return _DT
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
		End Try
	End Function
	Public Shared Function LoadTreeDonVi(ControlObject As Object, Optional ByRef _ShowColumns As String = "MA_DV: Mã đơn vị;TEN_DV: Tên đơn vị") As DataTable
		Try
			If _ShowColumns = "" Then
				_ShowColumns = "MA_DV: Mã đơn vị;TEN_DV: Tên đơn vị;MS_THUE: Mã số thuế;DIA_CHI: Địa chỉ"
			End If

			Dim strSQL As String = ""

			strSQL = "SELECT *  FROM dbo.fnDonViTreeFull(0) ORDER BY MA_DV,TEN_DV"

			Dim _DT As DataTable = Nothing

			Dim tableName As String = "bit1DonVi"
			Dim cacheKey As String = tableName & "loadTreeDonVi"
			' A non-zero result from CompareChanged means the table changed since the last commit
			' for this key, so the data is reloaded, cached and the key committed; otherwise the
			' cached copy is used, reloading it in the same way if the cache no longer holds it.
			If Db.CompareChanged(cacheKey, tableName) <> 0 Then
				_DT = Db.LoadTable(strSQL, False)
				DefaultCache.SetCache(cacheKey, _DT)
				DefaultCache.CommitChanged(cacheKey)
			Else
				_DT = DefaultCache.GetCache(cacheKey)
				If _DT Is Nothing Then
					_DT = Db.LoadTable(strSQL, False)
					DefaultCache.SetCache(cacheKey, _DT)
					DefaultCache.CommitChanged(cacheKey)
				End If
			End If

			If Not _DT Is Nothing Then
				' The cached table object can be returned to several callers, so any row filter
				' left on its shared default view is cleared before the tree is filled.
				_DT.DefaultView.RowFilter = ""
			End If

			ControlObject.IsBusy = True
			ControlObject.FillAsTree(_DT, "MA_DV:Mã đơn vị,TEN_DV:Tên đơn vị", "MA_DV", "ID_DV", "ID_DV_ME", 0)

			ControlObject.SelectionMode = SelectionModeEnum.Default
			ControlObject.IsBusy = False
			ControlObject.SelectItem(SessionHelper.ID_DV, "ID_DV")

			Return _DT
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
		End Try
		Return Nothing
	End Function

	''' <summary>
	''' Periods are ordered by end date and then code, so the earliest-ending period comes first.
	''' </summary>
	Public Shared Function LoadKyKeToan() As DataTable

        Try
            Return Db.LoadTable("SELECT *  FROM dbo.bit1KyKeToan ORDER BY DEN_NGAY,MA_KKT", False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return Nothing

    End Function

    ''' <summary>
    ''' The returned table is the one bound to the combo; the default column list shows period code,
    ''' financial year and note.
    ''' </summary>
    Public Shared Function LoadComboKyKeToan(_ControlObject As ComboListControl, Optional _DisplayMember As String = "MA_KKT", Optional _ValueMember As String = "ID_KKT", Optional ByRef _ShowColumns As String = "MA_KKT: Kỳ kế toán;NAM_TC: Năm tài chính;GHI_CHU: Ghi chú") As DataTable
        Try
            If _ShowColumns = "" Then
				_ShowColumns = "MA_KKT: Kỳ kế toán;NAM_TC: Năm tài chính;GHI_CHU: Ghi chú"
            End If
            Dim _DT As DataTable
            _DT = DictionaryHelper.LoadKyKeToan

            _ControlObject.SetupDataSource(_DT, _ShowColumns, _DisplayMember, _ValueMember)

            If _DT.Rows.Count > 0 Then
                ' The filter is the DANG_HT column on its own, which keeps rows whose DANG_HT is
                ' true; the newest DEN_NGAY among them is chosen, e.g. two flagged periods ending
                ' in March and June select the June one.
                Dim _sRow As DataRow() = _DT.Select("DANG_HT", "DEN_NGAY DESC")
                If _sRow.Length > 0 Then
                    _ControlObject.SelectedValue = _sRow(0)(_ValueMember)
                Else
                    ' With no flagged period the first row is selected, which is the
                    ' earliest-ending period because of the load order.
                    _ControlObject.SelectedIndex = 0
                End If
            End If

            Return _DT
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return Nothing

    End Function
    ''' <summary>
    ''' When no column list is given, the display column is placed first so the dropdown's leading
    ''' column matches what the combo shows.
    ''' </summary>
    Public Shared Function LoadComboLoaiChungTu(_ControlObject As ComboListControl, _DisplayMember As String, _ValueMember As String, Optional ByRef _ShowColumns As String = "") As DataTable
		Try
			If _ShowColumns = "" Then
				If _DisplayMember = "TEN_LOAI_CT" Then
					_ShowColumns = "TEN_LOAI_CT: Tên loại chứng từ;MA_LOAI_CT: Mã loại chứng từ"
				Else
					_ShowColumns = "MA_LOAI_CT: Mã loại chứng từ;TEN_LOAI_CT: Tên loại chứng từ"
				End If
			End If

            Dim _DT As DataTable

            ' Loads the voucher-type rows through LoaiChungTuClass with its default arguments.
            _DT = New LoaiChungTuClass().LoadTable

            _ControlObject.SetupDataSource(_DT, _ShowColumns, _DisplayMember, _ValueMember)

			_ControlObject.Caption = "Chọn loại chứng từ"
			' Clearing the selection makes the user pick a voucher type explicitly instead of
			' getting the first row.
			_ControlObject.SelectedIndex = -1
			_ControlObject.SelectedIndex = -1

			Return _DT
		Catch ex As Exception
			LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
			ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
		End Try
		Return Nothing
	End Function
End Class
