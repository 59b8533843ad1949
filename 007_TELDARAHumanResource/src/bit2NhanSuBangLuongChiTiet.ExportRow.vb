' Copies the property values of a bit2NhanSuBangLuongChiTiet object into a DataRow the caller
' supplies, one named column per property, through its single method ExportToDR. Each of the 102
' assignments is guarded by a name lookup in the row's own table, so one object can fill tables
' that carry any subset of these columns. No state is kept between calls. The target table's
' schema alone decides which values are written, and writes happen in statement order.
Partial Public Class bit2NhanSuBangLuongChiTiet

    ''' <summary>
    ''' The row must not be Nothing, because every line dereferences _RowInfo.Table. ByRef never
    ''' matters here: the method never reassigns the parameter, it only writes into the row object
    ''' the caller already holds. If the row is already in a table, the writes move its RowState
    ''' from Unchanged to Modified. Setting a value on a deleted row throws.
    ''' </summary>
    Public Sub ExportToDR(ByRef _RowInfo As DataRow)
        ' IndexOf returns -1 for a name the table lacks, so that column is skipped silently. For
        ' example, a table with only ID and GHI_CHU columns gets exactly those two values, and the
        ' other 100 checks write nothing. Each name appears twice on its line, in the check and in
        ' the indexer, so renaming a column means changing both strings together.
        If _RowInfo.Table.Columns.IndexOf("ID") >= 0 Then _RowInfo("ID") = Me.ID
        If _RowInfo.Table.Columns.IndexOf("ID_DT") >= 0 Then _RowInfo("ID_DT") = Me.ID_DT
        If _RowInfo.Table.Columns.IndexOf("ID_BANG_LUONG") >= 0 Then _RowInfo("ID_BANG_LUONG") = Me.ID_BANG_LUONG
        If _RowInfo.Table.Columns.IndexOf("ID_BAC_LUONG") >= 0 Then _RowInfo("ID_BAC_LUONG") = Me.ID_BAC_LUONG
        If _RowInfo.Table.Columns.IndexOf("ID_NGACH_LUONG") >= 0 Then _RowInfo("ID_NGACH_LUONG") = Me.ID_NGACH_LUONG
        ' The CONG_ values are copied one by one as stored. CONG_LAM_THEM is written separately
        ' from CONG_LAM_THEM1 to CONG_LAM_THEM3, and nothing here derives one from the others.
        If _RowInfo.Table.Columns.IndexOf("CONG_CHUAN") >= 0 Then _RowInfo("CONG_CHUAN") = Me.CONG_CHUAN
        If _RowInfo.Table.Columns.IndexOf("CONG_LAM_THEM1") >= 0 Then _RowInfo("CONG_LAM_THEM1") = Me.CONG_LAM_THEM1
        If _RowInfo.Table.Columns.IndexOf("CONG_LAM_THEM2") >= 0 Then _RowInfo("CONG_LAM_THEM2") = Me.CONG_LAM_THEM2
        If _RowInfo.Table.Columns.IndexOf("CONG_LAM_THEM3") >= 0 Then _RowInfo("CONG_LAM_THEM3") = Me.CONG_LAM_THEM3
        If _RowInfo.Table.Columns.IndexOf("CONG_LAM_THEM") >= 0 Then _RowInfo("CONG_LAM_THEM") = Me.CONG_LAM_THEM
        If _RowInfo.Table.Columns.IndexOf("CONG_NGAY_NGHI") >= 0 Then _RowInfo("CONG_NGAY_NGHI") = Me.CONG_NGAY_NGHI
        If _RowInfo.Table.Columns.IndexOf("CONG_NGAY_LE") >= 0 Then _RowInfo("CONG_NGAY_LE") = Me.CONG_NGAY_LE
        If _RowInfo.Table.Columns.IndexOf("CONG_NGOAI_GIO") >= 0 Then _RowInfo("CONG_NGOAI_GIO") = Me.CONG_NGOAI_GIO
        If _RowInfo.Table.Columns.IndexOf("CONG_THUONG") >= 0 Then _RowInfo("CONG_THUONG") = Me.CONG_THUONG
        If _RowInfo.Table.Columns.IndexOf("CONG_PHAT") >= 0 Then _RowInfo("CONG_PHAT") = Me.CONG_PHAT
        If _RowInfo.Table.Columns.IndexOf("CONG_KHONG_LUONG") >= 0 Then _RowInfo("CONG_KHONG_LUONG") = Me.CONG_KHONG_LUONG
        If _RowInfo.Table.Columns.IndexOf("CONG_TRU_LUONG") >= 0 Then _RowInfo("CONG_TRU_LUONG") = Me.CONG_TRU_LUONG
        If _RowInfo.Table.Columns.IndexOf("CONG_TINH_LUONG") >= 0 Then _RowInfo("CONG_TINH_LUONG") = Me.CONG_TINH_LUONG
        ' Each value is assigned into a column whose DataType the table defines. If a property's
        ' value cannot be converted to that type, the assignment throws and every later line is
        ' skipped, so the row is left partly filled.
        If _RowInfo.Table.Columns.IndexOf("LUONG_CB") >= 0 Then _RowInfo("LUONG_CB") = Me.LUONG_CB
        If _RowInfo.Table.Columns.IndexOf("HE_SO_LUONG") >= 0 Then _RowInfo("HE_SO_LUONG") = Me.HE_SO_LUONG
        If _RowInfo.Table.Columns.IndexOf("MUC_LUONG") >= 0 Then _RowInfo("MUC_LUONG") = Me.MUC_LUONG
        If _RowInfo.Table.Columns.IndexOf("PTR_LUONG") >= 0 Then _RowInfo("PTR_LUONG") = Me.PTR_LUONG
        If _RowInfo.Table.Columns.IndexOf("NGAY_LUONG") >= 0 Then _RowInfo("NGAY_LUONG") = Me.NGAY_LUONG
        ' The wage amounts from here on are plain copies of the object's properties. Any total
        ' must already be computed on the object before export, because this method performs no
        ' arithmetic.
        If _RowInfo.Table.Columns.IndexOf("HE_SO_PHU_CAP") >= 0 Then _RowInfo("HE_SO_PHU_CAP") = Me.HE_SO_PHU_CAP
        If _RowInfo.Table.Columns.IndexOf("LUONG_SAN_PHAM") >= 0 Then _RowInfo("LUONG_SAN_PHAM") = Me.LUONG_SAN_PHAM
        If _RowInfo.Table.Columns.IndexOf("LUONG_LAM_THEM") >= 0 Then _RowInfo("LUONG_LAM_THEM") = Me.LUONG_LAM_THEM
        If _RowInfo.Table.Columns.IndexOf("TIEN_LUONG") >= 0 Then _RowInfo("TIEN_LUONG") = Me.TIEN_LUONG
        If _RowInfo.Table.Columns.IndexOf("THUONG_DU_AN") >= 0 Then _RowInfo("THUONG_DU_AN") = Me.THUONG_DU_AN
        If _RowInfo.Table.Columns.IndexOf("THUONG_NGAY_LE") >= 0 Then _RowInfo("THUONG_NGAY_LE") = Me.THUONG_NGAY_LE
        If _RowInfo.Table.Columns.IndexOf("THUONG_KHAC") >= 0 Then _RowInfo("THUONG_KHAC") = Me.THUONG_KHAC
        ' TIEN_THUONG is exported as stored, alongside THUONG_DU_AN, THUONG_NGAY_LE and
        ' THUONG_KHAC rather than as their sum. A caller that changes the parts must refresh it
        ' beforehand.
        If _RowInfo.Table.Columns.IndexOf("TIEN_THUONG") >= 0 Then _RowInfo("TIEN_THUONG") = Me.TIEN_THUONG
        If _RowInfo.Table.Columns.IndexOf("TIEN_HO_TRO") >= 0 Then _RowInfo("TIEN_HO_TRO") = Me.TIEN_HO_TRO
        If _RowInfo.Table.Columns.IndexOf("TIEN_CTP") >= 0 Then _RowInfo("TIEN_CTP") = Me.TIEN_CTP
        If _RowInfo.Table.Columns.IndexOf("TIEN_KHAC") >= 0 Then _RowInfo("TIEN_KHAC") = Me.TIEN_KHAC
        ' The PC_ group continues in fixed statement order. If the target table has a read-only
        ' column with one of these names, such as an expression column, its assignment throws and
        ' halts the export at that point.
        If _RowInfo.Table.Columns.IndexOf("PC_TIEN_AN") >= 0 Then _RowInfo("PC_TIEN_AN") = Me.PC_TIEN_AN
        If _RowInfo.Table.Columns.IndexOf("PC_DI_LAI") >= 0 Then _RowInfo("PC_DI_LAI") = Me.PC_DI_LAI
        If _RowInfo.Table.Columns.IndexOf("PC_DIEN_THOAI") >= 0 Then _RowInfo("PC_DIEN_THOAI") = Me.PC_DIEN_THOAI
        If _RowInfo.Table.Columns.IndexOf("PC_CHUC_VU") >= 0 Then _RowInfo("PC_CHUC_VU") = Me.PC_CHUC_VU
        If _RowInfo.Table.Columns.IndexOf("PC_TRACH_NHIEM") >= 0 Then _RowInfo("PC_TRACH_NHIEM") = Me.PC_TRACH_NHIEM
        If _RowInfo.Table.Columns.IndexOf("PC_KIEM_NHIEM") >= 0 Then _RowInfo("PC_KIEM_NHIEM") = Me.PC_KIEM_NHIEM
        If _RowInfo.Table.Columns.IndexOf("PC_DOC_HAI") >= 0 Then _RowInfo("PC_DOC_HAI") = Me.PC_DOC_HAI
        If _RowInfo.Table.Columns.IndexOf("PC_KHU_VUC") >= 0 Then _RowInfo("PC_KHU_VUC") = Me.PC_KHU_VUC
        If _RowInfo.Table.Columns.IndexOf("PC_THU_HUT") >= 0 Then _RowInfo("PC_THU_HUT") = Me.PC_THU_HUT
        If _RowInfo.Table.Columns.IndexOf("PC_THAM_NIEN") >= 0 Then _RowInfo("PC_THAM_NIEN") = Me.PC_THAM_NIEN
        If _RowInfo.Table.Columns.IndexOf("PC_DAC_THU") >= 0 Then _RowInfo("PC_DAC_THU") = Me.PC_DAC_THU
        If _RowInfo.Table.Columns.IndexOf("PC_CTP") >= 0 Then _RowInfo("PC_CTP") = Me.PC_CTP
        If _RowInfo.Table.Columns.IndexOf("PC_UU_DAI") >= 0 Then _RowInfo("PC_UU_DAI") = Me.PC_UU_DAI
        If _RowInfo.Table.Columns.IndexOf("PC_CHUYEN_CAN") >= 0 Then _RowInfo("PC_CHUYEN_CAN") = Me.PC_CHUYEN_CAN
        If _RowInfo.Table.Columns.IndexOf("PC_DIEU_CHINH") >= 0 Then _RowInfo("PC_DIEU_CHINH") = Me.PC_DIEU_CHINH
        If _RowInfo.Table.Columns.IndexOf("PC_NGOAI_GIO") >= 0 Then _RowInfo("PC_NGOAI_GIO") = Me.PC_NGOAI_GIO
        If _RowInfo.Table.Columns.IndexOf("PC_CA1") >= 0 Then _RowInfo("PC_CA1") = Me.PC_CA1
        If _RowInfo.Table.Columns.IndexOf("PC_CA2") >= 0 Then _RowInfo("PC_CA2") = Me.PC_CA2
        If _RowInfo.Table.Columns.IndexOf("PC_CA3") >= 0 Then _RowInfo("PC_CA3") = Me.PC_CA3
        If _RowInfo.Table.Columns.IndexOf("PC_KHAC") >= 0 Then _RowInfo("PC_KHAC") = Me.PC_KHAC
        ' PHU_CAP1 through PHU_CAP9 are numbered slots copied one-for-one. A table only needs the
        ' slots it uses, since each missing slot is skipped independently.
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP1") >= 0 Then _RowInfo("PHU_CAP1") = Me.PHU_CAP1
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP2") >= 0 Then _RowInfo("PHU_CAP2") = Me.PHU_CAP2
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP3") >= 0 Then _RowInfo("PHU_CAP3") = Me.PHU_CAP3
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP4") >= 0 Then _RowInfo("PHU_CAP4") = Me.PHU_CAP4
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP5") >= 0 Then _RowInfo("PHU_CAP5") = Me.PHU_CAP5
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP6") >= 0 Then _RowInfo("PHU_CAP6") = Me.PHU_CAP6
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP7") >= 0 Then _RowInfo("PHU_CAP7") = Me.PHU_CAP7
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP8") >= 0 Then _RowInfo("PHU_CAP8") = Me.PHU_CAP8
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP9") >= 0 Then _RowInfo("PHU_CAP9") = Me.PHU_CAP9
        ' TIEN_PHU_CAP is copied, not summed from the PC_ or PHU_CAP columns above, so it reflects
        ' whatever the object held at export time.
        If _RowInfo.Table.Columns.IndexOf("TIEN_PHU_CAP") >= 0 Then _RowInfo("TIEN_PHU_CAP") = Me.TIEN_PHU_CAP
        If _RowInfo.Table.Columns.IndexOf("TIEN_TAM_UNG") >= 0 Then _RowInfo("TIEN_TAM_UNG") = Me.TIEN_TAM_UNG
        If _RowInfo.Table.Columns.IndexOf("TIEN_GIAM_TRU") >= 0 Then _RowInfo("TIEN_GIAM_TRU") = Me.TIEN_GIAM_TRU
        ' TONG_LUONG and TONG_THU_NHAP come straight from the object, like every other total here.
        If _RowInfo.Table.Columns.IndexOf("TONG_LUONG") >= 0 Then _RowInfo("TONG_LUONG") = Me.TONG_LUONG
        If _RowInfo.Table.Columns.IndexOf("TONG_THU_NHAP") >= 0 Then _RowInfo("TONG_THU_NHAP") = Me.TONG_THU_NHAP
        ' Each insurance block follows the same CO_, PTR_ and TIEN_ pattern, with _DN variants for
        ' BHXH and BHYT only. Each of these columns is checked on its own, so a table may hold the
        ' TIEN_ amount without the matching CO_ or PTR_ column.
        If _RowInfo.Table.Columns.IndexOf("CO_BHXH") >= 0 Then _RowInfo("CO_BHXH") = Me.CO_BHXH
        If _RowInfo.Table.Columns.IndexOf("PTR_BHXH") >= 0 Then _RowInfo("PTR_BHXH") = Me.PTR_BHXH
        If _RowInfo.Table.Columns.IndexOf("TIEN_BHXH") >= 0 Then _RowInfo("TIEN_BHXH") = Me.TIEN_BHXH
        If _RowInfo.Table.Columns.IndexOf("PTR_BHXH_DN") >= 0 Then _RowInfo("PTR_BHXH_DN") = Me.PTR_BHXH_DN
        If _RowInfo.Table.Columns.IndexOf("TIEN_BHXH_DN") >= 0 Then _RowInfo("TIEN_BHXH_DN") = Me.TIEN_BHXH_DN
        If _RowInfo.Table.Columns.IndexOf("CO_BHYT") >= 0 Then _RowInfo("CO_BHYT") = Me.CO_BHYT
        If _RowInfo.Table.Columns.IndexOf("PTR_BHYT") >= 0 Then _RowInfo("PTR_BHYT") = Me.PTR_BHYT
        If _RowInfo.Table.Columns.IndexOf("TIEN_BHYT") >= 0 Then _RowInfo("TIEN_BHYT") = Me.TIEN_BHYT
        If _RowInfo.Table.Columns.IndexOf("PTR_BHYT_DN") >= 0 Then _RowInfo("PTR_BHYT_DN") = Me.PTR_BHYT_DN
        If _RowInfo.Table.Columns.IndexOf("TIEN_BHYT_DN") >= 0 Then _RowInfo("TIEN_BHYT_DN") = Me.TIEN_BHYT_DN
        If _RowInfo.Table.Columns.IndexOf("CO_BHTN") >= 0 Then _RowInfo("CO_BHTN") = Me.CO_BHTN
        If _RowInfo.Table.Columns.IndexOf("PTR_BHTN") >= 0 Then _RowInfo("PTR_BHTN") = Me.PTR_BHTN
        If _RowInfo.Table.Columns.IndexOf("TIEN_BHTN") >= 0 Then _RowInfo("TIEN_BHTN") = Me.TIEN_BHTN
        If _RowInfo.Table.Columns.IndexOf("CO_KPCD") >= 0 Then _RowInfo("CO_KPCD") = Me.CO_KPCD
        If _RowInfo.Table.Columns.IndexOf("PTR_KPCD") >= 0 Then _RowInfo("PTR_KPCD") = Me.PTR_KPCD
        If _RowInfo.Table.Columns.IndexOf("TIEN_KPCD") >= 0 Then _RowInfo("TIEN_KPCD") = Me.TIEN_KPCD
        ' The THUETN_ values are copied as stored, and the tax amount is not recalculated from the
        ' deduction columns.
        If _RowInfo.Table.Columns.IndexOf("CO_THUE_TN") >= 0 Then _RowInfo("CO_THUE_TN") = Me.CO_THUE_TN
        If _RowInfo.Table.Columns.IndexOf("PTR_THUE_TN") >= 0 Then _RowInfo("PTR_THUE_TN") = Me.PTR_THUE_TN
        If _RowInfo.Table.Columns.IndexOf("THUETN_TIEN_TINH_THUE") >= 0 Then _RowInfo("THUETN_TIEN_TINH_THUE") = Me.THUETN_TIEN_TINH_THUE
        If _RowInfo.Table.Columns.IndexOf("THUETN_GIAM_TRU_BAN_THAN") >= 0 Then _RowInfo("THUETN_GIAM_TRU_BAN_THAN") = Me.THUETN_GIAM_TRU_BAN_THAN
        If _RowInfo.Table.Columns.IndexOf("THUETN_SO_NGUOI_PHU_THUOC") >= 0 Then _RowInfo("THUETN_SO_NGUOI_PHU_THUOC") = Me.THUETN_SO_NGUOI_PHU_THUOC
        If _RowInfo.Table.Columns.IndexOf("THUETN_GIAM_TRU_PHU_THUOC") >= 0 Then _RowInfo("THUETN_GIAM_TRU_PHU_THUOC") = Me.THUETN_GIAM_TRU_PHU_THUOC
        If _RowInfo.Table.Columns.IndexOf("THUETN_TIEN_THUE") >= 0 Then _RowInfo("THUETN_TIEN_THUE") = Me.THUETN_TIEN_THUE
        ' TIEN_THUC_LINH is likewise written as the object holds it, with no check against the
        ' income, deduction and tax columns before it.
        If _RowInfo.Table.Columns.IndexOf("TIEN_THUC_LINH") >= 0 Then _RowInfo("TIEN_THUC_LINH") = Me.TIEN_THUC_LINH
        ' M1 through M9 are written only when the table defines columns with exactly these names,
        ' like every other property here.
        If _RowInfo.Table.Columns.IndexOf("M1") >= 0 Then _RowInfo("M1") = Me.M1
        If _RowInfo.Table.Columns.IndexOf("M2") >= 0 Then _RowInfo("M2") = Me.M2
        If _RowInfo.Table.Columns.IndexOf("M3") >= 0 Then _RowInfo("M3") = Me.M3
        If _RowInfo.Table.Columns.IndexOf("M4") >= 0 Then _RowInfo("M4") = Me.M4
        If _RowInfo.Table.Columns.IndexOf("M5") >= 0 Then _RowInfo("M5") = Me.M5
        If _RowInfo.Table.Columns.IndexOf("M6") >= 0 Then _RowInfo("M6") = Me.M6
        If _RowInfo.Table.Columns.IndexOf("M7") >= 0 Then _RowInfo("M7") = Me.M7
        If _RowInfo.Table.Columns.IndexOf("M8") >= 0 Then _RowInfo("M8") = Me.M8
        If _RowInfo.Table.Columns.IndexOf("M9") >= 0 Then _RowInfo("M9") = Me.M9
        ' GHI_CHU is the last write. When no earlier line throws, every column that exists in the
        ' table under one of these 102 names has been set by this point.
        If _RowInfo.Table.Columns.IndexOf("GHI_CHU") >= 0 Then _RowInfo("GHI_CHU") = Me.GHI_CHU
    End Sub

End Class
