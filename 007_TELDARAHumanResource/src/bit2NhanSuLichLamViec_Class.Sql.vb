''' <summary>
''' The statements bit2NhanSuLichLamViec_Class runs on table bit2NhanSuLichLamViec (work calendars).
''' </summary>
Partial Public Class bit2NhanSuLichLamViec_Class
    Private NotInheritable Class SQLConst
        Public Const bit_nhansu2032_load As String = "SELECT ID_LICH_LV, MA_LICH_LV, TEN_LICH_LV, DIEN_GIAI, ID_DV, ID_BP, NAM, THANG, TU_NGAY, DEN_NGAY, ID_LOAI_CONG, SO_CONG_CHUAN, NGAY_TAO, NGAY_SUA, UserId FROM bit2NhanSuLichLamViec WHERE ID_LICH_LV = @ID_LICH_LV"
        Public Const bit_nhansu2032_loadtable As String = "SELECT ID_LICH_LV, MA_LICH_LV, TEN_LICH_LV, DIEN_GIAI, ID_DV, ID_BP, NAM, THANG, TU_NGAY, DEN_NGAY, ID_LOAI_CONG, SO_CONG_CHUAN, NGAY_TAO, NGAY_SUA, UserId FROM bit2NhanSuLichLamViec ORDER BY NAM, THANG"
        Public Const bit_nhansu2032_insert As String = "INSERT INTO bit2NhanSuLichLamViec (MA_LICH_LV, TEN_LICH_LV, DIEN_GIAI, ID_DV, ID_BP, NAM, THANG, TU_NGAY, DEN_NGAY, ID_LOAI_CONG, SO_CONG_CHUAN, NGAY_TAO, NGAY_SUA, UserId) VALUES (@MA_LICH_LV, @TEN_LICH_LV, @DIEN_GIAI, @ID_DV, @ID_BP, @NAM, @THANG, @TU_NGAY, @DEN_NGAY, @ID_LOAI_CONG, @SO_CONG_CHUAN, @NGAY_TAO, @NGAY_SUA, @UserId); SELECT SCOPE_IDENTITY()"
        Public Const bit_nhansu2032_update As String = "UPDATE bit2NhanSuLichLamViec SET MA_LICH_LV = @MA_LICH_LV, TEN_LICH_LV = @TEN_LICH_LV, DIEN_GIAI = @DIEN_GIAI, ID_DV = @ID_DV, ID_BP = @ID_BP, NAM = @NAM, THANG = @THANG, TU_NGAY = @TU_NGAY, DEN_NGAY = @DEN_NGAY, ID_LOAI_CONG = @ID_LOAI_CONG, SO_CONG_CHUAN = @SO_CONG_CHUAN, NGAY_TAO = @NGAY_TAO, NGAY_SUA = @NGAY_SUA, UserId = @UserId WHERE ID_LICH_LV = @ID_LICH_LV"
        Public Const bit_nhansu2032_delete As String = "DELETE FROM bit2NhanSuLichLamViec WHERE ID_LICH_LV = @ID_LICH_LV"
        Public Const bit_nhansu2032_exist As String = "SELECT COUNT(*) FROM bit2NhanSuLichLamViec WHERE ID_LICH_LV = @ID_LICH_LV"
        Public Const bit_nhansu2032_existexid As String = "SELECT COUNT(*) FROM bit2NhanSuLichLamViec WHERE ID_LICH_LV <> @ID_LICH_LV"
    End Class
End Class
