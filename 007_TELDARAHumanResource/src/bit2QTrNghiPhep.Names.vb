Partial Public Class bit2QTrNghiPhep
    ''' <summary>
    ''' Table names that LoadID_DT reads under HRM.DB: the leave rows under the names QuaTrinhNghiPhepForm's grid reads.
    ''' </summary>
    Private NotInheritable Class HRM
        Public NotInheritable Class DB
            Public NotInheritable Class dic_DoiTuong
                Public Const tableName As String = "bit2QTrNghiPhep_NhanVienDoc"
            End Class
        End Class
    End Class
End Class
