' Maps named report variables onto fields and properties of the ReportInfo base class, and
' computes a balance summary: opening, period totals and closing for up to three value series
' (quantity, value and foreign-currency value). The string properties read their value through
' ReportVars.GetVar on each access and keep the result, while the Decimal properties have no
' storage of their own and pass straight to base-class fields. CalculateSummayBalance runs the
' steps in a fixed order: the opening balance, then closing values built from it, then accumulated
' values and detail summaries, and it runs them only once per instance. The opening balance comes
' from warehouse stock when TransactionType has the InKho flag, and from account opening balances
' otherwise. The closing value is the opening value plus the left-column total minus the
' right-column total, summed over ReportSourceSet. Exceptions are caught and their messages are
' added to Errors instead of being rethrown.
Option Explicit On
Option Strict On

Imports System.Data
Imports System.Data.SqlClient
Imports Newtonsoft
Imports Newtonsoft.Json
Imports C1.C1Excel
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Partial Public Class ReportsClass
    Inherits ReportInfo

#Region "Khai bao"

#End Region

#Region "Report Variables declare"
#End Region

#Region "Report Variables mapping"

    Public Property varTenNguoiLapPhieu() As String
        Get
            ' The getter reads the "TenNguoiLapPhieu" variable again on every access, passing the
            ' current field as both the second and third argument, and stores what comes back in
            ' the field, so a later read can replace a value that was assigned through the setter.
            m_TenNguoiLapPhieu = CType(ReportVars.GetVar("TenNguoiLapPhieu", m_TenNguoiLapPhieu, m_TenNguoiLapPhieu), String)
            Return m_TenNguoiLapPhieu
        End Get
        Set(ByVal Value As String)
            m_TenNguoiLapPhieu = Value
        End Set
    End Property

    Public Property varThuKho() As String
        Get
            ' The title-style properties (ThuKho, NguoiNhanHang, NguoiMuaHang, NguoiNopTien) pass
            ' ReportVars.KyGhiRoHoTen as the third argument, while the matching name properties
            ' pass their own field there.
            StorekeeperTitle = CType(ReportVars.GetVar("ThuKho", StorekeeperTitle, ReportVars.KyGhiRoHoTen), String)
            Return StorekeeperTitle
        End Get
        Set(ByVal Value As String)
            StorekeeperTitle = Value
        End Set
    End Property

    Public Property varTenThuKho() As String
        Get
            StorekeeperName = CType(ReportVars.GetVar("TenThuKho", StorekeeperName, StorekeeperName), String)
            Return StorekeeperName
        End Get
        Set(ByVal Value As String)
            StorekeeperName = Value
        End Set
    End Property

    Public Property varNguoiNhanHang() As String
        Get
            m_NguoiNhanHang = CType(ReportVars.GetVar("NguoiNhanHang", m_NguoiNhanHang, ReportVars.KyGhiRoHoTen), String)
            Return m_NguoiNhanHang
        End Get
        Set(ByVal Value As String)
            m_NguoiNhanHang = Value
        End Set
    End Property

    Public Property varTenNguoiNhanHang() As String
        Get
            m_TenNguoiNhanHang = CType(ReportVars.GetVar("TenNguoiNhanHang", m_TenNguoiNhanHang, m_TenNguoiNhanHang), String)
            Return m_TenNguoiNhanHang
        End Get
        Set(ByVal Value As String)
            m_TenNguoiNhanHang = Value
        End Set
    End Property

    Public Property varNguoiMuaHang() As String
        Get
            m_NguoiMuaHang = CType(ReportVars.GetVar("NguoiMuaHang", m_NguoiMuaHang, ReportVars.KyGhiRoHoTen), String)
            Return m_NguoiMuaHang
        End Get
        Set(ByVal Value As String)
            m_NguoiMuaHang = Value
        End Set
    End Property

    Public Property varTenNguoiMuaHang() As String
        Get
            m_TenNguoiMuaHang = CType(ReportVars.GetVar("TenNguoiMuaHang", m_TenNguoiMuaHang, m_TenNguoiMuaHang), String)
            Return m_TenNguoiMuaHang
        End Get
        Set(ByVal Value As String)
            m_TenNguoiMuaHang = Value
        End Set
    End Property

    Public Property varNguoiNopTien() As String
        Get
            m_NguoiNopTien = CType(ReportVars.GetVar("NguoiNopTien", m_NguoiNopTien, ReportVars.KyGhiRoHoTen), String)
            Return m_NguoiNopTien
        End Get
        Set(ByVal Value As String)
            m_NguoiNopTien = Value
        End Set
    End Property

    Public Property varTenNguoiNopTien() As String
        Get
            m_TenNguoiNopTien = CType(ReportVars.GetVar("TenNguoiNopTien", m_TenNguoiNopTien, m_TenNguoiNopTien), String)
            Return m_TenNguoiNopTien
        End Get
        Set(ByVal Value As String)
            m_TenNguoiNopTien = Value
        End Set
    End Property


    Public Property ExposeScriptObject() As Boolean
        Get
            Return m_ExposeScriptObject
        End Get
        Set(value As Boolean)
            m_ExposeScriptObject = value
        End Set
    End Property

    ''' <summary>
    ''' The subtitle is built lazily and only while mSubTitle is empty, so once built it stays
    ''' cached even if the codes or names change later; assigning an empty value through the setter
    ''' forces a rebuild on the next read.
    ''' </summary>
    Public Property varSubTitle() As String
        Get
            If DataHelper.IsEmpty(mSubTitle) Then
                ' For each dimension, code and name are joined with " - " when both exist,
                ' otherwise whichever one exists is used, and the dimension is skipped when both
                ' are empty; for example code 131 with name "Phải thu" gives "Tài khoản: 131 -
                ' Phải thu". Each part goes to Dialogs.AddString with a "; " plus line-break
                ' separator.
                If (Not DataHelper.IsEmpty(varMA_TK) And Not DataHelper.IsEmpty(varTEN_TK)) Then
                    Dialogs.AddString(mSubTitle, "Tài khoản: " & varMA_TK & " - " & varTEN_TK, "; " & vbCrLf)

                ElseIf Not DataHelper.IsEmpty(varTEN_TK) Then
                    Dialogs.AddString(mSubTitle, "Tài khoản: " & varTEN_TK, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varMA_TK) Then
                    Dialogs.AddString(mSubTitle, "Tài khoản: " & varMA_TK, "; " & vbCrLf)
                End If

                ' The same code/name rule repeats below for object, product, item, case, factor,
                ' warehouse and resource, in that fixed order, which sets the order of the parts
                ' in the subtitle.
                If (Not DataHelper.IsEmpty(varMA_DT) And Not DataHelper.IsEmpty(varTEN_DT)) Then
                    Dialogs.AddString(mSubTitle, "Đối tượng: " & varMA_DT & " - " & varTEN_DT, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varTEN_DT) Then
                    Dialogs.AddString(mSubTitle, "Đối tượng: " & varTEN_DT, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varMA_DT) Then
                    Dialogs.AddString(mSubTitle, "Đối tượng: " & varMA_DT, "; " & vbCrLf)
                End If

                If (Not DataHelper.IsEmpty(varMA_SP) And Not DataHelper.IsEmpty(varTEN_SP)) Then
                    Dialogs.AddString(mSubTitle, "Sản phẩm: " & varMA_SP & " - " & varTEN_SP, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varTEN_SP) Then
                    Dialogs.AddString(mSubTitle, "Sản phẩm: " & varTEN_SP, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varMA_SP) Then
                    Dialogs.AddString(mSubTitle, "Sản phẩm: " & varMA_SP, "; " & vbCrLf)
                End If

                If (Not DataHelper.IsEmpty(varMA_KM) And Not DataHelper.IsEmpty(varTEN_KM)) Then
                    Dialogs.AddString(mSubTitle, "Khoản mục: " & varMA_KM & " - " & varTEN_KM, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varTEN_KM) Then
                    Dialogs.AddString(mSubTitle, "Khoản mục: " & varTEN_KM, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varMA_KM) Then
                    Dialogs.AddString(mSubTitle, "Khoản mục: " & varMA_KM, "; " & vbCrLf)
                End If

                If (Not DataHelper.IsEmpty(varMA_VV) And Not DataHelper.IsEmpty(varTEN_VV)) Then
                    Dialogs.AddString(mSubTitle, "Vụ việc: " & varMA_VV & " - " & varTEN_VV, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varTEN_VV) Then
                    Dialogs.AddString(mSubTitle, "Vụ việc: " & varTEN_VV, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varMA_VV) Then
                    Dialogs.AddString(mSubTitle, "Vụ việc: " & varMA_VV, "; " & vbCrLf)
                End If

                If (Not DataHelper.IsEmpty(varMA_YTP) And Not DataHelper.IsEmpty(varTEN_YTP)) Then
                    Dialogs.AddString(mSubTitle, "Yếu tố: " & varMA_YTP & " - " & varTEN_YTP, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varTEN_YTP) Then
                    Dialogs.AddString(mSubTitle, "Yếu tố: " & varTEN_YTP, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varMA_YTP) Then
                    Dialogs.AddString(mSubTitle, "Yếu tố: " & varMA_YTP, "; " & vbCrLf)
                End If

                If (Not DataHelper.IsEmpty(varMA_KHO) And Not DataHelper.IsEmpty(varTEN_KHO)) Then
                    Dialogs.AddString(mSubTitle, "Kho: " & varMA_KHO & " - " & varTEN_KHO, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varTEN_KHO) Then
                    Dialogs.AddString(mSubTitle, "Kho: " & varTEN_KHO, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varMA_KHO) Then
                    Dialogs.AddString(mSubTitle, "Kho: " & varMA_KHO, "; " & vbCrLf)
                End If

                If (Not DataHelper.IsEmpty(varMA_NL) And Not DataHelper.IsEmpty(varTEN_NL)) Then
                    Dialogs.AddString(mSubTitle, "Nguồn lực: " & varMA_NL & " - " & varTEN_NL, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varTEN_NL) Then
                    Dialogs.AddString(mSubTitle, "Nguồn lực: " & varTEN_NL, "; " & vbCrLf)
                ElseIf Not DataHelper.IsEmpty(varMA_NL) Then
                    Dialogs.AddString(mSubTitle, "Nguồn lực: " & varMA_NL, "; " & vbCrLf)
                End If
            End If
            Return mSubTitle
        End Get
        Set(value As String)
            mSubTitle = value
        End Set
    End Property

    Public ReadOnly Property varSubTitleNgayThang() As String
        Get
            Dim ngaythang As String = String.Empty

            ' A year of 1900 or earlier, including an unset Date (Date.MinValue), counts as no
            ' date, so the text falls back to a from-only phrase, a to-only phrase, or an empty
            ' string when neither bound is set.
            If Me.varTU_NGAY.Year > 1900 And Me.varDEN_NGAY.Year > 1900 Then
                ngaythang = "Từ ngày " & Me.varTU_NGAY.ToShortDateString() & " đến ngày " & Me.varDEN_NGAY.ToShortDateString()
            ElseIf Me.varTU_NGAY.Year > 1900 Then
                ngaythang = "Từ ngày " & Me.varTU_NGAY.ToShortDateString()
            ElseIf Me.varDEN_NGAY.Year > 1900 Then
                ngaythang = "Đến ngày " & Me.varDEN_NGAY.ToShortDateString()
            Else
                ngaythang = String.Empty
            End If

            Return ngaythang
        End Get
    End Property

    'Các biến ngày tháng
    Public Property varTU_NGAY() As Date
        Get
            Return mTU_NGAY
        End Get
        Set(value As Date)
            mTU_NGAY = value
        End Set
    End Property

    Public Property varDEN_NGAY() As Date
        Get
            Return mDEN_NGAY
        End Get
        Set(value As Date)
            mDEN_NGAY = value
        End Set
    End Property

    ''' <summary>
    ''' The Decimal balance properties from here on are aliases for base-class fields, so writing
    ''' varPS_NO and similar properties changes the values that CalculateClosingValue reads and
    ''' writes.
    ''' </summary>
    Public Property varSOLUONG_DK As Decimal
        Get
            Return MyBase.OpeningValue0
        End Get
        Set(value As Decimal)
            MyBase.OpeningValue0 = value
        End Set
    End Property

    Public Property varDAU_KY As Decimal
        Get
            Return MyBase.OpeningValue
        End Get
        Set(value As Decimal)
            MyBase.OpeningValue = value
        End Set
    End Property

    Public Property varDAU_KY_NT As Decimal
        Get
            Return MyBase.OpeningValue2
        End Get
        Set(value As Decimal)
            MyBase.OpeningValue2 = value
        End Set
    End Property

    Public Property varPS_NO As Decimal
        Get
            Return MyBase.LeftColumnSummaryValue
        End Get
        Set(value As Decimal)
            MyBase.LeftColumnSummaryValue = value
        End Set
    End Property

    Public Property varPS_CO As Decimal
        Get
            Return MyBase.RightColumnSummaryValue
        End Get
        Set(value As Decimal)
            MyBase.RightColumnSummaryValue = value
        End Set
    End Property

    Public Property varPS_NO_NT As Decimal
        Get
            Return MyBase.LeftColumn2SummaryValue
        End Get
        Set(value As Decimal)
            MyBase.LeftColumn2SummaryValue = value
        End Set
    End Property

    Public Property varPS_CO_NT As Decimal
        Get
            Return MyBase.RightColumn2SummaryValue
        End Get
        Set(value As Decimal)
            MyBase.RightColumn2SummaryValue = value
        End Set
    End Property

    Public Property varCUOI_KY As Decimal
        Get
            Return MyBase.ClosingValue
        End Get
        Set(value As Decimal)
            MyBase.ClosingValue = value
        End Set
    End Property

    Public Property varCUOI_KY_NT As Decimal
        Get
            Return MyBase.ClosingValue2
        End Get
        Set(value As Decimal)
            MyBase.ClosingValue2 = value
        End Set
    End Property

    ''' <summary>
    ''' When there is no opening value, the stored row count is reset to 0 as a side effect of
    ''' reading, so the property reports 0 whatever was stored before.
    ''' </summary>
    Public ReadOnly Property SummaryBalanceRows As Int32
        Get
            If Not HasOpeningValue Then
                mSummaryBalanceRows = 0
            End If
            Return mSummaryBalanceRows
        End Get
    End Property

    ''' <summary>
    ''' Order matters: the closing values use the opening values computed first. The flag is set
    ''' only after all four steps, and once it is set later calls do nothing, so changing the inputs
    ''' afterwards does not recompute the summary through this method.
    ''' </summary>
    Private Sub CalculateSummayBalance()
        If Not m_SummaryBalanceCalculated Then
            CalculateOpeningValue()
            CalculateClosingValue()
            CalculateAccumulatedValue()
            SetSummaryInDetail()
            m_SummaryBalanceCalculated = True
        End If
    End Sub

    Private Sub CalculateOpeningValue()
        ' Without HasOpeningValue the opening fields are left as they are rather than zeroed, so
        ' the closing calculation starts from whatever those fields held.
        If HasOpeningValue Then
            Try
                If TransactionType.HasFlag(TransactionTypes.InKho) Then
                    ' Opening stock is the closing stock of the day before the start date; for
                    ' example a start on the first of a month asks CuoiKyKho for the last day of
                    ' the previous month. Date.MinValue is passed unchanged because AddDays(-1) on
                    ' it would throw ArgumentOutOfRangeException.
                    Dim nd As Date = If(varTU_NGAY = Date.MinValue, varTU_NGAY, varTU_NGAY.AddDays(-1))
                    Dim idKho As Integer = varID_KHO,
                        idNhomNguonLuc As Integer = varID_NHOM_NL,
                        idNguonLuc As Integer = varID_NL,
                        bitLoaiNguonLuc As Integer = varBIT_LOAI_NL,
                        idHopDong As Integer = varID_HDONG,
                        idLo As Integer = varID_LO,
                        idDonVi As Integer = varIdDonVi
                    ' With no start date no stock query runs, dtKho stays Nothing, and all three
                    ' opening series become 0 below.
                    Dim dtKho As DataTable = If(varTU_NGAY = Date.MinValue, Nothing, ReportHelper.CuoiKyKho(nd, idDonVi, idKho, idNguonLuc, bitLoaiNguonLuc, idNhomNguonLuc, idHopDong, idLo))
                    If dtKho IsNot Nothing Then
                        If ShowValue0 Then
                            ' Compute returns DBNull when the table has no rows, and the 0 passed
                            ' to DataHelper.GetValue is the fallback used here in place of a
                            ' missing sum.
                            varSOLUONG_DK = CDec(DataHelper.GetValue(dtKho.Compute("Sum(SO_LUONG)", ""), 0))
                            MyBase.OpeningValue0 = varSOLUONG_DK
                        Else
                            varSOLUONG_DK = 0
                            MyBase.OpeningValue0 = 0
                        End If

                        ' The money value is always summed, while quantity and foreign-currency
                        ' amounts are summed only when their series is shown and are forced to 0
                        ' otherwise.
                        MyBase.OpeningValue = CDec(DataHelper.GetValue(dtKho.Compute("Sum(TIEN)", ""), 0))
                        If ShowValue2 Then
                            MyBase.OpeningValue2 = CDec(DataHelper.GetValue(dtKho.Compute("Sum(TIEN_NT)", ""), 0))
                        Else
                            MyBase.OpeningValue2 = 0
                        End If

                    Else
                        MyBase.OpeningValue0 = 0
                        MyBase.OpeningValue = 0
                        MyBase.OpeningValue2 = 0
                    End If
                    ' Descriptions
                    LocaleHelper.TryGetLocalized("SoLuong", "Số lượng", Value0Description)
                    ' In warehouse mode each of the three series gets its own caption set; each
                    ' call passes a resource key, a Vietnamese fallback text and the description
                    ' property to fill.
                    LocaleHelper.TryGetLocalized("TonDauKy", "Tồn đầu kỳ", OpeningValue0Description)
                    LocaleHelper.TryGetLocalized("Nhap", "Nhập", LeftColumn0Description)
                    LocaleHelper.TryGetLocalized("Xuat", "Xuất", RightColumn0Description)
                    LocaleHelper.TryGetLocalized("TonCuoiKy", "Tồn cuối kỳ", ClosingValue0Description)
                    'Localized strings
                    LocaleHelper.TryGetLocalized("GiaTri", "Giá trị", ValueDescription)
                    LocaleHelper.TryGetLocalized("LuongDauKy", "Đầu kỳ", OpeningValueDescription)
                    LocaleHelper.TryGetLocalized("LuongNhap", "Lượng nhập", LeftColumnDescription)
                    LocaleHelper.TryGetLocalized("LuongXuat", "Lượng xuất", RightColumnDescription)
                    LocaleHelper.TryGetLocalized("LuongCuoiKy", "Tồn cuối kỳ", ClosingValueDescription)

                    LocaleHelper.TryGetLocalized("GiaTriNT", "Giá trị (NT)", Value2Description)
                    LocaleHelper.TryGetLocalized("TienDauKy", "Đầu kỳ", OpeningValue2Description)
                    LocaleHelper.TryGetLocalized("TienNhap", "Tiền nhập", LeftColumn2Description)
                    LocaleHelper.TryGetLocalized("TienXuat", "Tiền xuất", RightColumn2Description)
                    LocaleHelper.TryGetLocalized("TienTon", "Cuối kỳ", ClosingValue2Description)
                Else
                    ' Account mode: DauKyTaiKhoan is given the account code, the start date, the
                    ' unit and all dimension filters, and returns a Hashtable keyed by the name of
                    ' eLaySoDu.DK, with "_NT" appended for the foreign-currency amount.
                    Dim ht As Hashtable = ReportHelper.DauKyTaiKhoan(varMA_TK, varTU_NGAY, varIdDonVi, varID_DT, varID_SP, varID_KM, varID_VV, varID_YTP, varID_LO, varID_TT, varID_NHOM_DT, varID_NHOM_SP)
                    If ht IsNot Nothing Then
                        ' A missing key yields Nothing from the Hashtable, which Db.GetValue turns
                        ' into the 0 fallback.
                        MyBase.OpeningValue = Db.GetValue(Of Decimal)(ht(eLaySoDu.DK.ToString()), 0)
                        MyBase.OpeningValue2 = Db.GetValue(Of Decimal)(ht(eLaySoDu.DK.ToString & "_NT"), 0)
                    Else
                        MyBase.OpeningValue = 0
                        MyBase.OpeningValue2 = 0
                    End If

                    ' In account mode the quantity series reuses the debit and credit captions,
                    ' because here it carries no separate meaning.
                    LocaleHelper.TryGetLocalized("DauKy", "Đầu kỳ", Value0Description)
                    LocaleHelper.TryGetLocalized("PhatSinhNo", "PS Nợ", LeftColumn0Description)
                    LocaleHelper.TryGetLocalized("PhatSinhCo", "PS Có", RightColumn0Description)

                    LocaleHelper.TryGetLocalized("PhatSinhNo", "PS Nợ", LeftColumnDescription)
                    LocaleHelper.TryGetLocalized("PhatSinhCo", "PS Có", RightColumnDescription)

                    ' The sign decides the caption: positive is a debit opening and negative a
                    ' credit opening; at exactly zero the sign of LoaiPhatSinh decides, with
                    ' negative meaning credit. For example -500 gives "Đầu kỳ (Có)", and 0 with a
                    ' LoaiPhatSinh of 1 gives "Đầu kỳ (Nợ)".
                    If MyBase.OpeningValue > 0 Then
                        LocaleHelper.TryGetLocalized("DauKyNo", "Đầu kỳ (Nợ)", OpeningValueDescription)
                    ElseIf MyBase.OpeningValue < 0 Then
                        LocaleHelper.TryGetLocalized("DauKyCo", "Đầu kỳ (Có)", OpeningValueDescription)
                    ElseIf (LoaiPhatSinh < 0) Then
                        LocaleHelper.TryGetLocalized("DauKyCo", "Đầu kỳ (Có)", OpeningValueDescription)
                    Else
                        LocaleHelper.TryGetLocalized("DauKyNo", "Đầu kỳ (Nợ)", OpeningValueDescription)
                    End If
                    ' The quantity series takes the same opening caption as the value series, so
                    ' both show the same side.
                    OpeningValue0Description = OpeningValueDescription
                End If
            Catch ex As Exception
                ' Failures are recorded as messages only; any opening values assigned before the
                ' exception are kept.
                MyBase.Errors.Add(ex.Message)
            End Try
        End If

    End Sub


    Private Sub CalculateClosingValue()
        ' With no source, or a source that is neither a DataTable nor a DataView, closing values
        ' are not recomputed. The GetType() Is comparison needs an exact type match, so a class
        ' derived from DataTable also takes the Return path.
        If ReportSourceSet Is Nothing Then Return
        Try
            Dim dt As DataTable = Nothing
            If ReportSourceSet.[GetType]() Is GetType(DataTable) Then
                dt = CType(MyBase.ReportSourceSet, DataTable)
            ElseIf ReportSourceSet.[GetType]() Is GetType(DataView) Then
                ' For a DataView the sums run over the rows the view filters and shows.
                dt = CType(MyBase.ReportSourceSet, DataView).ToTable()
            Else
                Return
            End If


            Dim iC0, iC As Integer
            ' Each total is computed only when its column exists in the source; for a missing
            ' column the base summary value keeps whatever it held before, including values set
            ' through the varPS_* properties.
            If dt.Columns.IndexOf(LeftColumn0) >= 0 Then
                MyBase.LeftColumn0SummaryValue = CDec(DataHelper.GetValue(dt.Compute("SUM(" & LeftColumn0 & ")", ""), 0))
            End If
            If dt.Columns.IndexOf(RightColumn0) >= 0 Then
                MyBase.RightColumn0SummaryValue = CDec(DataHelper.GetValue(dt.Compute("SUM(" & RightColumn0 & ")", ""), 0))
            End If
            If dt.Columns.IndexOf(LeftColumn) >= 0 Then
                MyBase.LeftColumnSummaryValue = CDec(DataHelper.GetValue(dt.Compute("SUM(" & LeftColumn & ")", ""), 0))
            End If
            If dt.Columns.IndexOf(RightColumn) >= 0 Then
                MyBase.RightColumnSummaryValue = CDec(DataHelper.GetValue(dt.Compute("SUM(" & RightColumn & ")", ""), 0))
            End If

            iC0 = dt.Columns.IndexOf(LeftColumn2)
            If iC0 >= 0 Then
                MyBase.LeftColumn2SummaryValue = CDec(DataHelper.GetValue(dt.Compute("SUM(" & LeftColumn2 & ")", ""), 0))
            End If
            iC = dt.Columns.IndexOf(RightColumn2)
            If iC >= 0 Then
                MyBase.RightColumn2SummaryValue = CDec(DataHelper.GetValue(dt.Compute("SUM(" & RightColumn2 & ")", ""), 0))
            End If

            ' Every series uses the same rule: closing = opening + left total − right total. For
            ' example, opening 1,000 with a debit total of 300 and a credit total of 500 gives a
            ' closing of 800.
            MyBase.ClosingValue0 = MyBase.OpeningValue0 + MyBase.LeftColumn0SummaryValue - MyBase.RightColumn0SummaryValue
            MyBase.ClosingValue = MyBase.OpeningValue + MyBase.LeftColumnSummaryValue - MyBase.RightColumnSummaryValue
            MyBase.ClosingValue2 = MyBase.OpeningValue2 + MyBase.LeftColumn2SummaryValue - MyBase.RightColumn2SummaryValue

            ' Only account reports relabel the closing value by sign; warehouse reports keep the
            ' "Tồn cuối kỳ" captions set in CalculateOpeningValue.
            If Not TransactionType.HasFlag(TransactionTypes.InKho) Then
                ' The closing caption follows the same sign rule as the opening caption: positive
                ' is debit, negative is credit, and at zero the sign of LoaiPhatSinh decides.
                If MyBase.ClosingValue > 0 Then
                    LocaleHelper.TryGetLocalized("CuoiKyNo", "Cuối kỳ (Nợ)", ClosingValueDescription)
                ElseIf MyBase.ClosingValue < 0 Then
                    LocaleHelper.TryGetLocalized("CuoiKyCo", "Cuối kỳ (Có)", ClosingValueDescription)
                ElseIf LoaiPhatSinh < 0 Then
                    LocaleHelper.TryGetLocalized("CuoiKyCo", "Cuối kỳ (Có)", ClosingValueDescription)
                Else
                    LocaleHelper.TryGetLocalized("CuoiKyNo", "Cuối kỳ (Nợ)", ClosingValueDescription)
                End If
                ClosingValue0Description = ClosingValueDescription
            End If


        Catch ex As Exception
            ' As in the opening step, exceptions become messages in Errors, and any totals
            ' assigned before the failure are kept.
            MyBase.Errors.Add(ex.Message)
        End Try
    End Sub

#End Region


End Class
