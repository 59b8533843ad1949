Namespace CoreLib

    ''' <summary>The same dialogs as Fx, under the name that 003 uses.</summary>
    Public NotInheritable Class Dialogs

        Public Shared Function ThongBao(ByVal message As String,
                                        Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                        Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                        Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft,
                                        Optional ByVal caption As String = "",
                                        Optional ByVal defaultButton As eDefaultButton = eDefaultButton.Button1) As DialogResult
            Return Fx.ThongBao(message, buttons, icon, alignment, caption, defaultButton)
        End Function

        Public Shared Sub Alert(ByVal message As String, Optional ByVal seconds As Integer = 5,
                                Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft)
            Fx.Alert(message, seconds, icon, alignment)
        End Sub

        Public Shared Sub AddString(ByRef target As String, ByVal value As String, Optional ByVal separator As String = ",")
            Fx.AddString(target, value, separator)
        End Sub

        Public Shared Sub EndCurrentEdit(ByVal form As Control)
            Fx.EndCurrentEdit(form)
        End Sub

        Public Shared Sub HandleNextTAB(ByVal sender As Object, ByVal e As KeyEventArgs)
            Fx.HandleNextTAB(sender, e)
        End Sub

        Public Shared Function GetColumnInfo(ByVal columnList As String, Optional ByVal entrySeparator As Char = ";"c, Optional ByVal partSeparator As Char = ":"c) As List(Of DataField)
            Return Fx.GetColumnInfo(columnList, entrySeparator, partSeparator)
        End Function

        Public Shared Function ShowForm(ByVal form As Object, Optional ByVal owner As Form = Nothing, Optional ByVal title As Object = "",
                                        Optional ByVal modal As Boolean = False,
                                        Optional ByVal position As FormStartPosition = FormStartPosition.CenterScreen,
                                        Optional ByVal singleInstance As Boolean = False) As DialogResult
            Return Fx.ShowForm(form, owner, title, modal, position, singleInstance)
        End Function

        Public Shared Sub ShowInfo(ByVal message As String, Optional ByVal caption As String = "")
            Fx.ThongBao(message, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, caption)
        End Sub

        ''' <summary>Asks for a line of text (masked when isPassword); the typed text, or "" when cancelled.</summary>
        Public Shared Function ThongBaoNhap(ByVal prompt As String, Optional ByVal value As String = "", Optional ByVal isPassword As Boolean = False,
                                            Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Question) As String
            Return If(InputForm.Ask(prompt, value, isPassword), "")
        End Function

        ''' <summary>
        ''' Opens a new instance of the form registered for a function code (bit9FunctionMain.FxClass of
        ''' that FxCode), giving it the ids saved by SessionHelper.SetSavedId as Parameters.
        ''' </summary>
        Public Shared Function ShowNewForm(ByVal fxCode As String, Optional ByVal owner As Object = Nothing) As Form
            Dim className As String = Db.GetValue(Db.ExecuteScalar("SELECT FxClass FROM bit9FunctionMain WHERE FxCode = @FxCode", New DbParameter("@FxCode", fxCode)), "")
            Dim t As Type = If(className = "", Nothing, Fx.FindType(className))
            If t Is Nothing Then Throw New TypeLoadException("Không tìm thấy giao diện của chức năng " & fxCode)
            Dim f As Form = DirectCast(Activator.CreateInstance(t), Form)
            Dim fb As FormBase = TryCast(f, FormBase)
            If fb IsNot Nothing Then
                For Each kv As KeyValuePair(Of String, Object) In SessionHelper.SavedIds
                    fb.Parameters(kv.Key) = kv.Value
                Next
            End If
            Dim o As Form = TryCast(owner, Form)
            If o IsNot Nothing Then f.Show(o) Else f.Show()
            Return f
        End Function

    End Class

End Namespace
