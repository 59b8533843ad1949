''' <summary>The record id and the attached decision file under the names QuaTrinhKhenThuongForm sets them.</summary>
Partial Public Class bit2QTrKhenThuong
    Public Property ID As Integer
        Get
            Return ID_QTKT
        End Get
        Set(ByVal value As Integer)
            ID_QTKT = value
        End Set
    End Property

    ''' <summary>Path of the file attached to the reward (the decision's scan).</summary>
    Public Property DuongDanFile As String
End Class
