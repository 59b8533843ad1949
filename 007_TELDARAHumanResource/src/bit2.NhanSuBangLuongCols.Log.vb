''' <summary>
''' The kinds of change bit2NhanSuBangLuongCols writes to the system log: the log's codes 21 (add), 31 (edit) and
''' 40 (delete), as the other classes pass them to LogHelper.SaveToDB.
''' </summary>
Partial Public Class bit2NhanSuBangLuongCols
    Private Enum LogTypes
        Insert = 21
        Update = 31
        Delete = 40
    End Enum
End Class
