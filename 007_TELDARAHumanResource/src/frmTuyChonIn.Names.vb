''' <summary>
''' Names of the columns and parameters that frmTuyChonIn reads and sends, one constant per name.
''' </summary>
Partial Public Class frmTuyChonIn
    Private NotInheritable Class KEY_TN
        Public Const MA_DV As String = "MA_DV"
        Public Const MA_BP As String = "MA_BP"
        Public Const LA_PHONG As String = "LA_PHONG"
    End Class
End Class
