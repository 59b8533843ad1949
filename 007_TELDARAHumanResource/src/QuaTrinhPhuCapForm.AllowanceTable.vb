' Turns a source allowance table into a display table named "PhuCap" with a fixed set of 21 typed,
' captioned columns. The only method, GetPhuCapTable, builds the columns and then copies each
' source row into a new row. During the copy, database nulls and zero amounts both become DBNull,
' so unset and zero allowances look the same in the result. A null or empty input gives Nothing
' instead of an empty table.
Imports TELDARA.Common
Imports TELDARA.Common.Extensions
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class QuaTrinhPhuCapForm
    Inherits FormBase16

    ''' <summary>
    ''' Builds the result in two passes: first the column schema, then one copied row per source
    ''' row, in source order. The source table must contain every one of the 21 column names,
    ''' because the DataRow indexer throws for a name it cannot find.
    ''' </summary>
    Private Function GetPhuCapTable(ByVal e As DataTable) As DataTable
        Dim colPhuCapCoBan, colTrachNhiem, colChuyenCan, colSuPhuctap, colKiemnhiem, colCVQuantrong, colNghiemTrong, colChucVuCapDanh, colHetHan, colThuyenChuyenChucDanh, colHieuSuat, colHieuQua, colKeHoach, colCongCu, colThamNien, colTochuc, colViecKhac, colBenngoai, colTroCapKinhDoanh, colNoCuPhaiThu, colNhomDanhMuc As DataColumn
        ' Starts as Nothing so the early return below gives callers Nothing, not an empty table,
        ' and they must check for it.
        Dim dtResult As DataTable = Nothing

        ' A missing table and a table with zero rows are treated alike: no schema is built and
        ' Nothing is returned.
        If e Is Nothing OrElse e.Rows.Count <= 0 Then Return dtResult

        dtResult = New DataTable("PhuCap")

        ' The first column is the only one typed as Date. Its source value must therefore convert
        ' to a date, or the assignment in the loop fails.
        colPhuCapCoBan = New DataColumn(SqlConstNames.el_PhuCapCoBan, GetType(Date))
        colPhuCapCoBan.Caption = "Caption_PhuCapCoBan"
        ' This column and the 18 after it, up to the one for el_NoCuPhaiThu, are Decimal. Source
        ' values for them must convert to Decimal when they are stored.
        colTrachNhiem = New DataColumn(SqlConstNames.el_TrachNhiem, GetType(Decimal))
        colTrachNhiem.Caption = "Caption_TrachNhiem"
        colChuyenCan = New DataColumn(SqlConstNames.el_ChuyenCan, GetType(Decimal))
        colChuyenCan.Caption = "Caption_ChuyenCan"
        colSuPhuctap = New DataColumn(SqlConstNames.el_SuPhuctap, GetType(Decimal))
        colSuPhuctap.Caption = "Caption_SuPhuctap"
        colKiemnhiem = New DataColumn(SqlConstNames.el_Kiemnhiem, GetType(Decimal))
        colKiemnhiem.Caption = "Caption_Kiemnhiem"
        colCVQuantrong = New DataColumn(SqlConstNames.el_CVQuantrong, GetType(Decimal))
        colCVQuantrong.Caption = "Caption_CVQuantrong"
        colNghiemTrong = New DataColumn(SqlConstNames.el_NghiemTrong, GetType(Decimal))
        colNghiemTrong.Caption = "Caption_NghiemTrong"
        colChucVuCapDanh = New DataColumn(SqlConstNames.el_ChucVuCapDanh, GetType(Decimal))
        colChucVuCapDanh.Caption = "Caption_ChucVuCapDanh"
        colHetHan = New DataColumn(SqlConstNames.el_HetHan, GetType(Decimal))
        colHetHan.Caption = "Caption_HetHan"
        colThuyenChuyenChucDanh = New DataColumn(SqlConstNames.el_ThuyenChuyenChucDanh, GetType(Decimal))
        colThuyenChuyenChucDanh.Caption = "Caption_ThuyenChuyenChucDanh"
        colHieuSuat = New DataColumn(SqlConstNames.el_HieuSuat, GetType(Decimal))
        colHieuSuat.Caption = "Caption_HieuSuat"
        colHieuQua = New DataColumn(SqlConstNames.el_HieuQua, GetType(Decimal))
        colHieuQua.Caption = "Caption_HieuQua"
        colKeHoach = New DataColumn(SqlConstNames.el_KeHoach, GetType(Decimal))
        colKeHoach.Caption = "Caption_KeHoach"
        colCongCu = New DataColumn(SqlConstNames.el_CongCu, GetType(Decimal))
        colCongCu.Caption = "Caption_CongCu"
        colThamNien = New DataColumn(SqlConstNames.el_ThamNien, GetType(Decimal))
        colThamNien.Caption = "Caption_ThamNien"
        colTochuc = New DataColumn(SqlConstNames.el_Tochuc, GetType(Decimal))
        colTochuc.Caption = "Caption_Tochuc"
        colViecKhac = New DataColumn(SqlConstNames.el_ViecKhac, GetType(Decimal))
        colViecKhac.Caption = "Caption_ViecKhac"
        colBenngoai = New DataColumn(SqlConstNames.el_Benngoai, GetType(Decimal))
        colBenngoai.Caption = "Caption_Benngoai"
        colTroCapKinhDoanh = New DataColumn(SqlConstNames.el_TroCapKinhDoanh, GetType(Decimal))
        colTroCapKinhDoanh.Caption = "Caption_TroCapKinhDoanh"
        colNoCuPhaiThu = New DataColumn(SqlConstNames.el_NoCuPhaiThu, GetType(Decimal))
        colNoCuPhaiThu.Caption = "Caption_NoCuPhaiThu"
        ' The last column is the only String column. It is compared with "" in the loop, not with
        ' zero.
        colNhomDanhMuc = New DataColumn(SqlConstNames.itm_NhomDanhMuc, GetType(String))
        colNhomDanhMuc.Caption = "Caption_NhomDanhMuc"

        ' The array order sets the column order of the result: the Date column first, the 19
        ' Decimal columns, then the String column.
        dtResult.Columns.AddRange(New DataColumn() {colPhuCapCoBan, colTrachNhiem, colChuyenCan, colSuPhuctap, colKiemnhiem, colCVQuantrong, colNghiemTrong, colChucVuCapDanh, colHetHan, colThuyenChuyenChucDanh, colHieuSuat, colHieuQua, colKeHoach, colCongCu, colThamNien, colTochuc, colViecKhac, colBenngoai, colTroCapKinhDoanh, colNoCuPhaiThu, colNhomDanhMuc})

        ' Each source row yields exactly one result row, so the row counts of input and output
        ' always match.
        For Each r As DataRow In e.Rows
            Dim newRow As DataRow = dtResult.NewRow

            ' The Date column is the only one copied without a zero check. A real value passes
            ' through unchanged, and DBNull stays DBNull.
            newRow(SqlConstNames.el_PhuCapCoBan) = IIf(Not IsDBNull(r(SqlConstNames.el_PhuCapCoBan)), r(SqlConstNames.el_PhuCapCoBan), DBNull.Value)
            ' Every Decimal column follows the same rule, shown here. A value is copied only if it
            ' is neither DBNull nor zero; otherwise DBNull is stored. For example, 150000 is
            ' copied as 150000, while 0 and DBNull both become DBNull. IIf evaluates both
            ' branches, but the AndAlso inside its condition means the comparison with 0 only runs
            ' on values already known not to be DBNull.
            newRow(SqlConstNames.el_TrachNhiem) = IIf(Not IsDBNull(r(SqlConstNames.el_TrachNhiem)) AndAlso r(SqlConstNames.el_TrachNhiem) <> 0, r(SqlConstNames.el_TrachNhiem), DBNull.Value)
            newRow(SqlConstNames.el_ChuyenCan) = IIf(Not IsDBNull(r(SqlConstNames.el_ChuyenCan)) AndAlso r(SqlConstNames.el_ChuyenCan) <> 0, r(SqlConstNames.el_ChuyenCan), DBNull.Value)
            newRow(SqlConstNames.el_SuPhuctap) = IIf(Not IsDBNull(r(SqlConstNames.el_SuPhuctap)) AndAlso r(SqlConstNames.el_SuPhuctap) <> 0, r(SqlConstNames.el_SuPhuctap), DBNull.Value)
            newRow(SqlConstNames.el_Kiemnhiem) = IIf(Not IsDBNull(r(SqlConstNames.el_Kiemnhiem)) AndAlso r(SqlConstNames.el_Kiemnhiem) <> 0, r(SqlConstNames.el_Kiemnhiem), DBNull.Value)
            newRow(SqlConstNames.el_CVQuantrong) = IIf(Not IsDBNull(r(SqlConstNames.el_CVQuantrong)) AndAlso r(SqlConstNames.el_CVQuantrong) <> 0, r(SqlConstNames.el_CVQuantrong), DBNull.Value)
            newRow(SqlConstNames.el_NghiemTrong) = IIf(Not IsDBNull(r(SqlConstNames.el_NghiemTrong)) AndAlso r(SqlConstNames.el_NghiemTrong) <> 0, r(SqlConstNames.el_NghiemTrong), DBNull.Value)
            newRow(SqlConstNames.el_ChucVuCapDanh) = IIf(Not IsDBNull(r(SqlConstNames.el_ChucVuCapDanh)) AndAlso r(SqlConstNames.el_ChucVuCapDanh) <> 0, r(SqlConstNames.el_ChucVuCapDanh), DBNull.Value)
            newRow(SqlConstNames.el_HetHan) = IIf(Not IsDBNull(r(SqlConstNames.el_HetHan)) AndAlso r(SqlConstNames.el_HetHan) <> 0, r(SqlConstNames.el_HetHan), DBNull.Value)
            newRow(SqlConstNames.el_ThuyenChuyenChucDanh) = IIf(Not IsDBNull(r(SqlConstNames.el_ThuyenChuyenChucDanh)) AndAlso r(SqlConstNames.el_ThuyenChuyenChucDanh) <> 0, r(SqlConstNames.el_ThuyenChuyenChucDanh), DBNull.Value)
            newRow(SqlConstNames.el_HieuSuat) = IIf(Not IsDBNull(r(SqlConstNames.el_HieuSuat)) AndAlso r(SqlConstNames.el_HieuSuat) <> 0, r(SqlConstNames.el_HieuSuat), DBNull.Value)
            newRow(SqlConstNames.el_HieuQua) = IIf(Not IsDBNull(r(SqlConstNames.el_HieuQua)) AndAlso r(SqlConstNames.el_HieuQua) <> 0, r(SqlConstNames.el_HieuQua), DBNull.Value)
            newRow(SqlConstNames.el_KeHoach) = IIf(Not IsDBNull(r(SqlConstNames.el_KeHoach)) AndAlso r(SqlConstNames.el_KeHoach) <> 0, r(SqlConstNames.el_KeHoach), DBNull.Value)
            newRow(SqlConstNames.el_CongCu) = IIf(Not IsDBNull(r(SqlConstNames.el_CongCu)) AndAlso r(SqlConstNames.el_CongCu) <> 0, r(SqlConstNames.el_CongCu), DBNull.Value)
            newRow(SqlConstNames.el_ThamNien) = IIf(Not IsDBNull(r(SqlConstNames.el_ThamNien)) AndAlso r(SqlConstNames.el_ThamNien) <> 0, r(SqlConstNames.el_ThamNien), DBNull.Value)
            newRow(SqlConstNames.el_Tochuc) = IIf(Not IsDBNull(r(SqlConstNames.el_Tochuc)) AndAlso r(SqlConstNames.el_Tochuc) <> 0, r(SqlConstNames.el_Tochuc), DBNull.Value)
            newRow(SqlConstNames.el_ViecKhac) = IIf(Not IsDBNull(r(SqlConstNames.el_ViecKhac)) AndAlso r(SqlConstNames.el_ViecKhac) <> 0, r(SqlConstNames.el_ViecKhac), DBNull.Value)
            newRow(SqlConstNames.el_Benngoai) = IIf(Not IsDBNull(r(SqlConstNames.el_Benngoai)) AndAlso r(SqlConstNames.el_Benngoai) <> 0, r(SqlConstNames.el_Benngoai), DBNull.Value)
            newRow(SqlConstNames.el_TroCapKinhDoanh) = IIf(Not IsDBNull(r(SqlConstNames.el_TroCapKinhDoanh)) AndAlso r(SqlConstNames.el_TroCapKinhDoanh) <> 0, r(SqlConstNames.el_TroCapKinhDoanh), DBNull.Value)
            newRow(SqlConstNames.el_NoCuPhaiThu) = IIf(Not IsDBNull(r(SqlConstNames.el_NoCuPhaiThu)) AndAlso r(SqlConstNames.el_NoCuPhaiThu) <> 0, r(SqlConstNames.el_NoCuPhaiThu), DBNull.Value)
            ' The String column uses the same pattern, with "" in place of zero. An empty text and
            ' a database null both end up as DBNull.
            newRow(SqlConstNames.itm_NhomDanhMuc) = IIf(Not IsDBNull(r(SqlConstNames.itm_NhomDanhMuc)) AndAlso r(SqlConstNames.itm_NhomDanhMuc) <> "", r(SqlConstNames.itm_NhomDanhMuc), DBNull.Value)
            ' The row is added only after all 21 cells are set, so a failed conversion on any cell
            ' leaves that row out of the table.
            dtResult.Rows.Add(newRow)
        Next
        ' The result contains only the 21 listed columns. Any other columns of the source table
        ' are dropped.
        Return dtResult
    End Function

End Class
