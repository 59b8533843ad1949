''' <summary>
''' Names of the columns and parameters that bit2NhanSuNghiHuu reads and sends, one constant per name.
''' </summary>
Partial Public Class bit2NhanSuNghiHuu
    Private NotInheritable Class T
        Public Const ID_BP As String = "ID_BP"
        Public Const ID_DT As String = "ID_DT"
        Public Const SO_QD As String = "SO_QD"
        Public Const NGAY_QD As String = "NGAY_QD"
        Public Const NGAY_NGHI As String = "NGAY_NGHI"
        Public Const THANG_TC As String = "THANG_TC"
        Public Const GHI_CHU As String = "GHI_CHU"
    End Class
End Class

Partial Public Class bit2NhanSuNghiHuu
    ''' <summary>
    ''' Statements on the retirement table (hrm_nghi_huu, as the class's own statements name it).
    ''' LoadTable's list carries the staff key also as ID, the column its callers filter on.
    ''' </summary>
    Private NotInheritable Class SQLs
        Public Const SELECT_NGHI_HUU As String = "SELECT * FROM OBDANOR.hrm_nghi_huu WHERE ID_BP = @ID_BP AND ID_DT = @ID_DT"
        Public Const SELECT_NS_NGHI_HUU As String = "SELECT ID_DT AS ID, ID_BP, ID_DT, SO_QD, NGAY_QD, NGAY_NGHI, THANG_TC, GHI_CHU FROM OBDANOR.hrm_nghi_huu"
        Public Const DELETE_NHANSU As String = "DELETE FROM OBDANOR.hrm_nghi_huu WHERE ID_BP = @ID_BP AND ID_DT = @ID_DT"
        Public Const EXIST_NGHI_HUU As String = "SELECT COUNT(*) FROM OBDANOR.hrm_nghi_huu WHERE ID_BP = @ID_BP AND ID_DT = @ID_DT"
    End Class

    ''' <summary>
    ''' Log texts written with LogHelper.SaveToDB, followed by the staff or department key.
    ''' </summary>
    Private NotInheritable Class MsgID
        Public Const INSERT_NS_NGHI_HUU As String = "Thêm nghỉ hưu ID_DT ="
        Public Const UPDATE_NS_NGHI_HUU As String = "Sửa nghỉ hưu ID_DT ="
        Public Const DELETE_NS_NGHI_HUU As String = "Xóa nghỉ hưu ID_DT ="
        Public Const DELETE_NS_NGHI_HUU_ALL As String = "Xóa tất cả nghỉ hưu"
    End Class
End Class
