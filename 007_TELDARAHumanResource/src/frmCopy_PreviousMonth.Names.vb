Partial Public Class frmCopy_PreviousMonth
    ''' <summary>
    ''' Folder under the program's start-up folder, and the file in it, where the choice of fields to
    ''' copy from the previous month is kept between sessions.
    ''' </summary>
    Private Const XML_FILE As String = "\XML\"
    Private Const XML_FILE_COPY As String = "Copy_PreviousMonth.xml"
End Class
