Imports System.Reflection

Namespace CoreLib

    ''' <summary>Writes errors and messages to the log file (LogHelper.SaveToFile), under the names the parts use.</summary>
    Public Class LogWriter

        ''' <summary>The program's log service: LogWriter.Instance.Logger.Error(ex).</summary>
        Public Shared ReadOnly Property Instance As TELDARA.LogManager.LogService
            Get
                Return TELDARA.LogManager.LogService.GetInstance()
            End Get
        End Property

        Public Property Source As String = ""

        Public Sub [Error](ByVal ex As Exception)
            If ex IsNot Nothing Then LogHelper.SaveToFile(ex.ToString(), Source, "ERROR")
        End Sub

        Public Sub [Error](ByVal where As String, ByVal ex As Exception)
            If ex IsNot Nothing Then LogHelper.SaveToFile(ex.ToString(), where, "ERROR")
        End Sub

        Public Sub WriteError(ByVal ex As Exception)
            [Error](ex)
        End Sub

        Public Sub WriteError(ByVal type As Type, ByVal ex As Exception)
            [Error](If(type Is Nothing, Source, type.FullName), ex)
        End Sub

        Public Sub WriteLogError(ByVal ex As Exception)
            [Error](ex)
        End Sub

        Public Sub Write(ByVal message As String, Optional ByVal source As String = "", Optional ByVal detail As String = "")
            LogHelper.SaveToFile(message, If(source = "", Me.Source, source), detail)
        End Sub

        Public Sub WriteException(ByVal ex As Exception)
            [Error](ex)
        End Sub

        Public Sub WriteLog(ByVal where As String, ByVal ex As Exception)
            [Error](where, ex)
        End Sub

    End Class

    ''' <summary>Error logging helpers reached as CoreLib.LogManager, Ex, SystemManager.</summary>
    Public NotInheritable Class LogManager
        ''' <summary>The full name of the class whose method called this.</summary>
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
        Public Shared Function GetCurrentClassName() As String
            Dim m As MethodBase = New StackFrame(1, False).GetMethod()
            Return If(m Is Nothing OrElse m.DeclaringType Is Nothing, "", m.DeclaringType.FullName)
        End Function
    End Class

    Public NotInheritable Class Ex
        Public Shared Sub LogError(ByVal source As String, ByVal exception As Exception)
            If exception IsNot Nothing Then LogHelper.SaveToFile(exception.ToString(), source, "ERROR")
        End Sub

        ''' <summary>The error's text for a message box (LogModule.GetExceptionMessage).</summary>
        Public Shared Shadows Function ToString(ByVal ex As Exception) As String
            Return TELDARA.LogManager.LogModule.GetExceptionMessage(ex)
        End Function
    End Class

    Public NotInheritable Class SystemManager
        Public Shared Sub Write_Log(ByVal type As Type, ByVal exception As Exception)
            Ex.LogError(If(type Is Nothing, "", type.FullName), exception)
        End Sub
    End Class

End Namespace

Namespace LogManager

    ''' <summary>The log reached as TELDARA.LogManager.GetLogger / Logger (members of this module).</summary>
    Public Module LogModule

        Public ReadOnly Property Logger As New CoreLib.LogWriter()

        Public Function GetLogger(ByVal method As MethodBase) As CoreLib.LogWriter
            Return New CoreLib.LogWriter With {.Source = If(method Is Nothing, "", If(method.DeclaringType Is Nothing, "", method.DeclaringType.FullName & ".") & method.Name)}
        End Function

        ''' <summary>The error's message with those of the exceptions inside it, one per line.</summary>
        Public Function GetExceptionMessage(ByVal ex As Exception) As String
            Dim parts As New List(Of String)
            While ex IsNot Nothing
                parts.Add(ex.Message)
                ex = ex.InnerException
            End While
            Return String.Join(Environment.NewLine, parts)
        End Function

        Public Sub LogError(ByVal source As String, ByVal ex As Exception)
            If ex IsNot Nothing Then CoreLib.LogHelper.SaveToFile(ex.ToString(), source, "ERROR")
        End Sub

        Public Sub AddLogError(ByVal source As String, ByVal ex As Exception)
            LogError(source, ex)
        End Sub

        Public Sub LogException(ByVal source As String, ByVal ex As Exception)
            LogError(source, ex)
        End Sub

        Public Sub WriteLog(ByVal source As String, ByVal ex As Exception)
            LogError(source, ex)
        End Sub

        ''' <summary>An action of the user into the database log (LogHelper.SaveToDB: action code 21 add, 31 edit, 40 delete).</summary>
        Public Function WriteLog(ByVal actionId As Integer, ByVal content As String, Optional ByVal tableName As String = "", Optional ByVal recordKey As String = "",
                                 Optional ByVal oldValue As String = "", Optional ByVal newValue As String = "") As Integer
            Return CoreLib.LogHelper.SaveToDB(actionId, content, tableName, recordKey, oldValue, newValue)
        End Function

    End Module

    ''' <summary>The error log under the name SysLog.</summary>
    Public NotInheritable Class SysLog
        Public Shared Sub WriteToErrorLog(ByVal ex As Exception)
            If ex IsNot Nothing Then CoreLib.LogHelper.SaveToFile(ex.ToString(), If(ex.TargetSite Is Nothing, "", ex.TargetSite.Name), "ERROR")
        End Sub
    End Class

    Public Enum LogType As Integer
        Insert = 21
        Update = 31
        Delete = 40
    End Enum

    ''' <summary>The log under the name TELDARA.LogManager.LogManager.</summary>
    Public NotInheritable Class LogManager
        Public Shared Sub WriteLog(ByVal message As String, Optional ByVal source As String = "", Optional ByVal detail As String = "")
            CoreLib.LogHelper.SaveToFile(message, source, detail)
        End Sub

        Public Shared Sub WriteLog(ByVal source As String, ByVal ex As Exception)
            If ex IsNot Nothing Then CoreLib.LogHelper.SaveToFile(ex.ToString(), source, "ERROR")
        End Sub
    End Class

End Namespace

Namespace CoreSystem

    Public NotInheritable Class LogSystem
        Public Shared Sub [Error](ByVal ex As Exception)
            CoreLib.LogHelper.SaveException(ex)
        End Sub

        Public Shared Sub [Error](ByVal type As Type, ByVal ex As Exception)
            CoreLib.LogHelper.SaveException(ex, If(type Is Nothing, "", type.FullName))
        End Sub
    End Class

    ''' <summary>sysLog action codes.</summary>
    Public NotInheritable Class tActionCode
        Public Const tAdd As Integer = 21
        Public Const tUpdate As Integer = 31
        Public Const tDelete As Integer = 40
    End Class

End Namespace
