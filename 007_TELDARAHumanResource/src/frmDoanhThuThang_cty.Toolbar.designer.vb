Imports TELDARA.Controls
Partial Class frmDoanhThuThang_cty
    Inherits TELDARA.CoreLib.FormBase16
#Region " Windows Form Designer generated code "

    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents ImageList_Common As System.Windows.Forms.ImageList
    Friend WithEvents chkSelect As System.Windows.Forms.CheckBox
    Friend WithEvents clhName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhDELETE As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhEDIT As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhREVISENO As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhFISCALYEAR As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhColumn6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhColumn7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhColumn8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents grdDetail As TELDARA.Controls.GridControl
#End Region
End Class
