<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NhomDoiTuongDropDown
    Inherits TELDARA.Controls.DropDownControl

End Class
