''' <summary>
''' The statements bit1ThanhPhanBanThan runs on table bit1ThanhPhanBanThan, their parameter names,
''' and the column names it reads from a row.
''' </summary>
Partial Public Class bit1ThanhPhanBanThan
    Private Const SQL_SELECT_INFO As String = "SELECT ID_TPBT, MA_TPBT, TEN_TPBT FROM bit1ThanhPhanBanThan WHERE ID_TPBT = @ID_TPBT"
    Private Const SQL_SELECT_LIST As String = "SELECT MA_TPBT, TEN_TPBT, ID_TPBT FROM bit1ThanhPhanBanThan ORDER BY MA_TPBT"
    Private Const SQL_INSERT As String = "INSERT INTO bit1ThanhPhanBanThan (MA_TPBT, TEN_TPBT) VALUES (@MA_TPBT, @TEN_TPBT)"
    Private Const SQL_UPDATE As String = "UPDATE bit1ThanhPhanBanThan SET MA_TPBT = @MA_TPBT, TEN_TPBT = @TEN_TPBT WHERE ID_TPBT = @ID_TPBT"
    Private Const SQL_DELETE As String = "DELETE FROM bit1ThanhPhanBanThan WHERE ID_TPBT = @ID_TPBT"
    Private Const SQL_SELECT_NAME_TPBT As String = "SELECT TOP 1 TEN_TPBT FROM bit1ThanhPhanBanThan ORDER BY ID_TPBT DESC"
    Private Const SQL_SELECT_INFO_BY_CODE As String = "SELECT ID_TPBT FROM bit1ThanhPhanBanThan WHERE MA_TPBT = '"
    Private Const PARAM_END_QUERY As String = "'"
    Private Const PARAM_CHECK_ID As String = "' AND ID_TPBT <> "
    Private Const PARAM_ID_TPBT As String = "@ID_TPBT"
    Private Const PARAM_MA_TPBT As String = "@MA_TPBT"
    Private Const PARAM_TEN_TPBT As String = "@TEN_TPBT"
    Private NotInheritable Class DLFields
        Public Const ai1ID_TPBT As String = "ID_TPBT"
        Public Const aw32MA_TPBT As String = "MA_TPBT"
        Public Const aw32TEN_TPBT As String = "TEN_TPBT"
    End Class
End Class
