Partial Class QuaTrinhCongTacForm
    Inherits TELDARA.CoreLib.FormBase16
#Region "Windows Form Designer generated code "

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
#End Region
End Class
