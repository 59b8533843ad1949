''' <summary>
''' The statements bit2NhanSuBHXH runs on table bit2NhanSuBHXH (one insurance book per staff member
''' and period). SQLSelect and SQLBasicSelect are the bare SELECT that callers extend with a WHERE.
''' </summary>
Partial Public Class bit2NhanSuBHXH
    Private Const SQLSelect As String = "SELECT * FROM bit2NhanSuBHXH"
    Private Const SQLBasicSelect As String = "SELECT * FROM bit2NhanSuBHXH"
    Private Const SQLInsert As String = "INSERT INTO bit2NhanSuBHXH (ID_DT, MA_BHXH, NGAY_BHXH, MA_BHYT, NGAY_BHYT, NGAY_BATDAU, GHI_CHU, ID_TRAM, DONG_BH) VALUES (@ID_DT, @MA_BHXH, @NGAY_BHXH, @MA_BHYT, @NGAY_BHYT, @NGAY_BATDAU, @GHI_CHU, @ID_TRAM, @DONG_BH); SELECT SCOPE_IDENTITY()"
    Private Const SQLUpdate As String = "UPDATE bit2NhanSuBHXH SET ID_DT = @ID_DT, MA_BHXH = @MA_BHXH, NGAY_BHXH = @NGAY_BHXH, MA_BHYT = @MA_BHYT, NGAY_BHYT = @NGAY_BHYT, NGAY_BATDAU = @NGAY_BATDAU, GHI_CHU = @GHI_CHU, ID_TRAM = @ID_TRAM, DONG_BH = @DONG_BH WHERE ID_BHXH = @ID_BHXH"
    Private Const SQLDelete As String = "DELETE FROM bit2NhanSuBHXH WHERE ID_BHXH = @ID_BHXH"
    Private Const SQLExist As String = "SELECT COUNT(*) FROM bit2NhanSuBHXH WHERE ID_BHXH = @ID_BHXH"
    Private Const SQLExistExID As String = "SELECT COUNT(*) FROM bit2NhanSuBHXH WHERE ID_BHXH <> @ID_BHXH"
End Class
