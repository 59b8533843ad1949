''' <summary>The program's passing message under the controls' name (007 uses it).</summary>
Public NotInheritable Class TeldaraMsgBox
    ''' <summary>Shows the message for the given seconds, as Fx.Alert does.</summary>
    Public Shared Sub Msg(ByVal message As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        TELDARA.CoreLib.Fx.Alert(message, seconds, icon, align)
    End Sub
End Class
