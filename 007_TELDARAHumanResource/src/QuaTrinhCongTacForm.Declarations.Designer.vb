Imports TELDARA.Controls

Partial Class QuaTrinhCongTacForm
    Inherits CoreLib.FormBase16

    Friend WithEvents Label_Top As Label
    Friend WithEvents SGrid_Grid As GridControl
    Friend WithEvents TreeView_Grid As TreeViewControl
    Friend WithEvents Label1 As Label
    Friend WithEvents Grid_Grid_TreeView As GridControl
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox_HinhThucQuyetDinh_Id As BitsComboBox
    Friend WithEvents ToolStrip_Main As ToolStrip
    Private WithEvents ToolStripButton_Close As ToolStripButton
    Private WithEvents ToolStripButton_Undo As ToolStripButton
    Private WithEvents ToolStripButton_Save As ToolStripButton
    Private WithEvents ToolStripButton_Delete As ToolStripButton
    Private WithEvents btnSua As ToolStripButton
    Private WithEvents ToolStripButton_New As ToolStripButton
    Private WithEvents ToolStripButton_Print As ToolStripButton
    Private WithEvents btnHelp As ToolStripButton
    Private WithEvents btnOption As ToolStripButton
    Private WithEvents ToolStripButton_RefreshGrid As ToolStripButton
    Private WithEvents ToolStripLabel_Form As ToolStripLabel
End Class
