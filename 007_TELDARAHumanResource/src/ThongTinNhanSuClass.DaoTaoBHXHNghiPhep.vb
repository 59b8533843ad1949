''' <summary>GetDSQuaTrinhDaoTao: the staff list of a unit and department (LoadDanhSach), as the training form calls it.</summary>
Partial Public Class ThongTinNhanSuClass
    Public Function GetDSQuaTrinhDaoTao(ByVal ID_DV As Integer, ByVal ID_BP As Integer) As DataTable
        Return LoadDanhSach(ID_DV, ID_BP)
    End Function
End Class

''' <summary>LoadLichSuHDTheoBoPhan: the staff list of a unit and department (LoadDanhSach), as the social-insurance form calls it.</summary>
Partial Public Class ThongTinNhanSuClass
    Public Function LoadLichSuHDTheoBoPhan(ByVal ID_DV As Integer, ByVal ID_BP As Integer) As DataTable
        Return LoadDanhSach(ID_DV, ID_BP)
    End Function
End Class

''' <summary>LoadTable: the staff list of a unit and department (LoadDanhSach), as the leave form calls it.</summary>
Partial Public Class ThongTinNhanSuClass
    Public Function LoadTable(ByVal ID_DV As Integer, ByVal ID_BP As Integer) As DataTable
        Return LoadDanhSach(ID_DV, ID_BP)
    End Function
End Class
