''' <summary>The program's notices under the name LibFunc (TELDARA.LibFunc.showMessage).</summary>
Public NotInheritable Class LibFunc
    ''' <summary>A notice that closes itself after the seconds (Fx.Alert).</summary>
    Public Shared Sub showMessage(ByVal message As String, Optional ByVal seconds As Integer = 5,
                                  Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                  Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft)
        CoreLib.Fx.Alert(message, seconds, icon, alignment)
    End Sub
End Class
