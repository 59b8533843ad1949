' Deletes rows from, or checks for rows in, bit_BANG_LUONG_v1 that match an ID_DT, NAM and THANG
' key. Both methods build the key the same way: each argument above zero is used, and otherwise
' the instance's own field is used. They then run a parameterized statement through
' ExecuteNonQuery or ExecuteScalar. On failure each method logs the error, shows a message box and
' raises a new exception with translated text.
Imports TELDARA.CoreLib
Partial Public Class bit2NhanSuBangLuong_v1
    ''' <summary>
    ''' Returns the row count reported by ExecuteNonQuery, so a key with no match gives 0 rather
    ''' than an error.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_DT As Integer = Nothing,
                           Optional ByVal NAM As Integer = Nothing,
                           Optional ByVal THANG As Integer = Nothing) As Integer
        Dim result As Integer
        Dim sSQL As String = String.Concat("DELETE", " bit_BANG_LUONG_v1", " WHERE ID_DT=@ID_DT AND [NAM]=@NAM AND [THANG]=@[THANG]")
        Try
            Dim arrParams(2) As CoreLib.DbParameter
            ' An omitted Integer argument is 0, so Delete(THANG:=5) uses Me.ID_DT, Me.NAM and 5;
            ' negative arguments also fall back to the fields.
            arrParams(0) = New CoreLib.DbParameter("ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
            arrParams(1) = New CoreLib.DbParameter("[NAM]", IIf(NAM > 0, NAM, Me.NAM))
            arrParams(2) = New CoreLib.DbParameter("[THANG]", IIf(THANG > 0, THANG, Me.THANG))
            result = ExecuteNonQuery(sSQL, arrParams)
            ' Logs the month that was actually used, resolved by the same rule as the parameter.
            LogDB(TABLE_ID, String.Concat(IIf(THANG > 0, THANG, Me.THANG).ToString))
        Catch ex As Exception
            Log.Error(Reflection.MethodInfo.GetCurrentMethod.DeclaringType, ex)
            MsgBox(Translate(MsgDbErr, ex), MsgBoxStyle.Critical, Translate(MsgTitleError))
            Throw New Exception(Translate(ex))
        End Try
        Return result
    End Function
    Public Function Exist(Optional ByVal ID_DT As Integer = Nothing,
                          Optional ByVal NAM As Integer = Nothing,
                          Optional ByVal THANG As Integer = Nothing) As Boolean
        Dim result As Integer = 0
        Dim sSQL As String = String.Concat("SELECT count(*) FROM bit_BANG_LUONG_v1 WHERE ID_DT=@ID_DT AND [NAM]=@NAM AND [THANG]=@[THANG]")
        Try
            Dim arrParams(2) As CoreLib.DbParameter
            arrParams(0) = New CoreLib.DbParameter("ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
            arrParams(1) = New CoreLib.DbParameter("[NAM]", IIf(NAM > 0, NAM, Me.NAM))
            arrParams(2) = New CoreLib.DbParameter("[THANG]", IIf(THANG > 0, THANG, Me.THANG))
            ' The count(*) value is stored into an Integer.
            result = ExecuteScalar(sSQL, arrParams)
            ' Any count above zero counts as existing, so duplicate rows still give True.
            If result > 0 Then Return True
        Catch ex As Exception
            Log.Error(Reflection.MethodInfo.GetCurrentMethod.DeclaringType, ex)
            MsgBox(Translate(MsgDbErr, ex), MsgBoxStyle.Critical, Translate(MsgTitleError))
            Throw New Exception(Translate(ex))
        End Try
        ' Reached only when no row matches, because errors are logged, shown and then passed on
        ' to the caller.
        Return False
    End Function
End Class
