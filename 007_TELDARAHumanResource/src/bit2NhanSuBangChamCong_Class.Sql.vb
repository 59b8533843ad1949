''' <summary>
''' The statements bit2NhanSuBangChamCong_Class runs (timesheet rows in bit2NhanSuBangChamCong: one row per
''' staff member and month, VALUE1..VALUE31 the days; THANH_PHAN is the staff record; ID_BP 0 takes every department; ID, IDTam, Thang and IDChiTiet, MaCong are
''' the names BangChamCongForm reads), and the column and
''' parameter names it sends and reads.
''' </summary>
Partial Public Class bit2NhanSuBangChamCong_Class
    Private Const _ID_DT As String = "ID_DT"
    Private Const _THANG_NAM As String = "THANG_NAM"
    Private Const _ID_BP As String = "ID_BP"
    Private Const _TU_NGAY As String = "TU_NGAY"
    Private Const _DEN_NGAY As String = "DEN_NGAY"
    Private Const _VALUE1 As String = "VALUE1"
    Private Const _VALUE2 As String = "VALUE2"
    Private Const _VALUE3 As String = "VALUE3"
    Private Const _VALUE4 As String = "VALUE4"
    Private Const _VALUE5 As String = "VALUE5"
    Private Const _VALUE6 As String = "VALUE6"
    Private Const _VALUE7 As String = "VALUE7"
    Private Const _VALUE8 As String = "VALUE8"
    Private Const _VALUE9 As String = "VALUE9"
    Private Const _VALUE10 As String = "VALUE10"
    Private Const _VALUE11 As String = "VALUE11"
    Private Const _VALUE12 As String = "VALUE12"
    Private Const _VALUE13 As String = "VALUE13"
    Private Const _VALUE14 As String = "VALUE14"
    Private Const _VALUE15 As String = "VALUE15"
    Private Const _VALUE16 As String = "VALUE16"
    Private Const _VALUE17 As String = "VALUE17"
    Private Const _VALUE18 As String = "VALUE18"
    Private Const _VALUE19 As String = "VALUE19"
    Private Const _VALUE20 As String = "VALUE20"
    Private Const _VALUE21 As String = "VALUE21"
    Private Const _VALUE22 As String = "VALUE22"
    Private Const _VALUE23 As String = "VALUE23"
    Private Const _VALUE24 As String = "VALUE24"
    Private Const _VALUE25 As String = "VALUE25"
    Private Const _VALUE26 As String = "VALUE26"
    Private Const _VALUE27 As String = "VALUE27"
    Private Const _VALUE28 As String = "VALUE28"
    Private Const _VALUE29 As String = "VALUE29"
    Private Const _VALUE30 As String = "VALUE30"
    Private Const _VALUE31 As String = "VALUE31"
    Private NotInheritable Class _bit2NhanSuBangChamCong_Class
        Public Const bit2NhanSuBangChamCong_LoadTable As String = "SELECT ID_DT, THANG_NAM, VALUE1, VALUE2, VALUE3, VALUE4, VALUE5, VALUE6, VALUE7, VALUE8, VALUE9, VALUE10, VALUE11, VALUE12, VALUE13, VALUE14, VALUE15, VALUE16, VALUE17, VALUE18, VALUE19, VALUE20, VALUE21, VALUE22, VALUE23, VALUE24, VALUE25, VALUE26, VALUE27, VALUE28, VALUE29, VALUE30, VALUE31 FROM bit2NhanSuBangChamCong"
        Public Const bit2NhanSuBangChamCong_Insert As String = "INSERT INTO bit2NhanSuBangChamCong (ID_DT, THANG_NAM, VALUE1, VALUE2, VALUE3, VALUE4, VALUE5, VALUE6, VALUE7, VALUE8, VALUE9, VALUE10, VALUE11, VALUE12, VALUE13, VALUE14, VALUE15, VALUE16, VALUE17, VALUE18, VALUE19, VALUE20, VALUE21, VALUE22, VALUE23, VALUE24, VALUE25, VALUE26, VALUE27, VALUE28, VALUE29, VALUE30, VALUE31) VALUES (@ID_DT, @THANG_NAM, @VALUE1, @VALUE2, @VALUE3, @VALUE4, @VALUE5, @VALUE6, @VALUE7, @VALUE8, @VALUE9, @VALUE10, @VALUE11, @VALUE12, @VALUE13, @VALUE14, @VALUE15, @VALUE16, @VALUE17, @VALUE18, @VALUE19, @VALUE20, @VALUE21, @VALUE22, @VALUE23, @VALUE24, @VALUE25, @VALUE26, @VALUE27, @VALUE28, @VALUE29, @VALUE30, @VALUE31)"
        Public Const bit2NhanSuBangChamCong_Update As String = "UPDATE bit2NhanSuBangChamCong SET VALUE1 = @VALUE1, VALUE2 = @VALUE2, VALUE3 = @VALUE3, VALUE4 = @VALUE4, VALUE5 = @VALUE5, VALUE6 = @VALUE6, VALUE7 = @VALUE7, VALUE8 = @VALUE8, VALUE9 = @VALUE9, VALUE10 = @VALUE10, VALUE11 = @VALUE11, VALUE12 = @VALUE12, VALUE13 = @VALUE13, VALUE14 = @VALUE14, VALUE15 = @VALUE15, VALUE16 = @VALUE16, VALUE17 = @VALUE17, VALUE18 = @VALUE18, VALUE19 = @VALUE19, VALUE20 = @VALUE20, VALUE21 = @VALUE21, VALUE22 = @VALUE22, VALUE23 = @VALUE23, VALUE24 = @VALUE24, VALUE25 = @VALUE25, VALUE26 = @VALUE26, VALUE27 = @VALUE27, VALUE28 = @VALUE28, VALUE29 = @VALUE29, VALUE30 = @VALUE30, VALUE31 = @VALUE31 WHERE ID_DT = @ID_DT AND THANG_NAM = @THANG_NAM"
        Public Const bit2NhanSuBangChamCong_Delete As String = "DELETE FROM bit2NhanSuBangChamCong WHERE ID_DT = @ID_DT AND THANG_NAM = @THANG_NAM"
        Public Const bit2NhanSuBangChamCong_Exist As String = "SELECT COUNT(*) FROM bit2NhanSuBangChamCong WHERE ID_DT = @ID_DT AND THANG_NAM = @THANG_NAM"
        Public Const bit2NhanSuBangChamCong_LoadChamCong As String = "SELECT THANH_PHAN.ID_DT, THANH_PHAN.MA_DT, THANH_PHAN.TEN_DT, CC.ID_DT AS ID, THANH_PHAN.ID_DT AS IDTam, CC.THANG_NAM AS Thang, CC.THANG_NAM, CC.VALUE1, CC.VALUE2, CC.VALUE3, CC.VALUE4, CC.VALUE5, CC.VALUE6, CC.VALUE7, CC.VALUE8, CC.VALUE9, CC.VALUE10, CC.VALUE11, CC.VALUE12, CC.VALUE13, CC.VALUE14, CC.VALUE15, CC.VALUE16, CC.VALUE17, CC.VALUE18, CC.VALUE19, CC.VALUE20, CC.VALUE21, CC.VALUE22, CC.VALUE23, CC.VALUE24, CC.VALUE25, CC.VALUE26, CC.VALUE27, CC.VALUE28, CC.VALUE29, CC.VALUE30, CC.VALUE31 FROM bit2NhanSuHoSo THANH_PHAN LEFT JOIN bit2NhanSuBangChamCong CC ON CC.ID_DT = THANH_PHAN.ID_DT AND CC.THANG_NAM = @THANG_NAM WHERE (@ID_BP = 0 OR THANH_PHAN.ID_BP = @ID_BP) ORDER BY THANH_PHAN.MA_DT"
        Public Const bit2NhanSuBangChamCong_LoadChamCongSub As String = "SELECT THANH_PHAN.ID_DT, THANH_PHAN.MA_DT, THANH_PHAN.TEN_DT, CT.ID_CONG AS IDChiTiet, CT.ID_CA AS MaCong, CT.ID_CONG, CT.ID_CA, CT.ID_LICHNGHI, CT.NGAY_THANG, CT.CONG_CA, CT.HESO_CONG, CT.SO_CONG, CT.CONG_TP, CT.GHI_CHU FROM bit2NhanSuBangChamCongChiTiet CT INNER JOIN bit2NhanSuHoSo THANH_PHAN ON THANH_PHAN.ID_DT = CT.ID_DT WHERE (@ID_BP = 0 OR THANH_PHAN.ID_BP = @ID_BP) AND CT.NGAY_THANG BETWEEN @TU_NGAY AND @DEN_NGAY"
        Public Const bit2NhanSuBangChamCong_LoadLichNghi As String = "SELECT * FROM bit1LichNghi WHERE NGAY_NGHI BETWEEN @TU_NGAY AND @DEN_NGAY ORDER BY NGAY_NGHI"
        Public Const bit2NhanSuBangChamCong_DeleteBP As String = "DELETE FROM bit2NhanSuBangChamCong WHERE THANG_NAM = @THANG_NAM AND ID_DT IN (SELECT ID_DT FROM bit2NhanSuHoSo WHERE ID_BP = @ID_BP)"
    End Class
    Private NotInheritable Class _bit2Ca_Class
        Public Const bit2Ca_LoadCombo As String = "SELECT MA_CA AS CODE, TEN_CA AS NAME FROM bit2Ca ORDER BY MA_CA"
    End Class
End Class
