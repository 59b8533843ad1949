''' <summary>The salary-change record under the names HoSoForm reads and sets.</summary>
Partial Public Class bit2QTrTangGiamLuong
    Public Function Add() As Integer
        Return Insert()
    End Function

    Public Function Save() As Integer
        Return Update()
    End Function
    Public Property ID As Integer
        Get
            Return ID_QTTGL
        End Get
        Set(ByVal value As Integer)
            ID_QTTGL = value
        End Set
    End Property
    Public Property NgayHieuLuc As Date
        Get
            Return NGAY_TGL
        End Get
        Set(ByVal value As Date)
            NGAY_TGL = value
        End Set
    End Property
    Public Property HeSoLuongMoi As Decimal
        Get
            Return HE_SO_LUONG
        End Get
        Set(ByVal value As Decimal)
            HE_SO_LUONG = value
        End Set
    End Property
    Public Property SoQuyetDinh As String
        Get
            Return SO_QD
        End Get
        Set(ByVal value As String)
            SO_QD = value
        End Set
    End Property
    Public Property MucLuong As Decimal
        Get
            Return MUC_LUONG
        End Get
        Set(ByVal value As Decimal)
            MUC_LUONG = value
        End Set
    End Property
    Public Property LuongMoi As Decimal
        Get
            Return LUONG_CB
        End Get
        Set(ByVal value As Decimal)
            LUONG_CB = value
        End Set
    End Property
    Public Property SoThang As Integer
        Get
            Return SO_THANG_XLL
        End Get
        Set(ByVal value As Integer)
            SO_THANG_XLL = value
        End Set
    End Property
    ''' <summary>Old coefficient and salary and the change amount (no column holds them).</summary>
    Public Property HeSoLuongCu As Decimal
    Public Property LuongCu As Decimal
    Public Property MucTangGiam As Decimal
End Class
