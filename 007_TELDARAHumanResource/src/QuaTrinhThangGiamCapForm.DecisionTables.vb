' Partial-form helpers that turn rank-change history into display tables with Vietnamese column
' captions, plus a click handler that opens the decision-sorting person list for the current
' record. Empty text and missing values become DBNull in both builders. The builders return
' Nothing on missing or empty input, and the two count helpers read such a result as zero, so
' callers can size output without null checks.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports TELDARA.OpenXML
Imports C1.C1Excel
Imports TELDARA.ExcelHelper
Imports TELDARA.CoreLib.ListHelper

Partial Public Class QuaTrinhThangGiamCapForm
    Inherits FormBase16

    Private Sub dtgSapXepQuyetDinh_Click(sender As Object, e As EventArgs)
        ' The form is opened by its full type name, passing the form field m_ID_DT as the record
        ' id.
        Dim typeName As String = GetType(SapXepQuyetDinh_PersonList).FullName
        DataHelper.ShowDynamicForm(typeName, m_ID_DT, 0, 0)
    End Sub

    ''' <summary>
    ''' Builds a table of at most one row from the raise table (keyed by IDQuyetDinhThangCap), the
    ''' reduction table (keyed by ID) and the note in dr.
    ''' </summary>
    Private Function LayDTQuaTrinhThangGiamCap(ByVal dtQuaTrinhTang As DataTable, ByVal dtQuaTrinhGiam As DataTable, ByVal dr As DataRow) As DataTable
        If dtQuaTrinhTang Is Nothing Or dtQuaTrinhGiam Is Nothing Or dr Is Nothing Then
            Return Nothing
        End If
        ' Both source tables must hold at least one row; otherwise Nothing is returned rather than
        ' an empty table.
        If dtQuaTrinhTang.Rows.Count <= 0 Or dtQuaTrinhGiam.Rows.Count <= 0 Then
            Return Nothing
        End If

        Dim dtSapXep As New DataTable("t")
        Dim colSoQuyetDinh As DataColumn = New DataColumn("SoQuyetDinh", GetType(System.String))
        colSoQuyetDinh.Caption = "Số quyết định"
        Dim colTuNgay As DataColumn = New DataColumn("TuNgay", GetType(System.DateTime))
        colTuNgay.Caption = "Từ ngày"
        Dim colLoaiNghi As DataColumn = New DataColumn("LoaiNghi", GetType(System.String))
        colLoaiNghi.Caption = "Loại nghỉ"
        Dim colGhiChu As DataColumn = New DataColumn("GhiChu", GetType(System.String))
        colGhiChu.Caption = "Ghi chú"
        dtSapXep.Columns.AddRange(New DataColumn() {colSoQuyetDinh, colTuNgay, colLoaiNghi, colGhiChu})

        Dim lKeyTang() As DataColumn = New DataColumn() {dtQuaTrinhTang.Columns.Item("IDQuyetDinhThangCap")}
        Dim lKeyGiam() As DataColumn = New DataColumn() {dtQuaTrinhGiam.Columns.Item("ID")}
        ' This changes the caller's tables, and it throws if a key column holds duplicate or null
        ' values. Rows.Find below depends on these keys.
        dtQuaTrinhTang.PrimaryKey = lKeyTang
        dtQuaTrinhGiam.PrimaryKey = lKeyGiam

        ' When m_ID_DT is 0, the four-column table comes back with no rows.
        If m_ID_DT <> 0 Then
            Dim rowTang As DataRow = dtQuaTrinhTang.Rows.Find(m_ID_DT)
            ' The reduction row is looked up by m_ID_DV, not m_ID_DT. If either lookup finds
            ' nothing, the cells that come from it stay DBNull.
            Dim rowGiam As DataRow = dtQuaTrinhGiam.Rows.Find(m_ID_DV)
            Dim curQuaTrinh As DataRow = dtSapXep.NewRow()
            ' AndAlso skips the late-bound "" comparison when the value is DBNull, so an empty or
            ' missing decision number is stored as DBNull.
            curQuaTrinh("SoQuyetDinh") = If(rowTang IsNot Nothing AndAlso Not IsDBNull(rowTang("SoQuyetDinh")) AndAlso rowTang("SoQuyetDinh") <> "", rowTang("SoQuyetDinh"), DBNull.Value)
            curQuaTrinh("TuNgay") = If(rowTang IsNot Nothing AndAlso Not IsDBNull(rowTang("TuNgay")), rowTang("TuNgay"), DBNull.Value)
            curQuaTrinh("LoaiNghi") = If(rowGiam IsNot Nothing AndAlso Not IsDBNull(rowGiam("LoaiNghi")) AndAlso rowGiam("LoaiNghi") <> "", rowGiam("LoaiNghi"), DBNull.Value)
            ' The note is taken only from dr, so dr must contain a GhiChu column.
            curQuaTrinh("GhiChu") = IIf(Not IsDBNull(dr("GhiChu")) AndAlso dr("GhiChu") <> "", dr("GhiChu"), DBNull.Value)
            dtSapXep.Rows.Add(curQuaTrinh)
        End If

        Return dtSapXep
    End Function

    ''' <summary>
    ''' Copies every source row into a seven-column table. The source must expose all seven column
    ''' names, or the indexer throws.
    ''' </summary>
    Private Function LayDTQuaTrinhCap(ByVal dtDT As DataTable) As DataTable
        If dtDT Is Nothing Then
            Return Nothing
        End If
        If dtDT.Rows.Count <= 0 Then
            Return Nothing
        End If

        Dim dtSapXep As New DataTable("QuaTrinhCap")
        Dim colSoQuyetdinh As DataColumn = New DataColumn("SoQuyetDinh", GetType(System.String))
        colSoQuyetdinh.Caption = "Số quyết định"
        Dim colTuNgay As DataColumn = New DataColumn("TuNgay", GetType(System.DateTime))
        colTuNgay.Caption = "Từ ngày"
        Dim colChucVu As DataColumn = New DataColumn("ChucVu", GetType(System.String))
        colChucVu.Caption = "Chức vụ"
        Dim colPhongBan As DataColumn = New DataColumn("PhongBan", GetType(System.String))
        colPhongBan.Caption = "Phòng ban"
        Dim colLoaiNghiThai As DataColumn = New DataColumn("LoaiNghi", GetType(System.String))
        colLoaiNghiThai.Caption = "Loại nghỉ"
        Dim colDenNgay As DataColumn = New DataColumn("DenNgay", GetType(System.DateTime))
        colDenNgay.Caption = "Đến ngày"
        Dim colGhiChu As DataColumn = New DataColumn("GhiChu", GetType(System.String))
        colGhiChu.Caption = "Ghi chú"
        dtSapXep.Columns.AddRange(New DataColumn() {colSoQuyetdinh, colTuNgay, colChucVu, colPhongBan, colLoaiNghiThai, colDenNgay, colGhiChu})

        For Each rowDT As DataRow In dtDT.Rows
            Dim rowSapXep As DataRow = dtSapXep.NewRow()
            ' IIf evaluates both arms, but the AndAlso condition still skips the "" test on
            ' DBNull. For example, "" becomes DBNull, while "QD-01" is copied as-is.
            rowSapXep("SoQuyetDinh") = IIf(Not IsDBNull(rowDT("SoQuyetDinh")) AndAlso rowDT("SoQuyetDinh") <> "", rowDT("SoQuyetDinh"), DBNull.Value)
            ' Date columns are checked only for DBNull, because there is no empty-string case for
            ' them.
            rowSapXep("TuNgay") = IIf(Not IsDBNull(rowDT("TuNgay")), rowDT("TuNgay"), DBNull.Value)
            rowSapXep("ChucVu") = IIf(Not IsDBNull(rowDT("ChucVu")) AndAlso rowDT("ChucVu") <> "", rowDT("ChucVu"), DBNull.Value)
            rowSapXep("PhongBan") = IIf(Not IsDBNull(rowDT("PhongBan")) AndAlso rowDT("PhongBan") <> "", rowDT("PhongBan"), DBNull.Value)
            rowSapXep("LoaiNghi") = IIf(Not IsDBNull(rowDT("LoaiNghi")) AndAlso rowDT("LoaiNghi") <> "", rowDT("LoaiNghi"), DBNull.Value)
            rowSapXep("DenNgay") = IIf(Not IsDBNull(rowDT("DenNgay")), rowDT("DenNgay"), DBNull.Value)
            rowSapXep("GhiChu") = IIf(Not IsDBNull(rowDT("GhiChu")) AndAlso rowDT("GhiChu") <> "", rowDT("GhiChu"), DBNull.Value)
            dtSapXep.Rows.Add(rowSapXep)
        Next

        Return dtSapXep
    End Function

    ''' <summary>
    ''' Returns 0 for Nothing, matching the Nothing that the builders return on empty input.
    ''' </summary>
    Private Function GetColumnsCount(ByVal dtSapXep As DataTable) As Integer
        Dim i As Integer

        If dtSapXep IsNot Nothing Then
            i = dtSapXep.Columns.Count
        Else
            i = 0
        End If

        Return i
    End Function

    ''' <summary>
    ''' Returns 0 for Nothing. A built table can also have zero rows, for example when m_ID_DT is 0.
    ''' </summary>
    Private Function GetRowsCount(ByVal dtSapXep As DataTable) As Integer
        Dim i As Integer

        If dtSapXep IsNot Nothing Then
            i = dtSapXep.Rows.Count
        Else
            i = 0
        End If

        Return i
    End Function

End Class
