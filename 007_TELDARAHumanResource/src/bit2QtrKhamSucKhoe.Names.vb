''' <summary>
''' The record id and the employee code under the names QuaTrinhKhamSucKhoeForm sets them.
''' </summary>
Partial Public Class bit2QtrKhamSucKhoe
    Public Property IDQtrKhamSucKhoe As Integer
        Get
            Return ID_QTTTSK
        End Get
        Set(ByVal value As Integer)
            ID_QTTTSK = value
        End Set
    End Property

    ''' <summary>The employee's code (MA_DT) of the row being handled.</summary>
    Public Property ID_NV As String
End Class
