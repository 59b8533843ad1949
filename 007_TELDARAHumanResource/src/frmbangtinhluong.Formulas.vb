' Turns salary formula text into literal values and fills the payroll grid for the month picked in
' dtpThang. ThayTheGiaTriCongThuc loads its lookup tables on first use, keeps them in form fields
' and reuses them on later calls. Its results also land in the revenue and pool fields.
' LoadDataPreviousMonthAll copies last month's payroll into grid rows that have no record for the
' chosen month, through LoadDataPreviousMonth. KiemTra_AnHienCot and LoadDataPreviousMonth both
' read an XML file under the startup folder, and both do so only when SaveAddSuccess is True.
Imports TELDARA.Controls.Core
Imports TELDARA.CoreLib
Imports TELDARA.ExcelHelper
Imports TELDARA.Report.Common
Imports System.IO
Imports TELDARA.LogManager
Imports TELDARA.OpenXML
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports TELDARA.HumanResource.clsTextProcess

Partial Public Class frmbangtinhluong
    Inherits FormBase16
#Region "Declare"
    ''' <summary>
    ''' Gate for the XML-driven helpers: while False, KiemTra_AnHienCot and LoadDataPreviousMonth
    ''' return without touching the grid.
    ''' </summary>
    Dim SaveAddSuccess As Boolean

    ''' <summary>
    ''' Gives the per-employee checks and loads for the chosen year and month used by
    ''' LoadDataPreviousMonthAll.
    ''' </summary>
    Dim dtBangTinhLuong_Data As bit2NhanSuBangLuong_v1
    ''' <summary>
    ''' Caches filled by ThayTheGiaTriCongThuc only while Nothing, so whatever _MaNS and month were
    ''' in effect on the first call decide their contents for all later calls.
    ''' </summary>
    Dim dtCongThuc As DataTable
    Dim dtQuyLuong As DataTable
    Dim dtDoanhthu_BP As DataTable
    Dim dtDoanhThuGoc As DataTable
    Dim dGiaLuong As DataTable
    '----------------------------------
    Dim PTVC As Double
    ''' <summary>
    ''' Reset to 0 at the start of every ThayTheGiaTriCongThuc call, then set only when the matching
    ''' table has rows, so an empty table leaves 0.
    ''' </summary>
    Dim ThuongNong As Double
    Dim CoHoiKD As Double
    Dim Doanhthu As Double
    Dim ThuongNong_NhomLinhDoanh As Double

#End Region

#Region "Function"
    ''' <summary>
    ''' Reads the XML file into a DataSet and walks its first table. For each row, the MaNS field
    ''' names a grid column: a flag of 0 hides it, and any other value shows it. The method returns
    ''' quietly when the folder or file is missing.
    ''' </summary>
    Public Sub KiemTra_AnHienCot()
        Dim strColName As String
        Dim dt As DataSet
        Dim idx As Integer

        If Not SaveAddSuccess Then Exit Sub
        strColName = Path.Combine(Application.StartupPath, "")
        dt = New DataSet
        If Not Directory.Exists(strColName) Then Exit Sub
        If Not File.Exists(Path.Combine(strColName, "")) Then Exit Sub
        dt.ReadXml(Path.Combine(strColName, ""))

        For idx = 0 To dt.Tables(0).Rows.Count - 1
            If dt.Tables(0).Rows(idx)("") = 0 Then
                C1Flex.Cols(dt.Tables(0).Rows(idx)(NameOf(bit2BangTinhLuong_v1.MaNS)).ToString).Visible = False
            Else
                C1Flex.Cols(dt.Tables(0).Rows(idx)(NameOf(bit2BangTinhLuong_v1.MaNS)).ToString).Visible = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Substitution runs in a fixed order: the salary group value, root revenue, salary pool,
    ''' department revenue, PTVC, then each formula code in dtCongThuc row order. Each Replace works
    ''' on text already changed by the earlier ones, so a code that appears inside an inserted value
    ''' is replaced too.
    ''' </summary>
    Private Function ThayTheGiaTriCongThuc(ByVal code As String, Optional ByVal _MaNS As Integer = 0) As String
        Dim strValue As String
        Dim strPTVC As String
        Dim i As Integer

        ThuongNong_NhomLinhDoanh = 0
        CoHoiKD = 0
        ThuongNong = 0
        Doanhthu = 0
        'Load CongThuc
        If dtCongThuc Is Nothing Then dtCongThuc = New bit1CongThucTinhLuong().LoadTable()
        If dtQuyLuong Is Nothing Then
            ' Date.DaysInMonth gives the day count of the picked month, for example 29 for month 2
            ' of a leap year.
            dtQuyLuong = New bit2QuyLuong().Load_QuyLuong_Thang(_MaNS, Date.DaysInMonth(Year(CDate(dtpThang.Value)), Month(CDate(dtpThang.Value))), Month(CDate(dtpThang.Value)), Year(CDate(dtpThang.Value)))
        End If
        'Nếu tính theo DT bp
        If dtDoanhthu_BP Is Nothing Then
            dtDoanhthu_BP = New clsHRM_Doanhthu_Bophan().Load_DoanhThu_Thang(_MaNS, Month(CDate(dtpThang.Value)), Year(CDate(dtpThang.Value)))
        End If
        'Nếu tính theo nhóm lĩnh doanh
        If dGiaLuong Is Nothing Then
            dGiaLuong = New clsHRM_DonGiaLuongMem().LoadTable_BP(_MaNS, Month(CDate(dtpThang.Value)), Year(CDate(dtpThang.Value)))
        End If
        'Nếu tính theo DT gốc
        If dtDoanhThuGoc Is Nothing Then
            dtDoanhThuGoc = New clsHRM_Doanhthu_Bophan().Load_DoanhThu_Goc(_MaNS, Month(CDate(dtpThang.Value)), Year(CDate(dtpThang.Value)))
        End If

        ' Only the first row of each table is read, and the value is kept both as text for the
        ' formula and as a Double in its field.
        If dGiaLuong.Rows.Count <> 0 Then
            strValue = CStr(dGiaLuong.Rows(0)(""))
            ThuongNong_NhomLinhDoanh = CDbl(strValue)
            code = code.Replace("", strValue)
        End If
        'Tong doanh thu phong
        If dtDoanhThuGoc.Rows.Count <> 0 Then
            strValue = CStr(dtDoanhThuGoc.Rows(0)("TongDoanhThu"))
            Doanhthu = CDbl(strValue)
            code = code.Replace("", strValue)
        End If
        If dtQuyLuong.Rows.Count <> 0 Then
            strValue = CStr(dtQuyLuong.Rows(0)(""))
            CoHoiKD = CDbl(strValue)
            code = code.Replace("", strValue)
        End If
        'Thuong nong
        If dtDoanhthu_BP.Rows.Count <> 0 Then
            strValue = CStr(dtDoanhthu_BP.Rows(0)("TongDoanhThu"))
            ThuongNong = CDbl(strValue)
            code = code.Replace("", strValue)
        End If
        ' Zero or negative PTVC is never substituted, so the formula keeps its placeholder.
        If PTVC > 0 Then
            strPTVC = CStr(PTVC)
            strPTVC = strPTVC.Replace("", "")
            code = code.Replace("", strPTVC)
        End If

        ' Each formula row maps its Ma code to the row's value. A code that is a prefix of a
        ' longer code can split it when the shorter one comes first.
        For i = 0 To dtCongThuc.Rows.Count - 1
            strValue = CStr(dtCongThuc.Rows(i)(""))
            code = code.Replace(CStr(dtCongThuc.Rows(i)(NameOf(bit2CongThucTinhLuong_v2.Ma))), strValue)
        Next

        Return code
    End Function

    ''' <summary>
    ''' For each row of the XML table, the MaNS field names a grid column in the given row. A False
    ''' flag writes 0 there, and otherwise the cell gets the same-named column from the first row of
    ''' dt, so dt needs at least one row.
    ''' </summary>
    Public Sub LoadDataPreviousMonth(ByVal row As Integer, ByVal dt As DataTable)
        Dim strTemp As String
        Dim tbl_nhansu As DataSet
        Dim i As Integer

        If Not SaveAddSuccess Then Exit Sub
        strTemp = Path.Combine(Application.StartupPath, "")
        tbl_nhansu = New DataSet
        If Not Directory.Exists(strTemp) Then Exit Sub
        If Not File.Exists(Path.Combine(strTemp, "")) Then Exit Sub
        tbl_nhansu.ReadXml(Path.Combine(strTemp, ""))

        For i = 0 To tbl_nhansu.Tables(0).Rows.Count - 1
            If tbl_nhansu.Tables(0).Rows(i)("") = False Then
                C1Flex(row, tbl_nhansu.Tables(0).Rows(i)(NameOf(bit2BangTinhLuong_v1.MaNS)).ToString) = 0
            Else
                C1Flex(row, tbl_nhansu.Tables(0).Rows(i)(NameOf(bit2BangTinhLuong_v1.MaNS)).ToString) = dt.Rows(0)(tbl_nhansu.Tables(0).Rows(i)(NameOf(bit2BangTinhLuong_v1.MaNS)).ToString)
            End If
        Next
    End Sub

#End Region

#Region "Variable Function"
    ''' <summary>
    ''' Starts at row 1, leaving row 0 untouched. A row with a saved record for the picked month is
    ''' skipped, so saved data is never overwritten, and so is a row with no previous-month record.
    ''' </summary>
    Private Sub LoadDataPreviousMonthAll()
        Dim dtPreviousMonth As DataTable
        Dim i As Integer

        For i = 1 To C1Flex.Rows.Count - 1
            If dtBangTinhLuong_Data.Exist(CInt(C1Flex(i, "")), Year(CDate(dtpThang.Value)), Month(CDate(dtpThang.Value))) Then
                Continue For
            End If
            If Not dtBangTinhLuong_Data.Exist_ThangTruoc(CInt(C1Flex(i, "")), Year(CDate(dtpThang.Value)), Month(CDate(dtpThang.Value))) Then
                Continue For
            End If
            dtPreviousMonth = dtBangTinhLuong_Data.Load_BangLuong_ThangTruoc(CInt(C1Flex(i, "")), Year(CDate(dtpThang.Value)), Month(CDate(dtpThang.Value)))
            LoadDataPreviousMonth(i, dtPreviousMonth)
        Next
    End Sub

    ''' <summary>
    ''' Returns False on every call.
    ''' </summary>
    Private Function KiemTraDuLieu() As Boolean

        Return False
    End Function

    Public Sub TotalsC1Grid(ByVal c1Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Totals1 As Integer, Optional StrTotals1 As String = "", Optional ByRef Totals2 As Integer = 0, Optional StrTotals2 As String = "", Optional ByRef Totals3 As Integer = 0, Optional StrTotals3 As String = "", Optional ByRef Totals4 As Integer = 0, Optional StrTotals4 As String = "", Optional ByRef Totals5 As Integer = 0, Optional StrTotals5 As String = "", Optional ByRef Totals6 As Integer = 0, Optional StrTotals6 As String = "", Optional ByRef Totals7 As Integer = 0, Optional StrTotals7 As String = "", Optional ByRef Totals8 As Integer = 0, Optional StrTotals8 As String = "", Optional ByRef Totals9 As Integer = 0, Optional StrTotals9 As String = "", Optional ByRef Totals10 As Integer = 0, Optional StrTotals10 As String = "",
                               Optional ByRef Totals11 As Integer = 0, Optional StrTotals11 As String = "", Optional ByRef Totals12 As Integer = 0, Optional StrTotals12 As String = "", Optional ByRef Totals13 As Integer = 0, Optional StrTotals13 As String = "", Optional ByRef Totals14 As Integer = 0, Optional StrTotals14 As String = "", Optional ByRef Totals15 As Integer = 0, Optional StrTotals15 As String = "",
                               Optional ByRef Totals16 As Integer = 0, Optional StrTotals16 As String = "", Optional ByRef Totals17 As Integer = 0, Optional StrTotals17 As String = "", Optional ByRef Totals18 As Integer = 0, Optional StrTotals18 As String = "", Optional ByRef Totals19 As Integer = 0, Optional StrTotals19 As String = "", Optional ByRef Totals20 As Integer = 0, Optional StrTotals20 As String = "", Optional ByRef Totals21 As Integer = 0, Optional StrTotals21 As String = "", Optional ByRef Totals22 As Integer = 0, Optional StrTotals22 As String = "")

    End Sub

#End Region

End Class
