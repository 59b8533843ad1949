<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LoaiNguonLucListView

End Class
