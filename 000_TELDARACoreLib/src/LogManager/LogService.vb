Imports System.IO

Namespace LogManager

    ''' <summary>
    ''' Error log of the program: each call appends one entry to the day's log file through
    ''' CoreLib.LogHelper.SaveToFile.
    ''' </summary>
    Public NotInheritable Class LogService

        Public Shared Sub [Error](ByVal source As String, ByVal ex As Exception)
            If ex Is Nothing Then Return
            CoreLib.LogHelper.SaveToFile(ex.ToString(), source, "ERROR")
        End Sub

    End Class

End Namespace
