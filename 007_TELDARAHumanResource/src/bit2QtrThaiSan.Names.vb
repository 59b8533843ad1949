Partial Public Class bit2QtrThaiSan
    ''' <summary>
    ''' Log sources passed to LogHelper.SaveToFile when loading or deleting fails.
    ''' </summary>
    Private Const gc_DatasetFailed As String = "bit2QtrThaiSan.Load"
    Private Const cf_HRM_Sec As String = "bit2QtrThaiSan.Delete"
End Class
