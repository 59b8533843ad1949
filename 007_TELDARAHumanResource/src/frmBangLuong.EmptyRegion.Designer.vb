Partial Public Class frmBangLuong
    Inherits TELDARA.CoreLib.FormBase16

#Region "Windows Form Designer generated code "
#End Region 
End Class
