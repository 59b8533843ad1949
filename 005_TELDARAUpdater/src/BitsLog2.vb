Imports System.IO
Public Class BitsLog2
    Dim logfile As String
    Dim doconsoleoutput As Boolean
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New(Optional ByVal consoleoutput As Boolean = True)
        ' The log file sits beside the executable and is named after its full path with ".log"
        ' appended.
        logfile = System.Windows.Forms.Application.ExecutablePath & ".log"
        doconsoleoutput = consoleoutput
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub ClearLog()
        If File.Exists(logfile) Then
            File.Delete(logfile)
        End If
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub WriteLine(ByVal Value As String)
        ' Each call opens, appends to and closes the file. The timestamp is written only to the
        ' file, and the console gets the bare value.
        Dim sw As StreamWriter = File.AppendText(logfile)
        sw.WriteLine(CStr(DateTime.Now) & " -- " & Value)
        sw.Close()
        If doconsoleoutput = True Then
            Console.WriteLine(Value)
        End If
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub Write(ByVal Value As String)
        Dim sw As StreamWriter = File.AppendText(logfile)
        sw.Write(Value)
        sw.Close()
        If doconsoleoutput = True Then
            Console.Write(Value)
        End If
    End Sub
End Class
