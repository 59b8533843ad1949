''' <summary>
''' The statements bit1LoaiDoiTuong runs on table bit1LoaiDoiTuong; parameters are the columns' names, @ExID_LOAI_DT the ID left out.
''' </summary>
Partial Public Class bit1LoaiDoiTuong
    Private NotInheritable Class SQLS
        Public Const bit1LoaiDoiTuong_Load As String = "SELECT ID_LOAI_DT, TEN_LOAI_DT FROM bit1LoaiDoiTuong WHERE ID_LOAI_DT = @ID_LOAI_DT"
        Public Const bit1LoaiDoiTuong_LoadTable As String = "SELECT ID_LOAI_DT, TEN_LOAI_DT FROM bit1LoaiDoiTuong ORDER BY TEN_LOAI_DT"
        Public Const bit1LoaiDoiTuong_Insert As String = "INSERT INTO bit1LoaiDoiTuong (TEN_LOAI_DT) VALUES (@TEN_LOAI_DT)"
        Public Const bit1LoaiDoiTuong_GetNewIDLoaiDT As String = "SELECT @@IDENTITY"
        Public Const bit1LoaiDoiTuong_Update As String = "UPDATE bit1LoaiDoiTuong SET TEN_LOAI_DT = @TEN_LOAI_DT WHERE ID_LOAI_DT = @ID_LOAI_DT"
        Public Const bit1LoaiDoiTuong_Delete As String = "DELETE FROM bit1LoaiDoiTuong WHERE ID_LOAI_DT = @ID_LOAI_DT"
        Public Const bit1LoaiDoiTuong_Exist As String = "SELECT COUNT(*) FROM bit1LoaiDoiTuong WHERE ID_LOAI_DT = @ID_LOAI_DT"
        Public Const bit1LoaiDoiTuong_ExistExID As String = "SELECT COUNT(*) FROM bit1LoaiDoiTuong WHERE ID_LOAI_DT = @ID_LOAI_DT AND ID_LOAI_DT <> @ExID_LOAI_DT"
    End Class
End Class
