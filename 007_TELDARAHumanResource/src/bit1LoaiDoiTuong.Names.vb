''' <summary>
''' Names of the columns and parameters that bit1LoaiDoiTuong reads and sends, one constant per name.
''' </summary>
Partial Public Class bit1LoaiDoiTuong
    Private NotInheritable Class ParamName
        Public Const ID_LOAI_DT As String = "ID_LOAI_DT"
        Public Const ExID_LOAI_DT As String = "ExID_LOAI_DT"
        Public Const TEN_LOAI_DT As String = "TEN_LOAI_DT"
    End Class
    Private NotInheritable Class ColumnName
        Public Const ID_LOAI_DT As String = "ID_LOAI_DT"
        Public Const TEN_LOAI_DT As String = "TEN_LOAI_DT"
    End Class
End Class
