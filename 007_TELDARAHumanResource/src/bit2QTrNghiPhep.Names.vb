Partial Public Class bit2QTrNghiPhep
    ''' <summary>
    ''' Table names that LoadID_DT reads under HRM.DB: the staff records.
    ''' </summary>
    Private NotInheritable Class HRM
        Public NotInheritable Class DB
            Public NotInheritable Class dic_DoiTuong
                Public Const tableName As String = "bit2NhanSuHoSo"
            End Class
        End Class
    End Class
End Class
