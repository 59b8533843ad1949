''' <summary>
''' Parameter names (INPUT_, sent to the pr_HRM_bf_HRM_DanhSach_NghiViec_ procedures) and column
''' names (OUTPUT_, read back) of bit2NhanSuNghiViec.
''' </summary>
Partial Public Class bit2NhanSuNghiViec
    Private Const INPUT_ID_BP As String = "@ID_BP"
    Private Const INPUT_ID_DT As String = "@ID_DT"
    Private Const INPUT_SO_QD As String = "@SO_QD"
    Private Const INPUT_NGAY_QD As String = "@NGAY_QD"
    Private Const INPUT_NGAY_ThoiViec As String = "@NGAY_ThoiViec"
    Private Const INPUT_ID_LyDoThoiViec As String = "@ID_LyDoThoiViec"
    Private Const INPUT_GHI_CHU As String = "@GHI_CHU"
    Private Const INPUT_ID_DTs As String = "@ID_DTs"
    Private Const OUTPUT_ID_BP As String = "ID_BP"
    Private Const OUTPUT_ID_DT As String = "ID_DT"
    Private Const OUTPUT_SO_QD As String = "SO_QD"
    Private Const OUTPUT_NGAY_QD As String = "NGAY_QD"
    Private Const OUTPUT_NGAY_ThoiViec As String = "NGAY_ThoiViec"
    Private Const OUTPUT_ID_LyDoThoiViec As String = "ID_LyDoThoiViec"
    Private Const OUTPUT_GHI_CHU As String = "GHI_CHU"
End Class
