Partial Class HistoryForm
    Inherits TELDARA.CoreLib.FormBase16

	Friend WithEvents varTITLE As System.Windows.Forms.Label
End Class
