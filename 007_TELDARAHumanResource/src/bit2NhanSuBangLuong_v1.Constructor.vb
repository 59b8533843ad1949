' Holds one record made of four integer keys, many decimal amounts, one more integer and a single
' string; it has no behaviour beyond storing them. The only constructor takes every value by
' position and copies each argument into the property with the same name, so one call fills the
' whole record. No value is checked, rounded or derived: zero, negative or out-of-range input is
' kept as given. The properties are public and writable, so code holding the object can replace
' any value after construction.
Partial Public Class bit2NhanSuBangLuong_v1
    ''' <summary>
    ''' Every argument is positional and most share the Decimal type, so swapping two neighbouring
    ''' Decimal arguments still compiles but silently stores each value in the other's property.
    ''' Callers must follow this exact order, and inserting a parameter shifts the meaning of every
    ''' later argument at each call site.
    ''' </summary>
    Public Sub New(ID_DT As Integer, NAM As Integer, THANG As Integer, ID_TT As Integer, TY_GIA As Decimal, LTT As Decimal, LCB As Decimal, HSLCB As Decimal, C03 As Decimal, C04 As Decimal, PCTN As Decimal, PCTH As Decimal, HSPC_DH As Decimal, CNCD As Decimal, NCM As Decimal, C10 As Decimal, C11 As Decimal, PCCTP As Decimal, C13 As Decimal, C14 As Decimal, HSPC_C3 As Decimal, PCTG As Decimal, C17 As Decimal, NCC As Decimal, PCKHAC As Decimal, PHEPN As Decimal, PDN As Decimal, CTG_N As Decimal, TLTG_N As Decimal, CTG_D As Decimal, TLTG_D As Decimal, C26 As Decimal, C27 As Decimal, CCV As Decimal, TLCV As Decimal, C30 As Decimal, C31 As Decimal, CTHEM_NN As Decimal, TLTHEM_NN As Decimal, C34 As Decimal, C35 As Decimal, CPHEP As Decimal, TLPHEP As Decimal, GTHEM_NT As Decimal, TLTHEM_NT As Decimal, GTHEM_D As Decimal, TLTHEM_D As Decimal, GTHEM_NN As Decimal, C43 As Decimal, GTHEM_DN As Decimal, TLTHEM_DN As Decimal, GTHEM_NL As Decimal, TLTHEM_NL As Decimal, GTHEM_DL As Decimal, TLTHEM_DL As Decimal, C50 As Decimal, PCC3 As Decimal, C52 As Decimal, C53 As Decimal, THUONG_T As Decimal, TPHAT_T As Decimal, BHXH_T As Decimal, BHYT_T As Decimal, TCHUALINH As Decimal, TUNG As Decimal, TONG As Decimal, C61 As Decimal, C62 As Decimal, C63 As Decimal, THUCLINH_T As Decimal, TLC As Decimal, TLM As Decimal, HSLM As Decimal, HSHTCV_T As Decimal, DGLM As Decimal, HSDT_T As Decimal, HSBS As Decimal, HSK_CB As Decimal, C74 As Decimal, C75 As Decimal, C76 As Decimal, C77 As Decimal, C78 As Decimal, C79 As Decimal, PCTONG As Decimal, C81 As Decimal, C82 As Decimal, C83 As Decimal, C84 As Decimal, C85 As Decimal, DTTT_T As Decimal, DTGOC As Decimal, LBS As Decimal, CCD As Decimal, HSCD As Decimal, HSBHYT As Decimal, HSBHXH As Decimal, GTCD As Decimal, HSK_TL As Decimal, TLKIEM_CD As Decimal, HSGTHEM_NT As Decimal, HSGTHEM_NN As Decimal, HSGTHEM_NL As Decimal, HSTLTG_D As Decimal, TONG_SP_DV As Decimal, TIEN_SP_DV As Decimal, QUY_QLy As Decimal, HS_LUONGDV As Decimal, PTR_LC As Decimal, PTR_LM As Decimal, TIEN_CD As Decimal, TRUYTHU As Decimal, TRUYLINH As Decimal, DIEN_GIAI As String, HTC_01 As Decimal, HTC_02 As Decimal, HTC_03 As Decimal, HTC_04 As Decimal, HTC_05 As Decimal, HTC_06 As Decimal, HTC_07 As Decimal, HTC_08 As Decimal, HTC_09 As Decimal, HTC_10 As Decimal, HTC_11 As Decimal, HTC_12 As Decimal, HTC_13 As Decimal, HTC_14 As Decimal, HTC_15 As Decimal, HTC_16 As Decimal, HTC_17 As Decimal, HTC_18 As Decimal, HTC_19 As Decimal, HTC_20 As Decimal, CLE As Integer, Nhap_Kho_T As Decimal, Xuat_Kho_T As Decimal, Nhap_Kho_TP_T As Decimal, TIEN_NGHI_LE As Decimal, TL_Khac As Decimal, LuongNgoaiDG As Decimal, CONG_GT_VP As Decimal, CONG_GT_DOI As Decimal, CONG_CongNhan As Decimal, CONG_CongNhanPV As Decimal)
        ' Each parameter has the same name as a property and hides it inside this constructor. The
        ' Me. qualifier is what makes the left side the property; without it, each line would
        ' assign the parameter to itself and leave the property at its default.
        Me.ID_DT = ID_DT
        ' NAM and THANG are stored without any range check, so a month of 0 or 13 is accepted as
        ' is.
        Me.NAM = NAM
        Me.THANG = THANG
        Me.ID_TT = ID_TT
        ' Decimal keeps base-10 values exactly, so a rate such as 0.1 is stored without the binary
        ' rounding a Double would add.
        Me.TY_GIA = TY_GIA
        Me.LTT = LTT
        Me.LCB = LCB
        Me.HSLCB = HSLCB
        Me.C03 = C03
        Me.C04 = C04
        Me.PCTN = PCTN
        Me.PCTH = PCTH
        Me.HSPC_DH = HSPC_DH
        Me.CNCD = CNCD
        Me.NCM = NCM
        Me.C10 = C10
        Me.C11 = C11
        Me.PCCTP = PCCTP
        Me.C13 = C13
        Me.C14 = C14
        Me.HSPC_C3 = HSPC_C3
        Me.PCTG = PCTG
        Me.C17 = C17
        Me.NCC = NCC
        Me.PCKHAC = PCKHAC
        Me.PHEPN = PHEPN
        Me.PDN = PDN
        Me.CTG_N = CTG_N
        Me.TLTG_N = TLTG_N
        Me.CTG_D = CTG_D
        Me.TLTG_D = TLTG_D
        Me.C26 = C26
        Me.C27 = C27
        Me.CCV = CCV
        Me.TLCV = TLCV
        Me.C30 = C30
        Me.C31 = C31
        Me.CTHEM_NN = CTHEM_NN
        Me.TLTHEM_NN = TLTHEM_NN
        Me.C34 = C34
        Me.C35 = C35
        Me.CPHEP = CPHEP
        Me.TLPHEP = TLPHEP
        Me.GTHEM_NT = GTHEM_NT
        Me.TLTHEM_NT = TLTHEM_NT
        Me.GTHEM_D = GTHEM_D
        Me.TLTHEM_D = TLTHEM_D
        Me.GTHEM_NN = GTHEM_NN
        Me.C43 = C43
        Me.GTHEM_DN = GTHEM_DN
        Me.TLTHEM_DN = TLTHEM_DN
        Me.GTHEM_NL = GTHEM_NL
        Me.TLTHEM_NL = TLTHEM_NL
        Me.GTHEM_DL = GTHEM_DL
        Me.TLTHEM_DL = TLTHEM_DL
        Me.C50 = C50
        Me.PCC3 = PCC3
        Me.C52 = C52
        Me.C53 = C53
        Me.THUONG_T = THUONG_T
        Me.TPHAT_T = TPHAT_T
        Me.BHXH_T = BHXH_T
        Me.BHYT_T = BHYT_T
        Me.TCHUALINH = TCHUALINH
        Me.TUNG = TUNG
        Me.TONG = TONG
        Me.C61 = C61
        Me.C62 = C62
        Me.C63 = C63
        Me.THUCLINH_T = THUCLINH_T
        Me.TLC = TLC
        Me.TLM = TLM
        Me.HSLM = HSLM
        Me.HSHTCV_T = HSHTCV_T
        Me.DGLM = DGLM
        Me.HSDT_T = HSDT_T
        Me.HSBS = HSBS
        Me.HSK_CB = HSK_CB
        Me.C74 = C74
        Me.C75 = C75
        Me.C76 = C76
        Me.C77 = C77
        Me.C78 = C78
        Me.C79 = C79
        Me.PCTONG = PCTONG
        Me.C81 = C81
        Me.C82 = C82
        Me.C83 = C83
        Me.C84 = C84
        Me.C85 = C85
        Me.DTTT_T = DTTT_T
        Me.DTGOC = DTGOC
        Me.LBS = LBS
        Me.CCD = CCD
        Me.HSCD = HSCD
        Me.HSBHYT = HSBHYT
        Me.HSBHXH = HSBHXH
        Me.GTCD = GTCD
        Me.HSK_TL = HSK_TL
        Me.TLKIEM_CD = TLKIEM_CD
        Me.HSGTHEM_NT = HSGTHEM_NT
        Me.HSGTHEM_NN = HSGTHEM_NN
        Me.HSGTHEM_NL = HSGTHEM_NL
        Me.HSTLTG_D = HSTLTG_D
        Me.TONG_SP_DV = TONG_SP_DV
        Me.TIEN_SP_DV = TIEN_SP_DV
        Me.QUY_QLy = QUY_QLy
        Me.HS_LUONGDV = HS_LUONGDV
        Me.PTR_LC = PTR_LC
        Me.PTR_LM = PTR_LM
        Me.TIEN_CD = TIEN_CD
        Me.TRUYTHU = TRUYTHU
        Me.TRUYLINH = TRUYLINH
        ' DIEN_GIAI is the only String in the list; a Nothing argument is stored as Nothing, with
        ' no empty-string default.
        Me.DIEN_GIAI = DIEN_GIAI
        ' HTC_01 through HTC_20 are twenty numbered Decimal values assigned in order. A call that
        ' passes them out of sequence compiles but mislabels every value it moves.
        Me.HTC_01 = HTC_01
        Me.HTC_02 = HTC_02
        Me.HTC_03 = HTC_03
        Me.HTC_04 = HTC_04
        Me.HTC_05 = HTC_05
        Me.HTC_06 = HTC_06
        Me.HTC_07 = HTC_07
        Me.HTC_08 = HTC_08
        Me.HTC_09 = HTC_09
        Me.HTC_10 = HTC_10
        Me.HTC_11 = HTC_11
        Me.HTC_12 = HTC_12
        Me.HTC_13 = HTC_13
        Me.HTC_14 = HTC_14
        Me.HTC_15 = HTC_15
        Me.HTC_16 = HTC_16
        Me.HTC_17 = HTC_17
        Me.HTC_18 = HTC_18
        Me.HTC_19 = HTC_19
        Me.HTC_20 = HTC_20
        ' CLE is an Integer placed between Decimal parameters. A Decimal argument in this position
        ' is a narrowing conversion to Integer, unlike its Decimal neighbours.
        Me.CLE = CLE
        Me.Nhap_Kho_T = Nhap_Kho_T
        Me.Xuat_Kho_T = Xuat_Kho_T
        Me.Nhap_Kho_TP_T = Nhap_Kho_TP_T
        Me.TIEN_NGHI_LE = TIEN_NGHI_LE
        Me.TL_Khac = TL_Khac
        Me.LuongNgoaiDG = LuongNgoaiDG
        Me.CONG_GT_VP = CONG_GT_VP
        Me.CONG_GT_DOI = CONG_GT_DOI
        Me.CONG_CongNhan = CONG_CongNhan
        Me.CONG_CongNhanPV = CONG_CongNhanPV
    End Sub

#Region "Properties"
    ''' <summary>
    ''' These are auto-implemented properties, each backed by a hidden field that the constructor
    ''' fills. Integer and Decimal properties start at 0 before any assignment.
    ''' </summary>
    Public Property ID_DT As Integer
    Public Property NAM As Integer
    Public Property THANG As Integer
    Public Property ID_TT As Integer
    ''' <summary>
    ''' The Decimal properties from here on hold amounts and factors exactly as the constructor
    ''' received them; none is recomputed from the others.
    ''' </summary>
    Public Property TY_GIA As Decimal
    Public Property LTT As Decimal
    Public Property LCB As Decimal
    Public Property HSLCB As Decimal
    Public Property C03 As Decimal
    Public Property C04 As Decimal
    Public Property PCTN As Decimal
    Public Property PCTH As Decimal
    Public Property HSPC_DH As Decimal
    Public Property CNCD As Decimal
    Public Property NCM As Decimal
    Public Property C10 As Decimal
    Public Property C11 As Decimal
    Public Property PCCTP As Decimal
    Public Property C13 As Decimal
    Public Property C14 As Decimal
    Public Property HSPC_C3 As Decimal
    Public Property PCTG As Decimal
    Public Property C17 As Decimal
#End Region

End Class
