''' <summary>
''' Column names that GETfromDR reads under Me.Table: the transfer table's columns, and the staff key.
''' </summary>
Partial Public Class bit2QTrThuyenChuyen
    Private ReadOnly Table As New TableNames

    Private NotInheritable Class TableNames
        Public ReadOnly QTTHUYENCHUYEN As New QTTHUYENCHUYENNames
        Public ReadOnly DIEU_TIET As New DIEU_TIETNames
    End Class

    Private NotInheritable Class QTTHUYENCHUYENNames
        Public ReadOnly ID As String = "ID_QTTCHUYEN"
        Public ReadOnly BP_CU As String = "ID_BP_CU"
        Public ReadOnly BP_MOI As String = "ID_BP_MOI"
        Public ReadOnly TO_NHOM_CU As String = "TO_NHOM_CU"
        Public ReadOnly TO_NHOM_MOI As String = "TO_NHOM_MOI"
        Public ReadOnly NGAY_CHUYEN As String = "NGAY_CHUYEN"
        Public ReadOnly SO_QD As String = "SO_QD"
        Public ReadOnly NGAY_KQD As String = "NGAY_KQD"
        Public ReadOnly NGUOI_KQD As String = "NGUOI_KQD"
        Public ReadOnly LYDO_CHUYEN As String = "LYDO_CHUYEN"
        Public ReadOnly GHICHU As String = "GHICHU"
    End Class

    Private NotInheritable Class DIEU_TIETNames
        Public ReadOnly ID As String = "ID_DT"
    End Class
End Class
