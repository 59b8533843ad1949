Partial Class BangLuongConfigForm
    Inherits CoreLib.DetailFormBase

    Friend WithEvents lblSTT As TextBox
    Friend WithEvents txtMA_BANG_LUONG As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label1 As C1.Win.C1Input.C1Label
    Friend WithEvents Label3 As C1.Win.C1Input.C1Label
    Friend WithEvents txtTEN_BANG_LUONG As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label8 As C1.Win.C1Input.C1Label
    Friend WithEvents Label10 As C1.Win.C1Input.C1Label
    Friend WithEvents Label12 As C1.Win.C1Input.C1Label
    Friend WithEvents Label9 As C1.Win.C1Input.C1Label
    Friend WithEvents Label2 As C1.Win.C1Input.C1Label
    Friend WithEvents Label4 As C1.Win.C1Input.C1Label
    Friend WithEvents Label6 As C1.Win.C1Input.C1Label
    Friend WithEvents Label7 As C1.Win.C1Input.C1Label
    Friend WithEvents Label16 As C1.Win.C1Input.C1Label
    Friend WithEvents Label11 As C1.Win.C1Input.C1Label
    Friend WithEvents Label13 As C1.Win.C1Input.C1Label
    Friend WithEvents Label5 As C1.Win.C1Input.C1Label
    Friend WithEvents chkFilterBoPhan As CheckBox
    Friend WithEvents Label14 As C1.Win.C1Input.C1Label
    Friend WithEvents Label15 As C1.Win.C1Input.C1Label
    Friend WithEvents TextBox1 As C1.Win.C1Input.C1TextBox
End Class
