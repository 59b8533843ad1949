''' <summary>
''' The separator bit2NhanSuQHMR_Class's log texts put between the message and the record's ID_QHMR.
''' </summary>
Partial Public Class bit2NhanSuQHMR_Class
    Private NotInheritable Class Constants
        Public Const Token As String = ": "
    End Class
End Class
