' Copies the current payroll values held by a bit2NhanSuBangLuong_v1 object into a DataRow
' supplied by the caller, one column per property. The caller must create the row with the
' matching columns beforehand and then save it. The method reads nothing back from the row and
' keeps no state between calls, so it can be called repeatedly on different rows. Errors are
' caught inside the method and reported to the user rather than passed back.
Imports TELDARA.CoreSystem
Imports TELDARA.CommonCls
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Report
Partial Public Class bit2NhanSuBangLuong_v1
#Region "export/import From Grid"
    ''' <summary>
    ''' Chuyển dữ liệu từ COL sang ROW để cập nhật vào cơ sở dữ liệu (dùng cho IMPORT)
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        ' Each statement writes one property into the column chosen by its no_ index. The row
        ' therefore ends up as a field-by-field snapshot of this object's values at the moment of
        ' the call, and every column not listed here is left untouched.
        Try
            ' These are written first. If a later assignment throws, these columns will already
            ' hold the new values.
            dr(no_ID_DT) = ID_DT
            dr(no_NAM) = NAM
            dr(no_THANG) = THANG
            dr(no_ID_TT) = ID_TT
            dr(no_TY_GIA) = TY_GIA
            dr(no_LTT) = LTT
            dr(no_LCB) = LCB
            dr(no_HSLCB) = HSLCB
            dr(no_C03) = C03
            dr(no_C04) = C04
            dr(no_PCTN) = PCTN
            dr(no_PCTH) = PCTH
            dr(no_HSPC_DH) = HSPC_DH
            dr(no_CNCD) = CNCD
            dr(no_NCM) = NCM
            dr(no_C10) = C10
            dr(no_C11) = C11
            dr(no_PCCTP) = PCCTP
            dr(no_C13) = C13
            dr(no_C14) = C14
            dr(no_HSPC_C3) = HSPC_C3
            dr(no_PCTG) = PCTG
            dr(no_C17) = C17
            dr(no_NCC) = NCC
            dr(no_PCKHAC) = PCKHAC
            dr(no_PHEPN) = PHEPN
            dr(no_PDN) = PDN
            dr(no_CTG_N) = CTG_N
            dr(no_TLTG_N) = TLTG_N
            dr(no_CTG_D) = CTG_D
            dr(no_TLTG_D) = TLTG_D
            dr(no_C26) = C26
            dr(no_C27) = C27
            dr(no_CCV) = CCV
            dr(no_TLCV) = TLCV
            dr(no_C30) = C30
            dr(no_C31) = C31
            dr(no_CTHEM_NN) = CTHEM_NN
            dr(no_TLTHEM_NN) = TLTHEM_NN
            dr(no_C34) = C34
            dr(no_C35) = C35
            dr(no_CPHEP) = CPHEP
            dr(no_TLPHEP) = TLPHEP
            dr(no_GTHEM_NT) = GTHEM_NT
            dr(no_TLTHEM_NT) = TLTHEM_NT
            dr(no_GTHEM_D) = GTHEM_D
            dr(no_TLTHEM_D) = TLTHEM_D
            dr(no_GTHEM_NN) = GTHEM_NN
            dr(no_C43) = C43
            dr(no_GTHEM_DN) = GTHEM_DN
            dr(no_TLTHEM_DN) = TLTHEM_DN
            dr(no_GTHEM_NL) = GTHEM_NL
            dr(no_TLTHEM_NL) = TLTHEM_NL
            dr(no_GTHEM_DL) = GTHEM_DL
            dr(no_TLTHEM_DL) = TLTHEM_DL
            dr(no_C50) = C50
            dr(no_PCC3) = PCC3
            dr(no_C52) = C52
            dr(no_C53) = C53
            dr(no_THUONG_T) = THUONG_T
            dr(no_TPHAT_T) = TPHAT_T
            dr(no_BHXH_T) = BHXH_T
            dr(no_BHYT_T) = BHYT_T
            dr(no_TCHUALINH) = TCHUALINH
            dr(no_TUNG) = TUNG
            dr(no_TONG) = TONG
            dr(no_C61) = C61
            dr(no_C62) = C62
            dr(no_C63) = C63
            dr(no_THUCLINH_T) = THUCLINH_T
            dr(no_TLC) = TLC
            dr(no_TLM) = TLM
            dr(no_HSLM) = HSLM
            dr(no_HSHTCV_T) = HSHTCV_T
            dr(no_DGLM) = DGLM
            dr(no_HSDT_T) = HSDT_T
            dr(no_HSBS) = HSBS
            dr(no_HSK_CB) = HSK_CB

            ' Columns are grouped by blank lines only. Order has no effect on the result except
            ' where an exception cuts the copy short.
            dr(no_C74) = C74
            dr(no_C75) = C75
            dr(no_C76) = C76
            dr(no_C77) = C77
            dr(no_C78) = C78
            dr(no_C79) = C79
            dr(no_PCTONG) = PCTONG
            dr(no_C81) = C81
            dr(no_C82) = C82
            dr(no_C83) = C83
            dr(no_C84) = C84
            dr(no_C85) = C85
            dr(no_DTTT_T) = DTTT_T
            dr(no_DTGOC) = DTGOC
            dr(no_LBS) = LBS
            dr(no_CCD) = CCD
            dr(no_HSCD) = HSCD
            dr(no_HSBHYT) = HSBHYT
            dr(no_HSBHXH) = HSBHXH
            dr(no_GTCD) = GTCD
            dr(no_HSK_TL) = HSK_TL
            dr(no_TLKIEM_CD) = TLKIEM_CD
            dr(no_HSGTHEM_NT) = HSGTHEM_NT
            dr(no_HSGTHEM_NN) = HSGTHEM_NN
            dr(no_HSGTHEM_NL) = HSGTHEM_NL
            dr(no_HSTLTG_D) = HSTLTG_D
            dr(no_TONG_SP_DV) = TONG_SP_DV
            dr(no_TIEN_SP_DV) = TIEN_SP_DV
            dr(no_QUY_QLy) = QUY_QLy
            dr(no_HS_LUONGDV) = HS_LUONGDV
            dr(no_PTR_LC) = PTR_LC
            dr(no_PTR_LM) = PTR_LM
            dr(no_TIEN_CD) = TIEN_CD
            dr(no_TRUYTHU) = TRUYTHU
            dr(no_TRUYLINH) = TRUYLINH
            dr(no_DIEN_GIAI) = DIEN_GIAI

            ' The twenty HTC_ columns are copied one-to-one, HTC_01 into no_HTC_01 through HTC_20
            ' into no_HTC_20. Adding or removing one means changing both the property and its
            ' index field.
            dr(no_HTC_01) = HTC_01
            dr(no_HTC_02) = HTC_02
            dr(no_HTC_03) = HTC_03
            dr(no_HTC_04) = HTC_04
            dr(no_HTC_05) = HTC_05
            dr(no_HTC_06) = HTC_06
            dr(no_HTC_07) = HTC_07
            dr(no_HTC_08) = HTC_08
            dr(no_HTC_09) = HTC_09
            dr(no_HTC_10) = HTC_10
            dr(no_HTC_11) = HTC_11
            dr(no_HTC_12) = HTC_12
            dr(no_HTC_13) = HTC_13
            dr(no_HTC_14) = HTC_14
            dr(no_HTC_15) = HTC_15
            dr(no_HTC_16) = HTC_16
            dr(no_HTC_17) = HTC_17
            dr(no_HTC_18) = HTC_18
            dr(no_HTC_19) = HTC_19
            dr(no_HTC_20) = HTC_20

            dr(no_CLE) = CLE
            dr(no_Nhap_Kho_T) = Nhap_Kho_T
            dr(no_Xuat_Kho_T) = Xuat_Kho_T
            dr(no_Nhap_Kho_TP_T) = Nhap_Kho_TP_T
            dr(no_TIEN_NGHI_LE) = TIEN_NGHI_LE
            dr(no_TL_Khac) = TL_Khac
            dr(no_LuongNgoaiDG) = LuongNgoaiDG
            dr(no_CONG_GT_VP) = CONG_GT_VP
            dr(no_CONG_GT_DOI) = CONG_GT_DOI
            ' Here the index names and property names differ: no_CongNhan receives CONG_CongNhan,
            ' and no_CongNhanPV receives CONG_CongNhanPV. Any renaming must keep this pairing.
            dr(no_CongNhan) = CONG_CongNhan
            dr(no_CongNhanPV) = CONG_CongNhanPV
        Catch ex As Exception
            ' An exception from any assignment, such as a value the column's type rejects, stops
            ' the copy at that statement. Columns already set keep their new values, and the rest
            ' keep whatever the row held before. The exception is logged under this method's name
            ' and is not rethrown, so the caller cannot tell a partial copy from a complete one.
            WriteExceptionLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ' The user sees the exception text after ErrorMessagePrefix(). The remaining arguments
            ' are handed to ShowMsg unchanged to control how the message box is displayed.
            ShowMsg(ErrorMessagePrefix() & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
    End Sub
#End Region

End Class
