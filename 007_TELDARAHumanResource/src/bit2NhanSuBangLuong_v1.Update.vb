' Sends the current object's payroll values to the database as one stored-procedure call. Update
' fills a fixed array of 145 named parameters, each from the property of the same name, and runs
' it through the shared DbExecuteNonQuery helper. Only after that call succeeds does it write an
' action-log entry naming the month. Any failure along the way is written to mgrLog and shown to
' the user in a message box. It is then rethrown as a new Exception that carries only the original
' message.
Imports TELDARA.Core
Imports TELDARA.Dictionary

Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid

Partial Public Class bit2NhanSuBangLuong_v1
    ''' <summary>
    ''' Returns whatever DbExecuteNonQuery reports for the procedure call. On any exception the
    ''' method rethrows instead of returning, so callers get a value only after both the execute and
    ''' the log call have completed.
    ''' </summary>
    Public Function Update() As Integer
        Dim iRet As Integer = 1
        Dim sSQL As String
        ' This is a procedure name, not SQL text. Every parameter name below must match a
        ' parameter that this procedure declares, and adding or renaming a property here needs the
        ' matching change on the database side.
        sSQL = "HR_lich_su_bang_luong.HR_upd_TMP_CBNV"
        Try
            ' In VB the number in a Dim gives the upper bound, not the length, so pUpd(144) holds
            ' 145 slots, indexed 0 to 144. Every slot is filled below. A new parameter needs this
            ' bound raised by one and an assignment at the new last index, otherwise the
            ' assignment goes out of range or a slot is left as Nothing.
            Dim pUpd(144) As CoreLib.DbParameter
            ' Each parameter pairs an @-prefixed name with the value of the property of the same
            ' name and passes False as the third argument. ID_DT, NAM and THANG lead the list, and
            ' THANG is used again afterwards in the log text.
            pUpd(0) = New CoreLib.DbParameter("@ID_DT", ID_DT, False)
            pUpd(1) = New CoreLib.DbParameter("@NAM", NAM, False)
            pUpd(2) = New CoreLib.DbParameter("@THANG", THANG, False)
            pUpd(3) = New CoreLib.DbParameter("@ID_TT", ID_TT, False)
            pUpd(4) = New CoreLib.DbParameter("@TY_GIA", TY_GIA, False)
            pUpd(5) = New CoreLib.DbParameter("@LTT", LTT, False)
            pUpd(6) = New CoreLib.DbParameter("@LCB", LCB, False)
            pUpd(7) = New CoreLib.DbParameter("@HSLCB", HSLCB, False)
            pUpd(8) = New CoreLib.DbParameter("@C03", C03, False)
            pUpd(9) = New CoreLib.DbParameter("@C04", C04, False)
            pUpd(10) = New CoreLib.DbParameter("@PCTN", PCTN, False)
            pUpd(11) = New CoreLib.DbParameter("@PCTH", PCTH, False)
            pUpd(12) = New CoreLib.DbParameter("@HSPC_DH", HSPC_DH, False)
            pUpd(13) = New CoreLib.DbParameter("@CNCD", CNCD, False)
            pUpd(14) = New CoreLib.DbParameter("@NCM", NCM, False)
            pUpd(15) = New CoreLib.DbParameter("@C10", C10, False)
            pUpd(16) = New CoreLib.DbParameter("@C11", C11, False)
            pUpd(17) = New CoreLib.DbParameter("@PCCTP", PCCTP, False)
            pUpd(18) = New CoreLib.DbParameter("@C13", C13, False)
            pUpd(19) = New CoreLib.DbParameter("@C14", C14, False)
            pUpd(20) = New CoreLib.DbParameter("@HSPC_C3", HSPC_C3, False)
            pUpd(21) = New CoreLib.DbParameter("@PCTG", PCTG, False)
            pUpd(22) = New CoreLib.DbParameter("@C17", C17, False)
            pUpd(23) = New CoreLib.DbParameter("@NCC", NCC, False)
            pUpd(24) = New CoreLib.DbParameter("@PCKHAC", PCKHAC, False)
            pUpd(25) = New CoreLib.DbParameter("@PHEPN", PHEPN, False)
            pUpd(26) = New CoreLib.DbParameter("@PDN", PDN, False)
            pUpd(27) = New CoreLib.DbParameter("@CTG_N", CTG_N, False)
            pUpd(28) = New CoreLib.DbParameter("@TLTG_N", TLTG_N, False)
            pUpd(29) = New CoreLib.DbParameter("@CTG_D", CTG_D, False)
            pUpd(30) = New CoreLib.DbParameter("@TLTG_D", TLTG_D, False)
            pUpd(31) = New CoreLib.DbParameter("@C26", C26, False)
            pUpd(32) = New CoreLib.DbParameter("@C27", C27, False)
            pUpd(33) = New CoreLib.DbParameter("@CCV", CCV, False)
            pUpd(34) = New CoreLib.DbParameter("@TLCV", TLCV, False)
            pUpd(35) = New CoreLib.DbParameter("@C30", C30, False)
            pUpd(36) = New CoreLib.DbParameter("@C31", C31, False)
            pUpd(37) = New CoreLib.DbParameter("@CTHEM_NN", CTHEM_NN, False)
            pUpd(38) = New CoreLib.DbParameter("@TLTHEM_NN", TLTHEM_NN, False)
            pUpd(39) = New CoreLib.DbParameter("@C34", C34, False)
            pUpd(40) = New CoreLib.DbParameter("@C35", C35, False)
            pUpd(41) = New CoreLib.DbParameter("@CPHEP", CPHEP, False)
            pUpd(42) = New CoreLib.DbParameter("@TLPHEP", TLPHEP, False)
            pUpd(43) = New CoreLib.DbParameter("@GTHEM_NT", GTHEM_NT, False)
            pUpd(44) = New CoreLib.DbParameter("@TLTHEM_NT", TLTHEM_NT, False)
            pUpd(45) = New CoreLib.DbParameter("@GTHEM_D", GTHEM_D, False)
            pUpd(46) = New CoreLib.DbParameter("@TLTHEM_D", TLTHEM_D, False)
            pUpd(47) = New CoreLib.DbParameter("@GTHEM_NN", GTHEM_NN, False)
            pUpd(48) = New CoreLib.DbParameter("@C43", C43, False)
            pUpd(49) = New CoreLib.DbParameter("@GTHEM_DN", GTHEM_DN, False)
            pUpd(50) = New CoreLib.DbParameter("@TLTHEM_DN", TLTHEM_DN, False)
            pUpd(51) = New CoreLib.DbParameter("@GTHEM_NL", GTHEM_NL, False)
            pUpd(52) = New CoreLib.DbParameter("@TLTHEM_NL", TLTHEM_NL, False)
            pUpd(53) = New CoreLib.DbParameter("@GTHEM_DL", GTHEM_DL, False)
            pUpd(54) = New CoreLib.DbParameter("@TLTHEM_DL", TLTHEM_DL, False)
            pUpd(55) = New CoreLib.DbParameter("@C50", C50, False)
            pUpd(56) = New CoreLib.DbParameter("@PCC3", PCC3, False)
            pUpd(57) = New CoreLib.DbParameter("@C52", C52, False)
            pUpd(58) = New CoreLib.DbParameter("@C53", C53, False)
            pUpd(59) = New CoreLib.DbParameter("@THUONG_T", THUONG_T, False)
            pUpd(60) = New CoreLib.DbParameter("@TPHAT_T", TPHAT_T, False)
            pUpd(61) = New CoreLib.DbParameter("@BHXH_T", BHXH_T, False)
            pUpd(62) = New CoreLib.DbParameter("@BHYT_T", BHYT_T, False)
            pUpd(63) = New CoreLib.DbParameter("@TCHUALINH", TCHUALINH, False)
            pUpd(64) = New CoreLib.DbParameter("@TUNG", TUNG, False)
            pUpd(65) = New CoreLib.DbParameter("@TONG", TONG, False)
            pUpd(66) = New CoreLib.DbParameter("@C61", C61, False)
            pUpd(67) = New CoreLib.DbParameter("@C62", C62, False)
            pUpd(68) = New CoreLib.DbParameter("@C63", C63, False)
            pUpd(69) = New CoreLib.DbParameter("@THUCLINH_T", THUCLINH_T, False)
            pUpd(70) = New CoreLib.DbParameter("@TLC", TLC, False)
            pUpd(71) = New CoreLib.DbParameter("@TLM", TLM, False)
            pUpd(72) = New CoreLib.DbParameter("@HSLM", HSLM, False)
            pUpd(73) = New CoreLib.DbParameter("@HSHTCV_T", HSHTCV_T, False)
            pUpd(74) = New CoreLib.DbParameter("@DGLM", DGLM, False)
            pUpd(75) = New CoreLib.DbParameter("@HSDT_T", HSDT_T, False)
            pUpd(76) = New CoreLib.DbParameter("@HSBS", HSBS, False)
            pUpd(77) = New CoreLib.DbParameter("@HSK_CB", HSK_CB, False)
            pUpd(78) = New CoreLib.DbParameter("@C74", C74, False)
            pUpd(79) = New CoreLib.DbParameter("@C75", C75, False)
            pUpd(80) = New CoreLib.DbParameter("@C76", C76, False)
            pUpd(81) = New CoreLib.DbParameter("@C77", C77, False)
            pUpd(82) = New CoreLib.DbParameter("@C78", C78, False)
            pUpd(83) = New CoreLib.DbParameter("@C79", C79, False)
            pUpd(84) = New CoreLib.DbParameter("@PCTONG", PCTONG, False)
            pUpd(85) = New CoreLib.DbParameter("@C81", C81, False)
            pUpd(86) = New CoreLib.DbParameter("@C82", C82, False)
            pUpd(87) = New CoreLib.DbParameter("@C83", C83, False)
            pUpd(88) = New CoreLib.DbParameter("@C84", C84, False)
            pUpd(89) = New CoreLib.DbParameter("@C85", C85, False)
            pUpd(90) = New CoreLib.DbParameter("@DTTT_T", DTTT_T, False)
            pUpd(91) = New CoreLib.DbParameter("@DTGOC", DTGOC, False)
            pUpd(92) = New CoreLib.DbParameter("@LBS", LBS, False)
            pUpd(93) = New CoreLib.DbParameter("@CCD", CCD, False)

            ' The blank lines in this list only split it into visual groups. Index order is all
            ' that counts, and it runs without gaps from 0 to 144.
            pUpd(94) = New CoreLib.DbParameter("@HSCD", HSCD, False)
            pUpd(95) = New CoreLib.DbParameter("@HSBHYT", HSBHYT, False)
            pUpd(96) = New CoreLib.DbParameter("@HSBHXH", HSBHXH, False)
            pUpd(97) = New CoreLib.DbParameter("@GTCD", GTCD, False)
            pUpd(98) = New CoreLib.DbParameter("@HSK_TL", HSK_TL, False)
            pUpd(99) = New CoreLib.DbParameter("@TLKIEM_CD", TLKIEM_CD, False)
            pUpd(100) = New CoreLib.DbParameter("@HSGTHEM_NT", HSGTHEM_NT, False)
            pUpd(101) = New CoreLib.DbParameter("@HSGTHEM_NN", HSGTHEM_NN, False)
            pUpd(102) = New CoreLib.DbParameter("@HSGTHEM_NL", HSGTHEM_NL, False)
            pUpd(103) = New CoreLib.DbParameter("@HSTLTG_D", HSTLTG_D, False)
            pUpd(104) = New CoreLib.DbParameter("@TONG_SP_DV", TONG_SP_DV, False)
            pUpd(105) = New CoreLib.DbParameter("@TIEN_SP_DV", TIEN_SP_DV, False)
            pUpd(106) = New CoreLib.DbParameter("@QUY_QLy", QUY_QLy, False)
            pUpd(107) = New CoreLib.DbParameter("@HS_LUONGDV", HS_LUONGDV, False)

            ' PTR_LC, PTR_LM and TIEN_CD fill slots 108 to 110 and close the block that comes
            ' before the separately commented columns starting at 111.
            pUpd(108) = New CoreLib.DbParameter("@PTR_LC", PTR_LC, False)
            pUpd(109) = New CoreLib.DbParameter("@PTR_LM", PTR_LM, False)
            pUpd(110) = New CoreLib.DbParameter("@TIEN_CD", TIEN_CD, False)

            ' Cac cot them o ver 3.0, ko dung chung cong thuc, ko cong thuc
            ' Tu hoac nhung tu lay cong thuc chung ma cong thuc ko dung chung 

            pUpd(111) = New CoreLib.DbParameter("@TRUYTHU", TRUYTHU, False)
            pUpd(112) = New CoreLib.DbParameter("@TRUYLINH", TRUYLINH, False)
            pUpd(113) = New CoreLib.DbParameter("@DIEN_GIAI", DIEN_GIAI, False)
            ' HTC_01 to HTC_20 take twenty consecutive slots, 114 to 133. Each index is the suffix
            ' plus 113, for example HTC_05 at 118 and HTC_20 at 133, which helps when checking or
            ' reordering the sequence.
            pUpd(114) = New CoreLib.DbParameter("@HTC_01", HTC_01, False)
            pUpd(115) = New CoreLib.DbParameter("@HTC_02", HTC_02, False)
            pUpd(116) = New CoreLib.DbParameter("@HTC_03", HTC_03, False)
            pUpd(117) = New CoreLib.DbParameter("@HTC_04", HTC_04, False)
            pUpd(118) = New CoreLib.DbParameter("@HTC_05", HTC_05, False)
            pUpd(119) = New CoreLib.DbParameter("@HTC_06", HTC_06, False)
            pUpd(120) = New CoreLib.DbParameter("@HTC_07", HTC_07, False)
            pUpd(121) = New CoreLib.DbParameter("@HTC_08", HTC_08, False)
            pUpd(122) = New CoreLib.DbParameter("@HTC_09", HTC_09, False)
            pUpd(123) = New CoreLib.DbParameter("@HTC_10", HTC_10, False)
            pUpd(124) = New CoreLib.DbParameter("@HTC_11", HTC_11, False)
            pUpd(125) = New CoreLib.DbParameter("@HTC_12", HTC_12, False)
            pUpd(126) = New CoreLib.DbParameter("@HTC_13", HTC_13, False)
            pUpd(127) = New CoreLib.DbParameter("@HTC_14", HTC_14, False)
            pUpd(128) = New CoreLib.DbParameter("@HTC_15", HTC_15, False)
            pUpd(129) = New CoreLib.DbParameter("@HTC_16", HTC_16, False)
            pUpd(130) = New CoreLib.DbParameter("@HTC_17", HTC_17, False)
            pUpd(131) = New CoreLib.DbParameter("@HTC_18", HTC_18, False)
            pUpd(132) = New CoreLib.DbParameter("@HTC_19", HTC_19, False)

            pUpd(133) = New CoreLib.DbParameter("@HTC_20", HTC_20, False)
            ' Slots 134 to 140 hold CLE, the three warehouse totals, TIEN_NGHI_LE, TL_Khac and
            ' LuongNgoaiDG. Their names differ in letter case from the other parameters and must
            ' still match the procedure's parameter names.
            pUpd(134) = New CoreLib.DbParameter("@CLE", CLE, False)
            pUpd(135) = New CoreLib.DbParameter("@Nhap_Kho_T", Nhap_Kho_T, False)
            pUpd(136) = New CoreLib.DbParameter("@Xuat_Kho_T", Xuat_Kho_T, False)
            pUpd(137) = New CoreLib.DbParameter("@Nhap_Kho_TP_T", Nhap_Kho_TP_T, False)
            pUpd(138) = New CoreLib.DbParameter("@TIEN_NGHI_LE", TIEN_NGHI_LE, False)
            pUpd(139) = New CoreLib.DbParameter("@TL_Khac", TL_Khac, False)
            pUpd(140) = New CoreLib.DbParameter("@LuongNgoaiDG", LuongNgoaiDG, False)

            ' The four CONG_ parameters take slots 141 to 144. The last one lands exactly on the
            ' declared upper bound, so the array is fully used.
            pUpd(141) = New CoreLib.DbParameter("@CONG_GT_VP", CONG_GT_VP, False)
            pUpd(142) = New CoreLib.DbParameter("@CONG_GT_DOI", CONG_GT_DOI, False)
            pUpd(143) = New CoreLib.DbParameter("@CONG_CongNhan", CONG_CongNhan, False)
            pUpd(144) = New CoreLib.DbParameter("@CONG_CongNhanPV", CONG_CongNhanPV, False)
            ' The procedure runs only once all 145 slots are populated. A failure here skips the
            ' log call and goes straight to the Catch block.
            iRet = DbExecuteNonQuery(sSQL, pUpd, False)
            ' The log entry is written only after a successful execute. The month is joined with
            ' &, so THANG = 7 gives the text "Cap nhat bang luong thang 7". If this call throws,
            ' the Catch block still reports an error and rethrows, even though the database update
            ' has already run.
            SaveActionLog(31, "Cap nhat bang luong thang " & THANG, "", "", "", "")
        Catch ex As Exception
            ' The reflected method name records "Update" as the source, so the log entry
            ' identifies this method without a hard-coded string.
            mgrLog.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ' The user sees the Dictionary.SQLException text followed by the raw exception
            ' message. This happens before the rethrow, so the message box appears even if a
            ' caller later handles the exception.
            DisplayMsgBox(Dictionary.SQLException & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' A new Exception is built from the message alone. The original exception type and
            ' stack trace are not passed along, so callers can only catch the general Exception
            ' type and read the message text.
            Throw New Exception(ex.Message)
        End Try
        ' This is reached only when no exception occurred. iRet then holds the value assigned from
        ' DbExecuteNonQuery.
        Return iRet
    End Function

End Class
