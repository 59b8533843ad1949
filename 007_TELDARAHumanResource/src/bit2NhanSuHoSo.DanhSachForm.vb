''' <summary>The staff record as the staff list reads it: the record itself, and the name check of its edit.</summary>
Partial Public Class bit2NhanSuHoSo
    Public ReadOnly Property HoSo As bit2NhanSuHoSo
        Get
            Return Me
        End Get
    End Property

    ''' <summary>A record needs a name.</summary>
    Public Function KiemTraHopLe(ByVal TEN_DT As String, ByVal ID_DT As Integer) As Boolean
        Return Trim(TEN_DT) <> ""
    End Function
End Class
