''' <summary>
''' The kinds of change bit2QTrBHXH writes to the system log: the log's codes 21 (add), 31 (edit) and
''' 40 (delete), as the other classes pass them to LogHelper.SaveToDB.
''' </summary>
Partial Public Class bit2QTrBHXH
    Private Enum NghiepVu
        Them = 21
        Cap_nhat = 31
        Xoa = 40
    End Enum
End Class
