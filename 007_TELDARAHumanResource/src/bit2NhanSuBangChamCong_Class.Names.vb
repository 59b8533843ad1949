''' <summary>
''' What BangChamCongForm calls on the month timesheet under its own names: a row of its screen
''' (LoadChamCong: ID_DT the person, Thang the month, VALUE1..VALUE31 the days) and the deletes.
''' </summary>
Partial Public Class bit2NhanSuBangChamCong_Class
    Public Sub LoadFromRow(ByVal row As DataRow)
        ImportFromDR(row)
        Me.THANG_NAM = CDate(row("Thang"))
    End Sub

    Public Function Xoa(ByVal ID_DT As Integer, ByVal THANG_NAM As Date) As Integer
        Return Delete(ID_DT, THANG_NAM)
    End Function

    ''' <summary>The person's timesheet of the month (one row per person and month).</summary>
    Public Function XoaTheoThang(ByVal ID_DT As Integer, ByVal THANG_NAM As Date) As Integer
        Return Delete(ID_DT, THANG_NAM)
    End Function
End Class
