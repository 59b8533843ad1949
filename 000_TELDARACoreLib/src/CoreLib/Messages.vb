Namespace CoreLib

    ' Message boxes under the names some forms use; all are Fx.ThongBao.
    Public NotInheritable Class BitsMessageBox
        Public Shared Function Show(ByVal message As String, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                    Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                    Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft,
                                    Optional ByVal caption As String = "",
                                    Optional ByVal defaultButton As eDefaultButton = eDefaultButton.Button1) As DialogResult
            Return Fx.ThongBao(message, buttons, icon, alignment, caption, defaultButton)
        End Function
    End Class

    Public NotInheritable Class MsgBoxEx
        Public Shared Function Show(ByVal message As String, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                    Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                    Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft,
                                    Optional ByVal caption As String = "",
                                    Optional ByVal defaultButton As eDefaultButton = eDefaultButton.Button1) As DialogResult
            Return Fx.ThongBao(message, buttons, icon, alignment, caption, defaultButton)
        End Function
    End Class

    Public NotInheritable Class MessageBoxEx
        Public Shared Function Show(ByVal message As String, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                    Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                    Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft,
                                    Optional ByVal caption As String = "",
                                    Optional ByVal defaultButton As eDefaultButton = eDefaultButton.Button1) As DialogResult
            Return Fx.ThongBao(message, buttons, icon, alignment, caption, defaultButton)
        End Function

        ''' <summary>With a number of seconds instead of buttons: a notice that closes itself (Fx.Alert).</summary>
        Public Shared Function Show(ByVal message As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal alignment As ContentAlignment) As DialogResult
            Fx.Alert(message, seconds, icon, alignment)
            Return DialogResult.OK
        End Function

        Public Shared Function ShowAutoClose(ByVal message As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal alignment As ContentAlignment) As DialogResult
            Return Show(message, seconds, icon, alignment)
        End Function
    End Class

    ''' <summary>Texts of errors shown to the user.</summary>
    Public NotInheritable Class Language
        ''' <summary>The text shown for an error message (App.Message_Error before it).</summary>
        Public Shared Function GetError(ByVal message As String) As String
            Return App.Message_Error & message
        End Function
    End Class

    ''' <summary>Message texts of processes: MsgProcess.OpenException.GetMsg(detail).</summary>
    Public NotInheritable Class MsgProcess
        Public Shared ReadOnly Property OpenException As New MessageText("Không mở được dữ liệu: ")
    End Class

    Public Class MessageText
        Private ReadOnly m_Text As String

        Public Sub New(ByVal text As String)
            m_Text = text
        End Sub

        Public Function GetMsg(ByVal detail As String) As String
            Return m_Text & detail
        End Function
    End Class

End Namespace
