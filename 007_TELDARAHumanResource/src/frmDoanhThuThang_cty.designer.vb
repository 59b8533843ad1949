Partial Class frmDoanhThuThang_cty
Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents c1nDTHU As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents colMA_DM As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTEN_DM As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTEN_DM_1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTEN_DM_2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvList As TELDARA.Controls.ListViewControl
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBot_BP As System.Windows.Forms.Button
    Friend WithEvents btnThem_BP As System.Windows.Forms.Button
    Friend WithEvents c1gDoanhThu_BoPhan As TELDARA.Controls.GridControl
    Friend WithEvents chkAp_BP As System.Windows.Forms.CheckBox
    Friend WithEvents mnuSub_Tool As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents c1nDTHU_GOC As C1.Win.C1Input.C1NumericEdit
End Class
