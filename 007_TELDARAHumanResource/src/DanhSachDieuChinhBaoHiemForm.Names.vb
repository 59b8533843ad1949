Partial Public Class DanhSachDieuChinhBaoHiemForm
    ''' <summary>
    ''' The form's states under the names KhoaMoDieuKhien, the Escape key and closing test; the values
    ''' are FormBase16's ActionState codes for adding and editing.
    ''' </summary>
    Private Enum enumActionState As Integer
        Add = 21
        Edit = 31
    End Enum
End Class
