''' <summary>
''' The stored procedures bit2PSSanXuat_Class calls (table bit2PSSanXuat); each constant holds the
''' procedure's own name.
''' </summary>
Partial Public Class bit2PSSanXuat_Class
    Private NotInheritable Class SQLNames
        Public Const psLayDanhSachBit2SanXuat As String = "psLayDanhSachBit2SanXuat"
        Public Const psThemBit2SanXuat As String = "psThemBit2SanXuat"
        Public Const psCapNhatBit2SanXuat As String = "psCapNhatBit2SanXuat"
        Public Const psXoaBit2SanXuat As String = "psXoaBit2SanXuat"
        Public Const psHienThiBit2SanXuat As String = "psHienThiBit2SanXuat"
        Public Const ps_Bit23SanXuat_Select As String = "ps_Bit23SanXuat_Select"
        Public Const ps_Bit2SanXuat_SelectNhieuDK As String = "ps_Bit2SanXuat_SelectNhieuDK"
        Public Const ps_Bit2SanXuat_Select_CoSo_CT As String = "ps_Bit2SanXuat_Select_CoSo_CT"
    End Class
End Class
