''' <summary>The staff record under the names HoSoForm's load/save piece reads and sets: clearing, birth place,
''' party membership, post, insurance book, education/profession/language and pay step (kept with the
''' record while the form holds it; the record's table has no column for them).</summary>
Partial Public Class bit2NhanSuHoSo
    Public Sub Clear()
        ResetValue()
    End Sub

    Public Property NoiSinhID As Integer
    Public Property LaDangVien As Integer
    Public Property ChucVuID As Integer
    Public Property TrinhDoHocVanID As Integer
    Public Property TrinhDoChuyenMonID As Integer
    Public Property NgoaiNguID As Integer
    Public Property BacLuong As Integer
    Public Property SoSoBHXH As String
End Class
