''' <summary>
''' LoadGrid: the staff list of a unit and department under the name the history forms call it
''' (LoadDanhSach).
''' </summary>
Partial Public Class ThongTinNhanSuClass
    Public Function LoadGrid(ByVal ID_DV As Integer, ByVal ID_BP As Integer) As DataTable
        Return LoadDanhSach(ID_DV, ID_BP)
    End Function
End Class

''' <summary>LoadQuaTrinhCongTac: the staff list of a unit and department (LoadDanhSach), as the work-history form calls it.</summary>
Partial Public Class ThongTinNhanSuClass
    Public Function LoadQuaTrinhCongTac(ByVal ID_DV As Integer, ByVal ID_BP As Integer) As DataTable
        Return LoadDanhSach(ID_DV, ID_BP)
    End Function
End Class

''' <summary>GetDanhSachQuaTrinhKhenThuong: the staff list of a unit and department (LoadDanhSach), as the rewards form calls it.</summary>
Partial Public Class ThongTinNhanSuClass
    Public Function GetDanhSachQuaTrinhKhenThuong(ByVal ID_DV As Integer, ByVal ID_BP As Integer) As DataTable
        Return LoadDanhSach(ID_DV, ID_BP)
    End Function
End Class

''' <summary>GetListSearch: the staff list of a unit and department (LoadDanhSach), as the contracts form calls it.</summary>
Partial Public Class ThongTinNhanSuClass
    Public Function GetListSearch(ByVal ID_DV As Integer, ByVal ID_BP As Integer) As DataTable
        Return LoadDanhSach(ID_DV, ID_BP)
    End Function
End Class
