''' <summary>The CV record under the names HoSoForm's CV tab reads and sets: add/save/clear, the id and
''' background fields under their long names, and the fields of the staff-record pieces that this
''' record's table has no column for (kept with the record while the form holds it).</summary>
Partial Public Class bit2NhanSuLyLich
    Public Function Add() As Int32
        Return Insert()
    End Function

    Public Function Save() As Int32
        Return Update()
    End Function
    Public Sub Clear()
        ResetValue()
    End Sub

    Public Property ID As Int32
        Get
            Return ID_DT
        End Get
        Set(ByVal value As Int32)
            ID_DT = value
        End Set
    End Property
    Public Property ThanhPhanGiaDinhID As Int32
        Get
            Return ID_TPGD
        End Get
        Set(ByVal value As Int32)
            ID_TPGD = value
        End Set
    End Property
    Public Property ThanhPhanBanThanID As Int32
        Get
            Return ID_TPBT
        End Get
        Set(ByVal value As Int32)
            ID_TPBT = value
        End Set
    End Property
    Public Property TrinhDoVanHoaID As Int32
        Get
            Return ID_VHOA
        End Get
        Set(ByVal value As Int32)
            ID_VHOA = value
        End Set
    End Property
    Public Property TrinhDoChuyenMonID As Int32
        Get
            Return ID_CMON
        End Get
        Set(ByVal value As Int32)
            ID_CMON = value
        End Set
    End Property
    Public Property HocHamID As Int32
        Get
            Return ID_HHAM
        End Get
        Set(ByVal value As Int32)
            ID_HHAM = value
        End Set
    End Property
    Public Property HocViID As Int32
        Get
            Return ID_HVI
        End Get
        Set(ByVal value As Int32)
            ID_HVI = value
        End Set
    End Property
    Public Property LyLuanChinhTriID As Int32
        Get
            Return ID_CTRI
        End Get
        Set(ByVal value As Int32)
            ID_CTRI = value
        End Set
    End Property
    Public Property QuanLyNhaNuocID As Int32
        Get
            Return ID_QLNN
        End Get
        Set(ByVal value As Int32)
            ID_QLNN = value
        End Set
    End Property
    Public Property NgoaiNguID As Int32
        Get
            Return ID_NNGU
        End Get
        Set(ByVal value As Int32)
            ID_NNGU = value
        End Set
    End Property
    Public Property TinHocID As Int32
        Get
            Return ID_THOC
        End Get
        Set(ByVal value As Int32)
            ID_THOC = value
        End Set
    End Property
    Public Property NgayNhapNgu As DateTime
        Get
            Return NGAY_NHAP_NGU
        End Get
        Set(ByVal value As DateTime)
            NGAY_NHAP_NGU = value
        End Set
    End Property
    Public Property NgayVaoDang As DateTime
        Get
            Return NGAY_DANG_DB
        End Get
        Set(ByVal value As DateTime)
            NGAY_DANG_DB = value
        End Set
    End Property
    Public Property NgayChinhThuc As DateTime
        Get
            Return NGAY_DANG_CT
        End Get
        Set(ByVal value As DateTime)
            NGAY_DANG_CT = value
        End Set
    End Property
    Public Property SoTheDang As String
        Get
            Return SO_THE_DANG_VIEN
        End Get
        Set(ByVal value As String)
            SO_THE_DANG_VIEN = value
        End Set
    End Property
    Public Property NoiKetNap As String
        Get
            Return NOI_KN_DANG
        End Get
        Set(ByVal value As String)
            NOI_KN_DANG = value
        End Set
    End Property
    Public Property NgayVaoDoan As DateTime
        Get
            Return NGAY_DOAN
        End Get
        Set(ByVal value As DateTime)
            NGAY_DOAN = value
        End Set
    End Property
    Public Property NoiVaoDoan As String
        Get
            Return NOI_KN_DOAN
        End Get
        Set(ByVal value As String)
            NOI_KN_DOAN = value
        End Set
    End Property
    Public Property ChiBo As String
        Get
            Return CHI_BO_DANG
        End Get
        Set(ByVal value As String)
            CHI_BO_DANG = value
        End Set
    End Property
    Public Property ChuyenNganh As String
        Get
            Return NAM_TN
        End Get
        Set(ByVal value As String)
            NAM_TN = value
        End Set
    End Property
    Public Property DanTocID As Int32
    Public Property TonGiaoID As Int32
    Public Property QuocTichID As Int32
    Public Property TinhTrangHonNhanID As Int32
    Public Property SucKhoeID As Int32
    Public Property NhomMauID As Int32
    Public Property QuanHam As String
    Public Property NguoiGioiThieu As String
    Public Property NgayVaoCongDoan As DateTime
    ''' <summary>The staff-record summary (unit kind, department, post, personal data) read from the record tab.</summary>
    Public Property txtLoaiDV As Object
    Public Property txtPhongBan As Object
    Public Property txtChucVu As Object
    Public Property txtGioiTinh As Object
    Public Property txtNoiSinh As Object
    Public Property txtQueQuan As Object
    Public Property txtCongDan As Object
    Public Property txtDanToc As Object
    Public Property txtTonGiao As Object
    Public Property txtHonNhan As Object
    Public Property txtBacLuong As Object
    Public Property txtMANV As Object
    Public Property txtMobiPhone As Object
    Public Property txtEmail As Object
    Public Property txtHoTen As Object
    Public Property txtCanCuoc As Object
    Public Property txtNgaySinh As Object
    Public Property txtNgayCap As Object
    Public Property txtNgayKhai As Object
    ''' <summary>The background page's save sets the CV fields under these names.</summary>
    Public Property txtVanHoa As Object
        Get
            Return ID_VHOA
        End Get
        Set(ByVal value As Object)
            ID_VHOA = CInt(value)
        End Set
    End Property
    Public Property txtChuyenMon As Object
        Get
            Return ID_CMON
        End Get
        Set(ByVal value As Object)
            ID_CMON = CInt(value)
        End Set
    End Property
    Public Property txtNgoaiNgu As Object
        Get
            Return ID_NNGU
        End Get
        Set(ByVal value As Object)
            ID_NNGU = CInt(value)
        End Set
    End Property
    Public Property txtTinHoc As Object
        Get
            Return ID_THOC
        End Get
        Set(ByVal value As Object)
            ID_THOC = CInt(value)
        End Set
    End Property
    Public Property txtNgachLuong As Object
        Get
            Return ID_CBAC
        End Get
        Set(ByVal value As Object)
            ID_CBAC = CInt(value)
        End Set
    End Property
    Public Property txtNoiVaoDoan As Object
        Get
            Return NOI_KN_DOAN
        End Get
        Set(ByVal value As Object)
            NOI_KN_DOAN = CStr(value)
        End Set
    End Property
    Public Property txtNoiVaoDang As Object
        Get
            Return NOI_KN_DANG
        End Get
        Set(ByVal value As Object)
            NOI_KN_DANG = CStr(value)
        End Set
    End Property
    Public Property txtNgayVaoDoan As Object
        Get
            Return NGAY_DOAN
        End Get
        Set(ByVal value As Object)
            NGAY_DOAN = CDate(value)
        End Set
    End Property
    Public Property txtNgayVaoDang As Object
        Get
            Return NGAY_DANG_DB
        End Get
        Set(ByVal value As Object)
            NGAY_DANG_DB = CDate(value)
        End Set
    End Property
End Class
