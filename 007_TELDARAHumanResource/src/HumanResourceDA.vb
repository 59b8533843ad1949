' Sets the THUE column of one BIT2_NHANSU_BANGLUONG1 row, chosen by ID, through a parameterized
' UPDATE.
Imports TELDARA.CoreLib
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class HumanResourceDA

#Region "Methods"

    Public Function daCapNhatSoTienTHUE(ByVal id As Integer, ByVal numb As Double) As Boolean
        daCapNhatSoTienTHUE = False
        Dim sql_update As String
        sql_update = "UPDATE BIT2_NHANSU_BANGLUONG1 " & "SET THUE = @THUE" & _
        " WHERE ID=@ID"

        Dim cmd As SqlCommand = Db.Connection.CreateCommand
        cmd.CommandText = sql_update
        cmd.CommandType = CommandType.Text
        cmd.Parameters.AddWithValue("@THUE", numb)
        cmd.Parameters.AddWithValue("@ID", id)
        cmd.ExecuteNonQuery()

        ' True means only that the statement ran: an ID with no matching row updates zero rows and
        ' still returns True.
        daCapNhatSoTienTHUE = True
    End Function

#End Region
End Class
