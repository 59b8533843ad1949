''' <summary>
''' Flags frmTuyChonIn keeps about its option tree and its choices. Structures, so setting a field
''' of one of these types to Nothing clears every flag.
''' </summary>
Public Structure TreeviewState
    Public IsNew As Boolean
    Public ChiTieuLoaded As Boolean
    Public DonViLoaded As Boolean
    Public BoPhanLoaded As Boolean
    Public DoiTuongLoaded As Boolean
    Public OtherLoaded As Boolean
End Structure

Public Structure ThongTinTuyChonIn
    Public bDaChon As Boolean
    Public bCoThamSo As Boolean
    Public bDonVi As Boolean
    Public bPhongBan As Boolean
    Public bDoiTuong As Boolean
    Public bThongTinKhac As Boolean
End Structure

Public Structure TrangThaiChon
    Public DangCapNhat As Boolean
    Public CoLuaChon As Boolean
    Public DaChonDonVi As Boolean
    Public DaChonBoPhan As Boolean
    Public DaChonDanhSach As Boolean
    Public DaChonKhac As Boolean
End Structure
