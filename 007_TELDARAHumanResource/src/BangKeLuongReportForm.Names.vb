Partial Public Class BangKeLuongReportForm
    ''' <summary>
    ''' Staff pick list columns (shown, key, name) and the message for a missing staff code.
    ''' </summary>
    Private Const MADT_NAME As String = "MA_DT, TEN_DT"
    Private Const MADT_SAVE As String = "MA_DT"
    Private Const HOTENDT_NAME As String = "TEN_DT"
    Private Const msg1000100 As String = "Bạn chưa chọn nhân viên!"
End Class
