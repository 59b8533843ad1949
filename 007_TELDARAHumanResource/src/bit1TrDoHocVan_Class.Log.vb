''' <summary>
''' The kinds of change bit1TrDoHocVan_Class writes to the system log: the log's codes 21 (add), 31 (edit) and
''' 40 (delete), as the other classes pass them to LogHelper.SaveToDB.
''' </summary>
Partial Public Class bit1TrDoHocVan_Class
    Private Enum LogAction
        Create = 21
        Edit = 31
        Delete = 40
    End Enum
End Class
