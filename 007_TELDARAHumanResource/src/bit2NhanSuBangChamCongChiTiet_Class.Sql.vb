''' <summary>
''' The statements bit2NhanSuBangChamCongChiTiet_Class runs on bit2NhanSuBangChamCongChiTiet (one row per
''' staff member, day and shift) and the column names it reads from a row.
''' </summary>
Partial Public Class bit2NhanSuBangChamCongChiTiet_Class
    Private Const SQL_LOAD As String = "SELECT ID_CONG, ID_DT, ID_CA, ID_LICHNGHI, NGAY_THANG, CONG_CA, HESO_CONG, SO_CONG, CONG_TP, GHI_CHU FROM bit2NhanSuBangChamCongChiTiet WHERE ID_CONG = @ID_CONG"
    Private Const SQL_LOAD_ALL As String = "SELECT ID_CONG, ID_DT, ID_CA, ID_LICHNGHI, NGAY_THANG, CONG_CA, HESO_CONG, SO_CONG, CONG_TP, GHI_CHU FROM bit2NhanSuBangChamCongChiTiet ORDER BY NGAY_THANG"
    Private Const SQL_INSERT As String = "INSERT INTO bit2NhanSuBangChamCongChiTiet (ID_DT, ID_CA, ID_LICHNGHI, NGAY_THANG, CONG_CA, HESO_CONG, SO_CONG, CONG_TP, GHI_CHU) VALUES (@ID_DT, @ID_CA, @ID_LICHNGHI, @NGAY_THANG, @CONG_CA, @HESO_CONG, @SO_CONG, @CONG_TP, @GHI_CHU); SELECT SCOPE_IDENTITY()"
    Private Const SQL_UPDATE As String = "UPDATE bit2NhanSuBangChamCongChiTiet SET ID_DT = @ID_DT, ID_CA = @ID_CA, ID_LICHNGHI = @ID_LICHNGHI, NGAY_THANG = @NGAY_THANG, CONG_CA = @CONG_CA, HESO_CONG = @HESO_CONG, SO_CONG = @SO_CONG, CONG_TP = @CONG_TP, GHI_CHU = @GHI_CHU WHERE ID_CONG = @ID_CONG"
    Private Const SQL_DELETE As String = "DELETE FROM bit2NhanSuBangChamCongChiTiet WHERE ID_CONG = @ID_CONG"
    Private Const SQL_EXIST As String = "SELECT COUNT(*) FROM bit2NhanSuBangChamCongChiTiet WHERE ID_CONG = @ID_CONG"
    Private Const SQL_DELETE_BANGCHAMCONG As String = "DELETE FROM bit2NhanSuBangChamCongChiTiet WHERE YEAR(NGAY_THANG) = YEAR(@THANG_NAM) AND MONTH(NGAY_THANG) = MONTH(@THANG_NAM) AND ID_DT IN (SELECT ID_DT FROM bit2NhanSuHoSo WHERE ID_BP = @ID_BP)"
End Class
''' <summary>
''' Column names that bit2NhanSuBangChamCongChiTiet_Class.ImportFromDR reads. They live in a module because
''' names of the form GET_<property> clash with the class's own property getters.
''' </summary>
Friend Module bit2NhanSuBangChamCongChiTiet_Columns
    Friend Const GET_ID_CONG As String = "ID_CONG"
    Friend Const GET_ID_DT As String = "ID_DT"
    Friend Const GET_ID_CA As String = "ID_CA"
    Friend Const GET_ID_LICHNGHI As String = "ID_LICHNGHI"
    Friend Const GET_NGAY_THANG As String = "NGAY_THANG"
    Friend Const GET_CONG_CA As String = "CONG_CA"
    Friend Const GET_HESO_CONG As String = "HESO_CONG"
    Friend Const GET_SO_CONG As String = "SO_CONG"
    Friend Const GET_CONG_TP As String = "CONG_TP"
    Friend Const GET_GHI_CHU As String = "GHI_CHU"
End Module
