''' <summary>
''' The column and parameter names and the SQL text that bit1LoaiHopDong_Class reads through DM.
''' The contract types are the HR contract-type list (bit1LoaiHopDongNhanSu) and its procedures.
''' </summary>
Partial Public Class bit1LoaiHopDong_Class

    Private Const c_ID_HDONG As String = "ID_HDONG"
    Private Const c_MA_HDONG As String = "MA_HDONG"
    Private Const c_TEN_HDONG As String = "TEN_HDONG"
    Private Const c_P_ID_HDONG As String = "@ID_HDONG"
    Private Const c_P_MA_HDONG As String = "@MA_HDONG"
    Private Const c_P_TEN_HDONG As String = "@TEN_HDONG"

    ''' <summary>
    ''' The command for one operation: a procedure name or a SELECT with parameters.
    ''' </summary>
    Private Function DM(ByVal key As String) As String
        Select Case key
            Case "SELECT"
                Return "spd_pub_select_bit1LoaiHopDongNhanSu"
            Case "INSERT"
                Return "spd_pub_ins_bit1LoaiHopDongNhanSu"
            Case "UPDATE"
                Return "spd_pub_upd_bit1LoaiHopDongNhanSu"
            Case "DELETE"
                Return "spd_pub_del_bit1LoaiHopDongNhanSu"
            Case "RETURN_IDENT"
                Return "SELECT @@IDENTITY"
            Case "SELECT_BY_PK"
                Return "SELECT COUNT(*) FROM bit1LoaiHopDongNhanSu WHERE ID_HDONG = @ID_HDONG"
            Case "SELECT_EXIST"
                Return "SELECT COUNT(*) FROM bit1LoaiHopDongNhanSu WHERE ID_HDONG = @ID_HDONG AND ID_HDONG <> @ExID_HDONG"
        End Select
        Throw New ArgumentException(key, "key")
    End Function

    ''' <summary>
    ''' SelectList of the contract types, as the staff files' one: a list not loaded yet is loaded
    ''' from the contract types; the box holds the type's code (MA_HDONG), its Tag the ID_HDONG.
    ''' </summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing, Optional ByVal ShowAll As Boolean = False) As DataRow
        If DataSource Is Nothing Then
            DataSource = LoadTable()
            ' The insurance form reads the type's name as TEN_LOAI_HD and its term as THOI_GIAN_HD;
            ' the HR contract types hold a name (TEN_HDONG) and no term.
            If DataSource IsNot Nothing Then
                DataSource.Columns.Add("TEN_LOAI_HD", GetType(String), "TEN_HDONG")
                DataSource.Columns.Add("THOI_GIAN_HD", GetType(String), "''")
            End If
        End If
        Return bit2NhanSuHoSo_Class.SelectUnitRow(OwnerForm, ControlObject, DataSource, "MA_HDONG;TEN_HDONG", "MA_HDONG", "ID_HDONG", KeyValue, ShowAll)
    End Function

End Class
