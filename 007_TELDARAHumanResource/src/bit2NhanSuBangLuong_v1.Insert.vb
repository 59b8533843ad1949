Option Infer Off

Imports TELDARA.CoreLib
Imports CorLib = TELDARA.CoreLib.CorLib
Imports System.Runtime.CompilerServices


Partial Public Class bit2NhanSuBangLuong_v1

    ''' <summary>
    ''' Returns whatever ExecuteNonQuery returns. Every failure is rethrown, so a normal return
    ''' always means the statement ran without an exception.
    ''' </summary>
    Public Function Insert() As Integer
        Dim _Number As Integer = 0
        Dim _SQLQuery As String
        ' This default is replaced only when ExecuteNonQuery completes. An exception leaves the
        ' function by rethrowing, never by returning this 0.
        Insert = 0
        ' The statement text is read before the Try, so any exception raised while getting it
        ' skips the logging, the message box and the rethrow below and leaves the function
        ' unchanged.
        _SQLQuery = Query.bit2NhanSuBangLuong_ins
        ' Building all 145 parameters, running the statement and writing the success log share one
        ' Try, so a failure in any of the three steps goes through the same path: exception log,
        ' message box, then rethrow.
        Try
            ' The bounds 0 To 145 - 1 give exactly 145 slots, one per pay item. To add an item,
            ' raise the 145 and append a slot. A slot left unset stays Nothing. An index past 144
            ' throws IndexOutOfRangeException inside the Try, which reaches the user as the error
            ' message box.
            Dim _Params(0 To 145 - 1) As DbParameter
            ' Each parameter pairs a name with the class member of the same spelling. The member
            ' is read at the moment its parameter is built, in slot order from 0 upward.
            _Params(0) = New DbParameter("@ID_DT", ID_DT, False)
            _Params(1) = New DbParameter("@NAM", NAM, False)
            ' THANG is used twice. Here its raw value goes into the row, and after the insert it
            ' passes through ParseInteger to fill the success message written to the log.
            _Params(2) = New DbParameter("@THANG", THANG, False)
            _Params(3) = New DbParameter("@ID_TT", ID_TT, False)
            _Params(4) = New DbParameter("@TY_GIA", TY_GIA, False)
            _Params(5) = New DbParameter("@LTT", LTT, False)
            _Params(6) = New DbParameter("@LCB", LCB, False)
            ' Every slot passes the same literal False as the third argument, so a new slot copied
            ' from any of these lines keeps that setting.
            _Params(7) = New DbParameter("@HSLCB", HSLCB, False)
            ' From here on, the slot index and the number in the C-style names drift apart: slot 8
            ' holds @C03 and slot 15 holds @C10. Match parameters against the query by name, not
            ' by index.
            _Params(8) = New DbParameter("@C03", C03, False)
            _Params(9) = New DbParameter("@C04", C04, False)
            ' Named items fill the gap in the C numbering. The five slots 10 to 14 stand where
            ' @C05 to @C09 would be, so the gap of 5 set at slot 8 still holds when @C10 reaches
            ' slot 15.
            _Params(10) = New DbParameter("@PCTN", PCTN, False)
            _Params(11) = New DbParameter("@PCTH", PCTH, False)
            _Params(12) = New DbParameter("@HSPC_DH", HSPC_DH, False)
            _Params(13) = New DbParameter("@CNCD", CNCD, False)
            _Params(14) = New DbParameter("@NCM", NCM, False)
            _Params(15) = New DbParameter("@C10", C10, False)
            _Params(16) = New DbParameter("@C11", C11, False)
            _Params(17) = New DbParameter("@PCCTP", PCCTP, False)
            _Params(18) = New DbParameter("@C13", C13, False)
            _Params(19) = New DbParameter("@C14", C14, False)
            _Params(20) = New DbParameter("@HSPC_C3", HSPC_C3, False)
            _Params(21) = New DbParameter("@PCTG", PCTG, False)
            _Params(22) = New DbParameter("@C17", C17, False)
            _Params(23) = New DbParameter("@NCC", NCC, False)
            _Params(24) = New DbParameter("@PCKHAC", PCKHAC, False)
            _Params(25) = New DbParameter("@PHEPN", PHEPN, False)
            _Params(26) = New DbParameter("@PDN", PDN, False)
            _Params(27) = New DbParameter("@CTG_N", CTG_N, False)
            _Params(28) = New DbParameter("@TLTG_N", TLTG_N, False)
            _Params(29) = New DbParameter("@CTG_D", CTG_D, False)
            _Params(30) = New DbParameter("@TLTG_D", TLTG_D, False)
            ' The gap of 5 still holds here: @C26 sits at slot 31, because 31 - 5 = 26, and it
            ' holds up to @C63 at slot 68.
            _Params(31) = New DbParameter("@C26", C26, False)
            _Params(32) = New DbParameter("@C27", C27, False)
            _Params(33) = New DbParameter("@CCV", CCV, False)
            _Params(34) = New DbParameter("@TLCV", TLCV, False)
            _Params(35) = New DbParameter("@C30", C30, False)
            _Params(36) = New DbParameter("@C31", C31, False)
            _Params(37) = New DbParameter("@CTHEM_NN", CTHEM_NN, False)
            _Params(38) = New DbParameter("@TLTHEM_NN", TLTHEM_NN, False)
            _Params(39) = New DbParameter("@C34", C34, False)
            _Params(40) = New DbParameter("@C35", C35, False)
            _Params(41) = New DbParameter("@CPHEP", CPHEP, False)
            _Params(42) = New DbParameter("@TLPHEP", TLPHEP, False)
            _Params(43) = New DbParameter("@GTHEM_NT", GTHEM_NT, False)
            _Params(44) = New DbParameter("@TLTHEM_NT", TLTHEM_NT, False)
            _Params(45) = New DbParameter("@GTHEM_D", GTHEM_D, False)
            _Params(46) = New DbParameter("@TLTHEM_D", TLTHEM_D, False)
            _Params(47) = New DbParameter("@GTHEM_NN", GTHEM_NN, False)
            _Params(48) = New DbParameter("@C43", C43, False)
            _Params(49) = New DbParameter("@GTHEM_DN", GTHEM_DN, False)
            _Params(50) = New DbParameter("@TLTHEM_DN", TLTHEM_DN, False)
            _Params(51) = New DbParameter("@GTHEM_NL", GTHEM_NL, False)
            _Params(52) = New DbParameter("@TLTHEM_NL", TLTHEM_NL, False)
            _Params(53) = New DbParameter("@GTHEM_DL", GTHEM_DL, False)
            _Params(54) = New DbParameter("@TLTHEM_DL", TLTHEM_DL, False)
            _Params(55) = New DbParameter("@C50", C50, False)
            _Params(56) = New DbParameter("@PCC3", PCC3, False)
            _Params(57) = New DbParameter("@C52", C52, False)
            _Params(58) = New DbParameter("@C53", C53, False)
            ' @C85 at slot 89 is the last C-numbered item. From here on every name is spelled out,
            ' so only the names tie the remaining slots to the statement's parameters.
            _Params(59) = New DbParameter("@THUONG_T", THUONG_T, False)
            _Params(60) = New DbParameter("@TPHAT_T", TPHAT_T, False)
            _Params(61) = New DbParameter("@BHXH_T", BHXH_T, False)
            _Params(62) = New DbParameter("@BHYT_T", BHYT_T, False)
            _Params(63) = New DbParameter("@TCHUALINH", TCHUALINH, False)
            _Params(64) = New DbParameter("@TUNG", TUNG, False)
            _Params(65) = New DbParameter("@TONG", TONG, False)
            _Params(66) = New DbParameter("@C61", C61, False)
            _Params(67) = New DbParameter("@C62", C62, False)
            _Params(68) = New DbParameter("@C63", C63, False)
            _Params(69) = New DbParameter("@THUCLINH_T", THUCLINH_T, False)
            _Params(70) = New DbParameter("@TLC", TLC, False)
            _Params(71) = New DbParameter("@TLM", TLM, False)
            _Params(72) = New DbParameter("@HSLM", HSLM, False)
            _Params(73) = New DbParameter("@HSHTCV_T", HSHTCV_T, False)
            _Params(74) = New DbParameter("@DGLM", DGLM, False)
            _Params(75) = New DbParameter("@HSDT_T", HSDT_T, False)
            _Params(76) = New DbParameter("@HSBS", HSBS, False)
            _Params(77) = New DbParameter("@HSK_CB", HSK_CB, False)
            _Params(78) = New DbParameter("@C74", C74, False)
            ' The three names before @DIEN_GIAI and @DIEN_GIAI itself are built the same way as
            ' the numeric items. Nothing in this method checks the type or range of any value, so
            ' whatever a member holds is passed through unchanged.
            _Params(79) = New DbParameter("@C75", C75, False)
            _Params(80) = New DbParameter("@C76", C76, False)
            _Params(81) = New DbParameter("@C77", C77, False)
            _Params(82) = New DbParameter("@C78", C78, False)
            ' @HTC_01 to @HTC_20 occupy slots 114 to 133, so HTC_n sits at slot 113 + n. For
            ' example, HTC_12 is at 113 + 12 = 125. A shift in this block moves all twenty
            ' together.
            _Params(83) = New DbParameter("@C79", C79, False)
            _Params(84) = New DbParameter("@PCTONG", PCTONG, False)
            _Params(85) = New DbParameter("@C81", C81, False)
            _Params(86) = New DbParameter("@C82", C82, False)
            _Params(87) = New DbParameter("@C83", C83, False)
            _Params(88) = New DbParameter("@C84", C84, False)
            _Params(89) = New DbParameter("@C85", C85, False)
            _Params(90) = New DbParameter("@DTTT_T", DTTT_T, False)
            _Params(91) = New DbParameter("@DTGOC", DTGOC, False)
            _Params(92) = New DbParameter("@LBS", LBS, False)
            _Params(93) = New DbParameter("@CCD", CCD, False)
            _Params(94) = New DbParameter("@HSCD", HSCD, False)
            _Params(95) = New DbParameter("@HSBHYT", HSBHYT, False)
            _Params(96) = New DbParameter("@HSBHXH", HSBHXH, False)
            _Params(97) = New DbParameter("@GTCD", GTCD, False)
            _Params(98) = New DbParameter("@HSK_TL", HSK_TL, False)
            _Params(99) = New DbParameter("@TLKIEM_CD", TLKIEM_CD, False)
            _Params(100) = New DbParameter("@HSGTHEM_NT", HSGTHEM_NT, False)
            _Params(101) = New DbParameter("@HSGTHEM_NN", HSGTHEM_NN, False)
            _Params(102) = New DbParameter("@HSGTHEM_NL", HSGTHEM_NL, False)
            ' After the twenty HTC slots, slots 134 to 144 hold eleven more named items. Slot 144
            ' is the last index the array allows, so every slot from 0 to 144 is set before the
            ' statement runs.
            _Params(103) = New DbParameter("@HSTLTG_D", HSTLTG_D, False)
            _Params(104) = New DbParameter("@TONG_SP_DV", TONG_SP_DV, False)
            _Params(105) = New DbParameter("@TIEN_SP_DV", TIEN_SP_DV, False)
            _Params(106) = New DbParameter("@QUY_QLy", QUY_QLy, False)
            _Params(107) = New DbParameter("@HS_LUONGDV", HS_LUONGDV, False)
            _Params(108) = New DbParameter("@PTR_LC", PTR_LC, False)
            _Params(109) = New DbParameter("@PTR_LM", PTR_LM, False)
            _Params(110) = New DbParameter("@TIEN_CD", TIEN_CD, False)
            _Params(111) = New DbParameter("@TRUYTHU", TRUYTHU, False)
            _Params(112) = New DbParameter("@TRUYLINH", TRUYLINH, False)
            _Params(113) = New DbParameter("@DIEN_GIAI", DIEN_GIAI, False)
            _Params(114) = New DbParameter("@HTC_01", HTC_01, False)
            _Params(115) = New DbParameter("@HTC_02", HTC_02, False)
            _Params(116) = New DbParameter("@HTC_03", HTC_03, False)
            _Params(117) = New DbParameter("@HTC_04", HTC_04, False)
            _Params(118) = New DbParameter("@HTC_05", HTC_05, False)
            _Params(119) = New DbParameter("@HTC_06", HTC_06, False)
            _Params(120) = New DbParameter("@HTC_07", HTC_07, False)
            _Params(121) = New DbParameter("@HTC_08", HTC_08, False)
            _Params(122) = New DbParameter("@HTC_09", HTC_09, False)
            _Params(123) = New DbParameter("@HTC_10", HTC_10, False)
            _Params(124) = New DbParameter("@HTC_11", HTC_11, False)
            _Params(125) = New DbParameter("@HTC_12", HTC_12, False)
            _Params(126) = New DbParameter("@HTC_13", HTC_13, False)
            _Params(127) = New DbParameter("@HTC_14", HTC_14, False)
            _Params(128) = New DbParameter("@HTC_15", HTC_15, False)
            _Params(129) = New DbParameter("@HTC_16", HTC_16, False)
            _Params(130) = New DbParameter("@HTC_17", HTC_17, False)
            _Params(131) = New DbParameter("@HTC_18", HTC_18, False)
            _Params(132) = New DbParameter("@HTC_19", HTC_19, False)
            _Params(133) = New DbParameter("@HTC_20", HTC_20, False)
            _Params(134) = New DbParameter("@CLE", CLE, False)
            _Params(135) = New DbParameter("@Nhap_Kho_T", Nhap_Kho_T, False)
            _Params(136) = New DbParameter("@Xuat_Kho_T", Xuat_Kho_T, False)
            _Params(137) = New DbParameter("@Nhap_Kho_TP_T", Nhap_Kho_TP_T, False)
            _Params(138) = New DbParameter("@TIEN_NGHI_LE", TIEN_NGHI_LE, False)
            _Params(139) = New DbParameter("@TL_Khac", TL_Khac, False)
            _Params(140) = New DbParameter("@LuongNgoaiDG", LuongNgoaiDG, False)
            _Params(141) = New DbParameter("@CONG_GT_VP", CONG_GT_VP, False)
            _Params(142) = New DbParameter("@CONG_GT_DOI", CONG_GT_DOI, False)
            _Params(143) = New DbParameter("@CONG_CongNhan", CONG_CongNhan, False)
            _Params(144) = New DbParameter("@CONG_CongNhanPV", CONG_CongNhanPV, False)
            ' The full array goes in one call, so the statement runs once with all 145 values.
            ' Insert takes the call's result here, but the caller only receives it if the log call
            ' that follows also succeeds.
            Insert = ExecuteNonQuery(_SQLQuery, _Params, False)
            ' This runs only after ExecuteNonQuery has returned. If this log call throws, the
            ' Catch below still shows an error and rethrows even though the row is already saved,
            ' so a caller that retries on error repeats the insert.
            Call WriteLog(21, MyUser.sf_GetFormatString(UPC__THANH_CONG, ParseInteger(THANG)), "", "", "", "")
        Catch ex As Exception
            ' The error is logged before the message box, so it is already recorded while the
            ' modal dialog waits for the user.
            WriteExceptionLogFormat(MyUser.UserLanguage, ex)
            ' sf_GetFormatString places ex.Message into the text returned by ErrorMessageFormat(),
            ' the same formatter the success log uses. The user therefore sees the raw exception
            ' message inside that format. The 5, the icon and the alignment are passed as
            ' literals.
            MessageBoxE(MyUser.sf_GetFormatString(ErrorMessageFormat(), ex.Message), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The new Exception carries only the message, so callers see neither the original
            ' exception type nor its stack trace. Callers must catch Exception rather than a
            ' provider-specific type.
            Throw New Exception(ex.Message)
        End Try
    End Function

End Class
