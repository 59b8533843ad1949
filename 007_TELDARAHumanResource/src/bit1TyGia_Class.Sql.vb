''' <summary>
''' The statements bit1TyGia_Class runs on LST_HRM_TyGiaTT (one exchange rate per month and year),
''' and the source name it logs its errors under.
''' </summary>
Partial Public Class bit1TyGia_Class
    Private NotInheritable Class SQL_TD_A_AlowIn_B
        Public Const ty_gia_get As String = "SELECT * FROM LST_HRM_TyGiaTT WHERE THANG = @THANG AND NAM = @NAM"
        Public Const ty_gia_load_table As String = "SELECT * FROM LST_HRM_TyGiaTT ORDER BY NAM, THANG"
        Public Const ty_gia_insert As String = "INSERT INTO LST_HRM_TyGiaTT (THANG, NAM, TY_GIA, NGAY_Q_DOI) VALUES (@THANG, @NAM, @TY_GIA, @NGAY_Q_DOI)"
        Public Const ty_gia_update As String = "UPDATE LST_HRM_TyGiaTT SET TY_GIA = @TY_GIA, NGAY_Q_DOI = @NGAY_Q_DOI WHERE THANG = @THANG AND NAM = @NAM"
        Public Const ty_gia_delete As String = "DELETE FROM LST_HRM_TyGiaTT WHERE THANG = @THANG AND NAM = @NAM"
    End Class
    Private NotInheritable Class MsgId
        Public Const Loi As String = "bit1TyGia_Class"
    End Class
End Class
