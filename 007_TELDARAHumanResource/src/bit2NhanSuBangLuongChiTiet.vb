' A flat record with five Integer identifiers and a long run of Decimal amounts, all as
' auto-implemented read/write properties. Nothing in this class validates, derives or totals
' anything, so every value is exactly what the caller assigned, or the type default if never set.
Imports TELDARA.Common.Extensions
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common

Partial Public Class bit2NhanSuBangLuongChiTiet

#Region "Property"

    ''' <summary>
    ''' Integer identifiers default to 0 when never assigned, and nothing here checks that they
    ''' point to an existing record.
    ''' </summary>
    Public Property ID As Integer

    Public Property ID_DT As Integer

    Public Property ID_BANG_LUONG As Integer

    Public Property ID_BAC_LUONG As Integer

    Public Property ID_NGACH_LUONG As Integer

    ''' <summary>
    ''' Every amount is Decimal and defaults to 0D, so adding fields such as 0.1 and 0.2 gives
    ''' exactly 0.3, with no binary rounding drift.
    ''' </summary>
    Public Property CONG_CHUAN As Decimal

    Public Property CONG_LAM_THEM1 As Decimal

    Public Property CONG_LAM_THEM2 As Decimal

    Public Property CONG_LAM_THEM3 As Decimal

    ''' <summary>
    ''' CONG_LAM_THEM is not computed from CONG_LAM_THEM1 through CONG_LAM_THEM3, so a caller that
    ''' changes those three must also set this one if the values are meant to agree.
    ''' </summary>
    Public Property CONG_LAM_THEM As Decimal

    Public Property CONG_NGAY_NGHI As Decimal

    Public Property CONG_NGAY_LE As Decimal

    Public Property CONG_NGOAI_GIO As Decimal

    Public Property CONG_THUONG As Decimal

    Public Property CONG_PHAT As Decimal

    Public Property CONG_KHONG_LUONG As Decimal

    Public Property CONG_TRU_LUONG As Decimal

    Public Property CONG_TINH_LUONG As Decimal

    Public Property LUONG_CB As Decimal

    Public Property HE_SO_LUONG As Decimal

    Public Property MUC_LUONG As Decimal

    Public Property PTR_LUONG As Decimal

    Public Property NGAY_LUONG As Decimal

    Public Property HE_SO_PHU_CAP As Decimal

    Public Property LUONG_SAN_PHAM As Decimal

    Public Property LUONG_LAM_THEM As Decimal

    Public Property TIEN_LUONG As Decimal

    Public Property THUONG_DU_AN As Decimal

    Public Property THUONG_NGAY_LE As Decimal

    Public Property THUONG_KHAC As Decimal

    Public Property TIEN_THUONG As Decimal

    Public Property TIEN_HO_TRO As Decimal

    Public Property TIEN_CTP As Decimal

    Public Property TIEN_KHAC As Decimal

    Public Property PC_TIEN_AN As Decimal

    Public Property PC_DI_LAI As Decimal

    Public Property PC_DIEN_THOAI As Decimal

    Public Property PC_CHUC_VU As Decimal

    Public Property PC_TRACH_NHIEM As Decimal

    Public Property PC_KIEM_NHIEM As Decimal

    Public Property PC_DOC_HAI As Decimal

    Public Property PC_KHU_VUC As Decimal

    Public Property PC_THU_HUT As Decimal

    Public Property PC_THAM_NIEN As Decimal

    Public Property PC_DAC_THU As Decimal

    Public Property PC_CTP As Decimal

    Public Property PC_UU_DAI As Decimal

    Public Property PC_CHUYEN_CAN As Decimal

    Public Property PC_DIEU_CHINH As Decimal

    Public Property PC_NGOAI_GIO As Decimal

    Public Property PC_CA1 As Decimal

    Public Property PC_CA2 As Decimal

    Public Property PC_CA3 As Decimal

    Public Property PC_KHAC As Decimal

    ''' <summary>
    ''' PHU_CAP1 through PHU_CAP9 are nine independent slots with no shared rule, and none of them
    ''' feeds TIEN_PHU_CAP automatically.
    ''' </summary>
    Public Property PHU_CAP1 As Decimal

    Public Property PHU_CAP2 As Decimal

    Public Property PHU_CAP3 As Decimal

    Public Property PHU_CAP4 As Decimal

    Public Property PHU_CAP5 As Decimal

    Public Property PHU_CAP6 As Decimal

    Public Property PHU_CAP7 As Decimal

    Public Property PHU_CAP8 As Decimal

    Public Property PHU_CAP9 As Decimal

    Public Property TIEN_PHU_CAP As Decimal

    Public Property TIEN_TAM_UNG As Decimal

    Public Property TIEN_GIAM_TRU As Decimal

    ''' <summary>
    ''' TONG_LUONG and TONG_THU_NHAP are stored values, not sums of the other fields, and their
    ''' setters accept any Decimal, including negatives.
    ''' </summary>
    Public Property TONG_LUONG As Decimal

    Public Property TONG_THU_NHAP As Decimal

#End Region

End Class
