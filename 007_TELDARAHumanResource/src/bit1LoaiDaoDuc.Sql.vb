''' <summary>
''' The statements bit1LoaiDaoDuc runs on its table; parameters are the columns' names, @ExID_DDUC the ID left out.
''' </summary>
Partial Public Class bit1LoaiDaoDuc
    Private NotInheritable Class SQL
        Public Const bit1LoaiDaoDuc_Load As String = "SELECT ID_DDUC, MA_DDUC, TEN_DDUC FROM bit1LoaiDaoDuc WHERE ID_DDUC = @ID_DDUC"
        Public Const bit1LoaiDaoDuc_LoadTable As String = "SELECT ID_DDUC, MA_DDUC, TEN_DDUC FROM bit1LoaiDaoDuc ORDER BY MA_DDUC"
        Public Const bit1LoaiDaoDuc_Insert As String = "INSERT INTO bit1LoaiDaoDuc (MA_DDUC, TEN_DDUC) VALUES (@MA_DDUC, @TEN_DDUC)"
        Public Const System_GetNewID As String = "SELECT @@IDENTITY"
        Public Const bit1LoaiDaoDuc_Update As String = "UPDATE bit1LoaiDaoDuc SET MA_DDUC = @MA_DDUC, TEN_DDUC = @TEN_DDUC WHERE ID_DDUC = @ID_DDUC"
        Public Const bit1LoaiDaoDuc_Delete As String = "DELETE FROM bit1LoaiDaoDuc WHERE ID_DDUC = @ID_DDUC"
        Public Const bit1LoaiDaoDuc_Exist As String = "SELECT COUNT(*) FROM bit1LoaiDaoDuc WHERE ID_DDUC = @ID_DDUC"
        Public Const bit1LoaiDaoDuc_ExistExID As String = "SELECT COUNT(*) FROM bit1LoaiDaoDuc WHERE ID_DDUC = @ID_DDUC AND ID_DDUC <> @ExID_DDUC"
    End Class
End Class
