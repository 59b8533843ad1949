Imports System.IO

Namespace LogManager

    ''' <summary>
    ''' Error log of the program: each call appends one entry to the day's log file through
    ''' CoreLib.LogHelper.SaveToFile.
    ''' </summary>
    Public NotInheritable Class LogService

        ''' <summary>The service's writer (LogService.GetInstance().Logger.WriteException(ex)).</summary>
        Public ReadOnly Property Logger As New CoreLib.LogWriter()

        Public Shared Function GetInstance() As LogService
            Return New LogService()
        End Function

        Public Shared Sub [Error](ByVal source As String, ByVal ex As Exception)
            If ex Is Nothing Then Return
            CoreLib.LogHelper.SaveToFile(ex.ToString(), source, "ERROR")
        End Sub

        ''' <summary>The entry under the name of the method the exception came from.</summary>
        Public Shared Sub [Error](ByVal ex As Exception)
            If ex Is Nothing Then Return
            [Error](If(ex.TargetSite Is Nothing, "", ex.TargetSite.DeclaringType?.FullName & "." & ex.TargetSite.Name), ex)
        End Sub

    End Class

End Namespace
