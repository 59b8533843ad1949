''' <summary>The leave record's kind, added days and note, as QuaTrinhNghiPhepForm sets them from its grid; the added days are the year's leave days (SO_NGAY_PHEP).</summary>
Partial Public Class bit2NhanSuNgayPhep
    Public Property Loai As Integer

    Public Property SoNgayPhepCongThem As Double
        Get
            Return SO_NGAY_PHEP
        End Get
        Set(ByVal value As Double)
            SO_NGAY_PHEP = value
        End Set
    End Property

    Public Property GhiChu As String
End Class
