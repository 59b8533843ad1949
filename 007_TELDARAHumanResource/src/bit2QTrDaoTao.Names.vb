''' <summary>The training place and result under the names QuaTrinhDaoTaoForm sets them (ten_trg, kqua_qt).</summary>
Partial Public Class bit2QTrDaoTao
    Public Property ten_trg As String
        Get
            Return NOI_DT
        End Get
        Set(ByVal value As String)
            NOI_DT = value
        End Set
    End Property

    Public Property kqua_qt As String
        Get
            Return KQ_DT
        End Get
        Set(ByVal value As String)
            KQ_DT = value
        End Set
    End Property
End Class
