''' <summary>
''' What the staff list (DanhSachForm) calls on ThongTinNhanSuClass: the unit's staff with their
''' department, one employee's full record, and the concurrent posts (positions list, adding a
''' position to a department, removing it).
''' </summary>
Partial Public Class ThongTinNhanSuClass
    ''' <summary>All staff of the unit; the list filters them by department itself.</summary>
    Public Function LoadVHOTREE(ByVal ID_DV As Integer, ByVal ID_BP As Integer) As DataTable
        Return LoadDanhSach(ID_DV, 0)
    End Function

    ''' <summary>One employee's full record, one column per field.</summary>
    Public Function bGrid2_DanhMucSelect(ByVal ID_DT As Integer) As DataTable
        Return LoadHoSoFullInfo(ID_DT)
    End Function

    ''' <summary>The positions that can be held concurrently.</summary>
    Public Function DanhSachBoPhan() As DataTable
        Return Db.LoadTable("SELECT VT_ID, VT_TEN, CHUC_VU, MA_VT, NS_ID FROM HRM_ViTri ORDER BY MA_VT", False)
    End Function

    ''' <summary>Puts a position (concurrent post) in a department.</summary>
    Public Function ThemVaoBoPhan(ByVal VT_ID As Integer, ByVal BP_ID As Integer) As Integer
        Db.Execute("DELETE FROM HRM_ChucVuKiemNhiem WHERE VT_ID = @VT_ID", New DbParameter() {New DbParameter("@VT_ID", VT_ID, False)}, False)
        Return Db.Execute("INSERT INTO HRM_ChucVuKiemNhiem (VT_ID, BP_ID) VALUES (@VT_ID, @BP_ID)", New DbParameter() {New DbParameter("@VT_ID", VT_ID, False), New DbParameter("@BP_ID", BP_ID, False)}, False)
    End Function

    ''' <summary>Removes a concurrent post from its department.</summary>
    Public Function XoaChucVu(ByVal VT_ID As Integer) As Integer
        Return Db.Execute("DELETE FROM HRM_ChucVuKiemNhiem WHERE VT_ID = @VT_ID", New DbParameter() {New DbParameter("@VT_ID", VT_ID, False)}, False)
    End Function
End Class
