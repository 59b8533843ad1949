''' <summary>
''' The department lists that the human-resources forms (007) read under their own names.
''' </summary>
Partial Public Class BoPhanClass

    ''' <summary>Column names of <see cref="SelectAllBoPhan_CoNhanVien"/> in the order the HR tree reads them: shown text, key, parent key.</summary>
    Public NotInheritable Class codeBoPhan_CoNhanVien
        Public Const ID_BoPhan As String = "TEN_BP"
        Public Const fld_FK_DonVi As String = "ID_BP"
        Public Const fld_TenBoPhan As String = "ID_BP_ME"
    End Class

    ''' <summary>Every department, with its name, key and parent key also as Key, PartName and ParentID (shown text, key, parent key of the HR tree).</summary>
    Public Function GetBoPhan() As DataTable
        Return CoreLib.Db.LoadTable("SELECT b.*, b.TEN_BP AS [Key], b.ID_BP AS PartName, b.ID_BP_ME AS ParentID FROM bit1BoPhan b ORDER BY b.MA_BP")
    End Function

    ''' <summary>The number of departments whose code or name contains filter ("" counts them all).</summary>
    Public Function GetListTrvBoPhanCombo(ByVal filter As String) As Integer
        Return CInt(CoreLib.Db.ExecuteScalar("SELECT COUNT(*) FROM bit1BoPhan WHERE MA_BP LIKE @F OR TEN_BP LIKE @F", {New CoreLib.DbParameter("@F", "%" & filter & "%")}))
    End Function

    ''' <summary>The departments of unit ID_DV (0: every unit) that have staff.</summary>
    Public Function SelectAllBoPhan_CoNhanVien(ByVal ID_DV As Integer) As DataTable
        Return CoreLib.Db.LoadTable("SELECT b.* FROM bit1BoPhan b WHERE (@ID_DV = 0 OR b.ID_DV = @ID_DV) AND EXISTS (SELECT 1 FROM bit2NhanSuHoSo h WHERE h.ID_BP = b.ID_BP) ORDER BY b.MA_BP",
                            {New CoreLib.DbParameter("@ID_DV", ID_DV)})
    End Function

    ''' <summary>The departments of unit ID_DV (0: every unit), with their name, key and parent key also as ID, TenBoPhan and IDDonVi (shown text, key, parent key of the timesheet's tree).</summary>
    Public Function GetTableBoPhan(ByVal ID_DV As Integer) As DataTable
        Return CoreLib.Db.LoadTable("SELECT b.*, b.TEN_BP AS ID, b.ID_BP AS TenBoPhan, b.ID_BP_ME AS IDDonVi FROM bit1BoPhan b WHERE (@ID_DV = 0 OR b.ID_DV = @ID_DV) ORDER BY b.MA_BP",
                            {New CoreLib.DbParameter("@ID_DV", ID_DV)})
    End Function
End Class
