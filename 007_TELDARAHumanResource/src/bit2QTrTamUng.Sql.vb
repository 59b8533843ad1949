''' <summary>
''' Statements, column/parameter names and log texts of bit2QTrTamUng (salary advances, table
''' DT_QTTAMUNG: ID_DT, LAN auto, LOAI_TIEN, NGAY_TU, TIEN_NT, TY_GIA, TIEN_VN, MUC_LUONG, GHI_CHU).
''' The pieces joined around an id or a month are read as: start & value & end.
''' </summary>
Partial Public Class bit2QTrTamUng
    Private Const SQLSTR_QTTU_Load As String = "SELECT * FROM DT_QTTAMUNG WHERE LAN = @LAN"
    Private Const SQLSTR_QTTU_LoadTable As String = "SELECT * FROM DT_QTTAMUNG ORDER BY ID_DT, NGAY_TU"
    Private Const SQLSTR_QTTU_Insert As String = "INSERT INTO DT_QTTAMUNG (ID_DT, LOAI_TIEN, NGAY_TU, TIEN_NT, TY_GIA, TIEN_VN, MUC_LUONG, GHI_CHU) VALUES (@ID_DT, @LOAI_TIEN, @NGAY_TU, @TIEN_NT, @TY_GIA, @TIEN_VN, @MUC_LUONG, @GHI_CHU)"
    Private Const SQLSTR_QTTU_Max_LAN As String = "SELECT MAX(LAN) FROM DT_QTTAMUNG"
    Private Const SQLSTR_QTTU_Update As String = "UPDATE DT_QTTAMUNG SET ID_DT = @ID_DT, LOAI_TIEN = @LOAI_TIEN, NGAY_TU = @NGAY_TU, TIEN_NT = @TIEN_NT, TY_GIA = @TY_GIA, TIEN_VN = @TIEN_VN, MUC_LUONG = @MUC_LUONG, GHI_CHU = @GHI_CHU WHERE LAN = @LAN"
    Private Const SQLSTR_QTTU_Delete As String = "DELETE FROM DT_QTTAMUNG WHERE LAN = @LAN"
    Private Const SQLSTR_QTTU_Exist As String = "SELECT COUNT(*) FROM DT_QTTAMUNG WHERE ID_DT = @ID_DT AND LAN = @LAN"
    Private Const SQLSTR_QTTU_Delete_All As String = "DELETE FROM DT_QTTAMUNG WHERE ID_DT = @ID_DT"
    Private Const SQLSTR_QTTU_LoadID_QTTU As String = "SELECT * FROM DT_QTTAMUNG WHERE ID_DT = "
    Private Const SQLSTR_QTTU_LoadID_QTTU_End As String = " ORDER BY NGAY_TU"
    Private Const SQLSTR_QTTU_Load_TU As String = "SELECT * FROM DT_QTTAMUNG WHERE ID_DT = "
    Private Const SQLSTR_QTTU_Load_TU_End1 As String = " AND MONTH(NGAY_TU) = "
    Private Const SQLSTR_QTTU_Load_TU_End2 As String = " AND YEAR(NGAY_TU) = "
    Private Const SQLSTR_QTTU_Load_TU_End3 As String = " ORDER BY NGAY_TU"

    Private Const Message_MA_Insert As String = "Thêm tạm ứng LAN = "
    Private Const Message_MA_Update As String = "Sửa tạm ứng LAN = "
    Private Const Message_MA_Delete As String = "Xóa tạm ứng "

    Private NotInheritable Class Constants
        Public Const ID_DT As String = "ID_DT"
        Public Const LAN As String = "LAN"
        Public Const LOAI_TIEN As String = "LOAI_TIEN"
        Public Const NGAY_TU As String = "NGAY_TU"
        Public Const TIEN_NT As String = "TIEN_NT"
        Public Const TY_GIA As String = "TY_GIA"
        Public Const TIEN_VN As String = "TIEN_VN"
        Public Const MUC_LUONG As String = "MUC_LUONG"
        Public Const GHI_CHU As String = "GHI_CHU"
    End Class
End Class
