''' <summary>The contract dates the salary form checks a salary change against, for one employee.</summary>
Partial Public Class bit2QTrHDLD
    ''' <summary>The effective date of the employee's first contract; Date.MinValue when there is none.</summary>
    Public ReadOnly Property NGAY_HIEU_LUC(ByVal ID_DT As Integer) As Date
        Get
            Return NgayHopDong("SELECT MIN(NGAY_HIEU_LUC) FROM bit2_QT_HDLD WHERE ID_DT = @ID_DT", ID_DT)
        End Get
    End Property

    ''' <summary>The latest end date of the employee's contracts; Date.MinValue when there is none.</summary>
    Public Function NgayhieuluckkThucMax(ByVal ID_DT As Integer) As Date
        Return NgayHopDong("SELECT MAX(NGAY_KTHD) FROM bit2_QT_HDLD WHERE ID_DT = @ID_DT", ID_DT)
    End Function

    Private Function NgayHopDong(ByVal sql As String, ByVal ID_DT As Integer) As Date
        Dim value As Object = CoreLib.Db.ExecuteScalar(sql, New CoreLib.DbParameter() {New CoreLib.DbParameter("@ID_DT", ID_DT, False)}, False)
        If value Is Nothing OrElse IsDBNull(value) Then Return Date.MinValue
        Return CDate(value)
    End Function
End Class
