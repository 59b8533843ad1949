Imports System.Security.Principal
Module mdlBitsUpdater

    Public clsUpdaterCfg As New VersionInfoClass
    <STAThread()>
    Function Main(ByVal CmdArgs() As String) As Integer
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Dim oldIdentity As WindowsIdentity = WindowsIdentity.GetCurrent
        Dim MyPrincipal As WindowsPrincipal = New WindowsPrincipal(oldIdentity)
        ' A non-administrator only gets a warning; the update still proceeds.
        If Not MyPrincipal.IsInRole(WindowsBuiltInRole.Administrator) Then
            MessageBox.Show("Quý vị lưu ý!" & vbCrLf & "Chạy " & Application.ProductName & " với quyền administrator(run as administrator) để chương trình hoạt động chính xác.")
        End If

        Dim needUpdate As Boolean = True
        ' Starts empty so that no arguments means a non-silent run.
        Dim cmd As String = ""
        If Not CmdArgs Is Nothing AndAlso CmdArgs.Length > 0 Then
            cmd = CmdArgs(0)
        End If
        ' Only the first argument is read, and case is ignored, so "/SILENT" also runs silently.
        If (cmd.ToLower = "/silent" Or cmd.ToLower = "-silent") Then
            If clsUpdaterCfg.CheckServerVersion = VersionInfoClass.eVersionState.Newer Then
                'When we run silently, only update if the server is a newer version.
                needUpdate = True
            Else
                needUpdate = False
            End If
        Else
            'When we run non-silently, always update (no version checking).
            needUpdate = True
        End If
        If needUpdate Then
            Dim instance As Process = checkInstance()
            If (instance Is Nothing) Then
                Cursor.Current = Cursors.WaitCursor
                Application.Run(New frmDownload())
                ' Reached only after the download window closes.
                Cursor.Current = Cursors.Default
            End If
        End If

    End Function
    ''' <summary>
    ''' Returns the first same-named process started from this executable (or whose executable cannot be read) whose Id differs
    ''' from this one, or Nothing when this is the only copy.
    ''' </summary>
    Public Function checkInstance() As Process
        Dim us = Process.GetCurrentProcess()
        Dim proccess() As Process = Process.GetProcessesByName(us.ProcessName)
        For Each proc As Process In proccess
            Try
                If Not (proc.Id = us.Id) AndAlso (Reflection.Assembly.GetExecutingAssembly.Location = proc.MainModule.FileName) Then
                    Return proc
                End If
            Catch
                ' A process whose module cannot be read (elevated, or of another bitness) counts as a copy.
                If Not (proc.Id = us.Id) Then Return proc
            End Try
        Next
        Return Nothing
    End Function

End Module
