' Copies one database row into this record's private fields. Each column is read by name and
' converted with the Visual Basic conversion functions CInt, CBool, CDate, CDec or CStr. A DBNull
' column gets a fixed default instead of being converted. The assignments run top to bottom in a
' single pass, so a failure part-way leaves earlier fields updated and later ones untouched. Any
' exception is logged and shown to the user rather than passed back to the caller.
Imports TELDARA.Extensions
Imports TELDARA.CoreSystem
Partial Public Class bit2QTrTangGiamLuong

#Region "Import"
    ''' <summary>
    ''' Import From Datarow
    ''' </summary>
    ''' <param name="drbit2QTrTangGiamLuong">Datarow import</param>
    Public Sub ImportFromDR(ByVal drbit2QTrTangGiamLuong As DataRow)
        ' The whole import sits in one Try. A missing column name, which makes DataRow.Item throw,
        ' or a value that cannot be converted ends the method at that column. Nothing after that
        ' line runs, and the object keeps whatever values it already had for the remaining fields.
        Try
            ' Each line follows the same pattern: test the column for DBNull first, since a
            ' conversion such as CInt(DBNull.Value) throws, then convert. This key column alone
            ' falls back to 0 explicitly. CInt rounds a fractional value to the nearest even
            ' integer at halves, so 7.5 becomes 8 and 6.5 becomes 6.
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("id_qttgl")) Then Me._id_qttgl = CInt(drbit2QTrTangGiamLuong.Item("id_qttgl")) Else Me._id_qttgl = 0
            ' Assigning Nothing gives the field type's default value: 0 for Integer, False for
            ' Boolean, zero for Decimal, or DateTime.MinValue. If the field is declared Nullable,
            ' it stays empty instead. Code reading these fields may therefore be unable to tell a
            ' null column from a stored zero or False.
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("id_dt")) Then Me._id_dt = CInt(drbit2QTrTangGiamLuong.Item("id_dt")) Else Me._id_dt = Nothing
            ' CBool maps any nonzero numeric column value to True and zero to False. A text column
            ' must hold something like "True", "False" or a number, otherwise the conversion
            ' throws and the Catch below handles it.
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("co_bhxh")) Then Me._co_bhxh = CBool(drbit2QTrTangGiamLuong.Item("co_bhxh")) Else Me._co_bhxh = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("co_bhyt")) Then Me._co_bhyt = CBool(drbit2QTrTangGiamLuong.Item("co_bhyt")) Else Me._co_bhyt = Nothing
            ' CDate takes a DateTime value directly. If the column holds text, it is parsed using
            ' the current culture, so the same string can give different dates under different
            ' regional settings.
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("ngay_tgl")) Then Me._ngay_tgl = CDate(drbit2QTrTangGiamLuong.Item("ngay_tgl")) Else Me._ngay_tgl = Nothing
            ' Text columns default to an empty string rather than Nothing, so callers can use
            ' these fields without a null check.
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("so_qd")) Then Me._so_qd = CStr(drbit2QTrTangGiamLuong.Item("so_qd")) Else Me._so_qd = ""
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("id_ngach_luong")) Then Me._id_ngach_luong = CInt(drbit2QTrTangGiamLuong.Item("id_ngach_luong")) Else Me._id_ngach_luong = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("id_bac_luong")) Then Me._id_bac_luong = CInt(drbit2QTrTangGiamLuong.Item("id_bac_luong")) Else Me._id_bac_luong = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("ngay_kqd")) Then Me._ngay_kqd = CDate(drbit2QTrTangGiamLuong.Item("ngay_kqd")) Else Me._ngay_kqd = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("nguoi_kqd")) Then Me._nguoi_kqd = CStr(drbit2QTrTangGiamLuong.Item("nguoi_kqd")) Else Me._nguoi_kqd = ""
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("Id_he_so_luong")) Then Me._Id_he_so_luong = CInt(drbit2QTrTangGiamLuong.Item("Id_he_so_luong")) Else Me._Id_he_so_luong = Nothing
            ' The amount and rate columns from here on are read with CDec, which keeps full
            ' decimal precision. A Double column value is converted to Decimal, and text is parsed
            ' with the current culture's decimal separator.
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("he_so_luong")) Then Me._he_so_luong = CDec(drbit2QTrTangGiamLuong.Item("he_so_luong")) Else Me._he_so_luong = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("ptr_luong")) Then Me._ptr_luong = CDec(drbit2QTrTangGiamLuong.Item("ptr_luong")) Else Me._ptr_luong = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("ptr_bhxh")) Then Me._ptr_bhxh = CDec(drbit2QTrTangGiamLuong.Item("ptr_bhxh")) Else Me._ptr_bhxh = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("ptr_bhyt")) Then Me._ptr_bhyt = CDec(drbit2QTrTangGiamLuong.Item("ptr_bhyt")) Else Me._ptr_bhyt = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("co_bhtn")) Then Me._co_bhtn = CBool(drbit2QTrTangGiamLuong.Item("co_bhtn")) Else Me._co_bhtn = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("ptr_bhtn")) Then Me._ptr_bhtn = CDec(drbit2QTrTangGiamLuong.Item("ptr_bhtn")) Else Me._ptr_bhtn = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("co_kpcd")) Then Me._co_kpcd = CBool(drbit2QTrTangGiamLuong.Item("co_kpcd")) Else Me._co_kpcd = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("ptr_kpcd")) Then Me._ptr_kpcd = CDec(drbit2QTrTangGiamLuong.Item("ptr_kpcd")) Else Me._ptr_kpcd = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("luong_cb")) Then Me._luong_cb = CDec(drbit2QTrTangGiamLuong.Item("luong_cb")) Else Me._luong_cb = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("co_thue_tn")) Then Me._co_thue_tn = CBool(drbit2QTrTangGiamLuong.Item("co_thue_tn")) Else Me._co_thue_tn = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("ptr_thue_tn")) Then Me._ptr_thue_tn = CDec(drbit2QTrTangGiamLuong.Item("ptr_thue_tn")) Else Me._ptr_thue_tn = Nothing
            ' Read with CDec rather than CInt, so a stored fractional value is kept as it is
            ' rather than rounded.
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("thuetn_so_nguoi_phu_thuoc")) Then Me._thuetn_so_nguoi_phu_thuoc = CDec(drbit2QTrTangGiamLuong.Item("thuetn_so_nguoi_phu_thuoc")) Else Me._thuetn_so_nguoi_phu_thuoc = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("thuetn_giam_tru_ban_than")) Then Me._thuetn_giam_tru_ban_than = CDec(drbit2QTrTangGiamLuong.Item("thuetn_giam_tru_ban_than")) Else Me._thuetn_giam_tru_ban_than = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("thuetn_giam_tru_phu_thuoc")) Then Me._thuetn_giam_tru_phu_thuoc = CDec(drbit2QTrTangGiamLuong.Item("thuetn_giam_tru_phu_thuoc")) Else Me._thuetn_giam_tru_phu_thuoc = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("muc_luong")) Then Me._muc_luong = CDec(drbit2QTrTangGiamLuong.Item("muc_luong")) Else Me._muc_luong = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("he_so_phu_cap")) Then Me._he_so_phu_cap = CDec(drbit2QTrTangGiamLuong.Item("he_so_phu_cap")) Else Me._he_so_phu_cap = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("phu_cap1")) Then Me._phu_cap1 = CDec(drbit2QTrTangGiamLuong.Item("phu_cap1")) Else Me._phu_cap1 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("phu_cap2")) Then Me._phu_cap2 = CDec(drbit2QTrTangGiamLuong.Item("phu_cap2")) Else Me._phu_cap2 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("phu_cap3")) Then Me._phu_cap3 = CDec(drbit2QTrTangGiamLuong.Item("phu_cap3")) Else Me._phu_cap3 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("phu_cap4")) Then Me._phu_cap4 = CDec(drbit2QTrTangGiamLuong.Item("phu_cap4")) Else Me._phu_cap4 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("phu_cap5")) Then Me._phu_cap5 = CDec(drbit2QTrTangGiamLuong.Item("phu_cap5")) Else Me._phu_cap5 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("phu_cap6")) Then Me._phu_cap6 = CDec(drbit2QTrTangGiamLuong.Item("phu_cap6")) Else Me._phu_cap6 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("phu_cap7")) Then Me._phu_cap7 = CDec(drbit2QTrTangGiamLuong.Item("phu_cap7")) Else Me._phu_cap7 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("phu_cap8")) Then Me._phu_cap8 = CDec(drbit2QTrTangGiamLuong.Item("phu_cap8")) Else Me._phu_cap8 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("phu_cap9")) Then Me._phu_cap9 = CDec(drbit2QTrTangGiamLuong.Item("phu_cap9")) Else Me._phu_cap9 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_ngoai_gio")) Then Me._pc_ngoai_gio = CDec(drbit2QTrTangGiamLuong.Item("pc_ngoai_gio")) Else Me._pc_ngoai_gio = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_ca1")) Then Me._pc_ca1 = CDec(drbit2QTrTangGiamLuong.Item("pc_ca1")) Else Me._pc_ca1 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_ca2")) Then Me._pc_ca2 = CDec(drbit2QTrTangGiamLuong.Item("pc_ca2")) Else Me._pc_ca2 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_ca3")) Then Me._pc_ca3 = CDec(drbit2QTrTangGiamLuong.Item("pc_ca3")) Else Me._pc_ca3 = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_ctp")) Then Me._pc_ctp = CDec(drbit2QTrTangGiamLuong.Item("pc_ctp")) Else Me._pc_ctp = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_khu_vuc")) Then Me._pc_khu_vuc = CDec(drbit2QTrTangGiamLuong.Item("pc_khu_vuc")) Else Me._pc_khu_vuc = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_thu_hut")) Then Me._pc_thu_hut = CDec(drbit2QTrTangGiamLuong.Item("pc_thu_hut")) Else Me._pc_thu_hut = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_dien_thoai")) Then Me._pc_dien_thoai = CDec(drbit2QTrTangGiamLuong.Item("pc_dien_thoai")) Else Me._pc_dien_thoai = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_tien_an")) Then Me._pc_tien_an = CDec(drbit2QTrTangGiamLuong.Item("pc_tien_an")) Else Me._pc_tien_an = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_uu_dai")) Then Me._pc_uu_dai = CDec(drbit2QTrTangGiamLuong.Item("pc_uu_dai")) Else Me._pc_uu_dai = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_dac_thu")) Then Me._pc_dac_thu = CDec(drbit2QTrTangGiamLuong.Item("pc_dac_thu")) Else Me._pc_dac_thu = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_tham_nien")) Then Me._pc_tham_nien = CDec(drbit2QTrTangGiamLuong.Item("pc_tham_nien")) Else Me._pc_tham_nien = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_di_lai")) Then Me._pc_di_lai = CDec(drbit2QTrTangGiamLuong.Item("pc_di_lai")) Else Me._pc_di_lai = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_dieu_chinh")) Then Me._pc_dieu_chinh = CDec(drbit2QTrTangGiamLuong.Item("pc_dieu_chinh")) Else Me._pc_dieu_chinh = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_trach_nhiem")) Then Me._pc_trach_nhiem = CDec(drbit2QTrTangGiamLuong.Item("pc_trach_nhiem")) Else Me._pc_trach_nhiem = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("tien_ho_tro")) Then Me._tien_ho_tro = CDec(drbit2QTrTangGiamLuong.Item("tien_ho_tro")) Else Me._tien_ho_tro = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_doc_hai")) Then Me._pc_doc_hai = CDec(drbit2QTrTangGiamLuong.Item("pc_doc_hai")) Else Me._pc_doc_hai = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_kiem_nhiem")) Then Me._pc_kiem_nhiem = CDec(drbit2QTrTangGiamLuong.Item("pc_kiem_nhiem")) Else Me._pc_kiem_nhiem = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_chuyen_can")) Then Me._pc_chuyen_can = CDec(drbit2QTrTangGiamLuong.Item("pc_chuyen_can")) Else Me._pc_chuyen_can = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_khac")) Then Me._pc_khac = CDec(drbit2QTrTangGiamLuong.Item("pc_khac")) Else Me._pc_khac = Nothing
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("pc_chuc_vu")) Then Me._pc_chuc_vu = CDec(drbit2QTrTangGiamLuong.Item("pc_chuc_vu")) Else Me._pc_chuc_vu = Nothing
            ' Unlike its neighbours, this column is read with CInt, so a fractional stored value
            ' is rounded: 2.5 becomes 2 and 3.5 becomes 4.
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("so_thang_xll")) Then Me._so_thang_xll = CInt(drbit2QTrTangGiamLuong.Item("so_thang_xll")) Else Me._so_thang_xll = Nothing
            ' Last field read. Reaching past this line without an exception means every listed
            ' column existed in the row and converted.
            If Not IsDBNull(drbit2QTrTangGiamLuong.Item("ghi_chu")) Then Me._ghi_chu = CStr(drbit2QTrTangGiamLuong.Item("ghi_chu")) Else Me._ghi_chu = ""

        Catch ex As Exception
            ' Logs the exception against the type that declares this method, found by reflection
            ' at run time, so the log entry names this class without a hard-coded string.
            TELDARA.CoreSystem.LogSystem.Error(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType, ex)
            ' The error is shown in a message box and not rethrown. The method then returns
            ' normally, so a caller gets no return value or exception telling it the import
            ' stopped early.
            TELDARA.Controls.TeldaraMsgBox.Msg(TELDARA.CoreLib.MsgProcess.OpenException.GetMsg(ex.Message), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
    End Sub
#End Region

End Class
