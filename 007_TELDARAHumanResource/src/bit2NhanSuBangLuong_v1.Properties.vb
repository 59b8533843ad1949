' Holds a flat set of Decimal values as read/write auto-properties on this partial class, with no
' validation, derived members or links between properties, so each one returns exactly what a
' caller last assigned.
Partial Public Class bit2NhanSuBangLuong_v1
#Region "Properties"

#Region "III THU NHẬP TRONG THÁNG"

    ''' <summary>
    ''' Every property here starts at zero until assigned, so an unset value cannot be told apart
    ''' from a real zero. Because the type is Decimal rather than Double, sums and products of these
    ''' values avoid binary floating-point rounding of decimal fractions.
    ''' </summary>
    Public Property NCC As Decimal

    Public Property PCKHAC As Decimal

    Public Property PHEPN As Decimal

    Public Property PDN As Decimal

    Public Property CTG_N As Decimal

    Public Property TLTG_N As Decimal

    Public Property CTG_D As Decimal

    Public Property TLTG_D As Decimal

    Public Property C26 As Decimal

    Public Property C27 As Decimal

    Public Property CCV As Decimal

    Public Property TLCV As Decimal

    Public Property C30 As Decimal

    Public Property C31 As Decimal

    Public Property CTHEM_NN As Decimal

    Public Property TLTHEM_NN As Decimal

    Public Property C34 As Decimal

    Public Property C35 As Decimal

    Public Property CPHEP As Decimal

    Public Property TLPHEP As Decimal

    Public Property GTHEM_NT As Decimal

    Public Property TLTHEM_NT As Decimal

    Public Property GTHEM_D As Decimal

    Public Property TLTHEM_D As Decimal

    Public Property GTHEM_NN As Decimal

    Public Property C43 As Decimal

    Public Property GTHEM_DN As Decimal

    Public Property TLTHEM_DN As Decimal

    Public Property GTHEM_NL As Decimal

    Public Property TLTHEM_NL As Decimal

    Public Property GTHEM_DL As Decimal

    Public Property TLTHEM_DL As Decimal

    Public Property C50 As Decimal

    Public Property PCC3 As Decimal

    Public Property C52 As Decimal

    Public Property C53 As Decimal

    Public Property THUONG_T As Decimal

    Public Property TPHAT_T As Decimal

    Public Property BHXH_T As Decimal

    Public Property BHYT_T As Decimal

    Public Property TCHUALINH As Decimal

    Public Property TUNG As Decimal

    ''' <summary>
    ''' TONG is an ordinary stored value like its neighbours; nothing in this class recomputes it
    ''' when the other properties change, so any code that updates those must also set TONG.
    ''' </summary>
    Public Property TONG As Decimal

    Public Property C61 As Decimal

    Public Property C62 As Decimal

    Public Property C63 As Decimal

    ''' <summary>
    ''' THUCLINH_T is also just stored, with no check on sign or range, so negative or very large
    ''' values are accepted as assigned.
    ''' </summary>
    Public Property THUCLINH_T As Decimal

    Public Property TLC As Decimal

    Public Property TLM As Decimal

    Public Property HSLM As Decimal

    Public Property HSHTCV_T As Decimal

    Public Property DGLM As Decimal

    Public Property HSDT_T As Decimal

    Public Property HSBS As Decimal

    Public Property HSK_CB As Decimal

    Public Property C74 As Decimal

    Public Property C75 As Decimal

    Public Property C76 As Decimal

    Public Property C77 As Decimal

    Public Property C78 As Decimal

    Public Property C79 As Decimal

    Public Property PCTONG As Decimal

    Public Property C81 As Decimal

    Public Property C82 As Decimal

    Public Property C83 As Decimal

    Public Property C84 As Decimal

    Public Property C85 As Decimal

    Public Property DTTT_T As Decimal

    Public Property DTGOC As Decimal

    Public Property LBS As Decimal

    Public Property CCD As Decimal

    Public Property HSCD As Decimal

    Public Property HSBHYT As Decimal

    Public Property HSBHXH As Decimal

    Public Property GTCD As Decimal

    Public Property HSK_TL As Decimal

    Public Property TLKIEM_CD As Decimal

    Public Property HSGTHEM_NT As Decimal

    Public Property HSGTHEM_NN As Decimal

    ''' <summary>
    ''' A Decimal overflow in arithmetic on these properties raises an OverflowException rather than
    ''' wrapping around.
    ''' </summary>
    Public Property HSGTHEM_NL As Decimal

#End Region
#End Region ' Properties
End Class
