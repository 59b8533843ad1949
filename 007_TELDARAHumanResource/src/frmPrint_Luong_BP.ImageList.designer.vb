Partial Class frmPrint_Luong_BP
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
