''' <summary>
''' The members HeSoLuongForm's pieces call on a salary coefficient under other names: the
''' record's id, pay scale (the coefficient group) and grade step (its kind), the list, loading
''' from a grid row, clearing, and the scale/step duplicate test.
''' </summary>
Partial Public Class bit1HeSoLuong
    Public Property ID As Integer
        Get
            Return ID_HE_SO_LUONG
        End Get
        Set(ByVal value As Integer)
            ID_HE_SO_LUONG = value
        End Set
    End Property

    Public Property ID_NGACH As Integer
        Get
            Return ID_NGACH_LUONG
        End Get
        Set(ByVal value As Integer)
            ID_NGACH_LUONG = value
        End Set
    End Property

    Public Property MaNhomHSL As Integer
        Get
            Return ID_NGACH_LUONG
        End Get
        Set(ByVal value As Integer)
            ID_NGACH_LUONG = value
        End Set
    End Property

    Public Property MaLoaiHSL As Integer
        Get
            Return ID_BAC_LUONG
        End Get
        Set(ByVal value As Integer)
            ID_BAC_LUONG = value
        End Set
    End Property

    Public ReadOnly Property List As DataTable
        Get
            Return LoadTable()
        End Get
    End Property

    ''' <summary>Takes the values of the grid row's data row (a row of List).</summary>
    Public Sub LoadFromRow(ByVal row As C1.Win.C1FlexGrid.Row)
        Dim view As DataRowView = TryCast(row.DataSource, DataRowView)
        If view IsNot Nothing Then ImportFromDR(view.Row)
    End Sub

    Public Sub GetFromGridHSL(ByVal row As C1.Win.C1FlexGrid.Row)
        LoadFromRow(row)
    End Sub

    Public Sub Clear()
        ResetValue()
    End Sub

    Public Function CheckExist(ByVal idNgach As Integer, ByVal idBac As Integer) As Boolean
        Return ExistBacNgach(idBac, idNgach)
    End Function
End Class
