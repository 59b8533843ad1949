Partial Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents Label93 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents dtpNgayHieuLucPC As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label91 As Label
    Friend WithEvents Label90 As Label
    Friend WithEvents Label89 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents Label87 As Label
    Friend WithEvents Label86 As Label
    Friend WithEvents Label85 As Label
End Class
