''' <summary>The staff member's work status as the retirement list sets it (Status).</summary>
Partial Public Class bit2NhanSuHoSo
    Public Property Status As Integer
End Class
