Namespace CoreLib

    ''' <summary>
    ''' Base of the record forms: a tool bar with the record commands (add, edit, delete, save,
    ''' copy, print, refresh, options, help), a message label and an error provider. Each button
    ''' runs the matching Action… of the form; ActionSetFormState switches between browsing and
    ''' editing (save shown, add/edit/delete/copy hidden).
    ''' </summary>
    Public Class DetailFormBase
        Inherits FormBase16

        Protected Friend WithEvents tsMain As New ToolStrip With {.Name = "tsMain", .GripStyle = ToolStripGripStyle.Hidden}
        Protected Friend WithEvents btnAdd As New ToolStripButton("Thêm") With {.Name = "btnAdd"}
        Protected Friend WithEvents btnEdit As New ToolStripButton("Sửa") With {.Name = "btnEdit"}
        Protected Friend WithEvents btnDelete As New ToolStripButton("Xóa") With {.Name = "btnDelete"}
        Protected Friend WithEvents btnSave As New ToolStripButton("Lưu") With {.Name = "btnSave", .Visible = False}
        Protected Friend WithEvents btnCopy As New ToolStripButton("Sao chép") With {.Name = "btnCopy", .Visible = False}
        Protected Friend WithEvents btnPrint As New ToolStripButton("In") With {.Name = "btnPrint"}
        Protected Friend WithEvents btnRefresh As New ToolStripButton("Nạp lại") With {.Name = "btnRefresh"}
        Protected Friend WithEvents btnOption As New ToolStripButton("Tùy chọn") With {.Name = "btnOption"}
        Protected Friend WithEvents btnHelp As New ToolStripButton("Trợ giúp") With {.Name = "btnHelp", .Alignment = ToolStripItemAlignment.Right}
        Protected Friend WithEvents lblMessage As New ToolStripLabel() With {.Name = "lblMessage", .ForeColor = Color.Blue}
        Protected Friend WithEvents errorPro As New ErrorProvider()

        Public Sub New()
            tsMain.Items.AddRange(New ToolStripItem() {btnAdd, btnEdit, btnDelete, btnSave, btnCopy, btnPrint, btnRefresh, btnOption, lblMessage, btnHelp})
            Controls.Add(tsMain)
            errorPro.ContainerControl = Me
        End Sub

        Private Shared Function IsEditing(ByVal state As Integer) As Boolean
            Return state = ActionStateEnum.Adding OrElse state = ActionStateEnum.Editing OrElse state = ActionStateEnum.ActionCopy
        End Function

        Public Overrides Function ActionSetFormState(ByVal state As Integer) As Boolean
            Dim editing As Boolean = IsEditing(state)
            btnSave.Visible = editing
            btnAdd.Visible = Not editing
            btnEdit.Visible = Not editing
            btnDelete.Visible = Not editing
            btnCopy.Visible = CanCopy AndAlso Not editing
            Return MyBase.ActionSetFormState(state)
        End Function

        Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
            ActionState = ActionStateEnum.Adding
            If ActionAdd() Then ActionSetFormState(ActionStateEnum.Adding)
        End Sub

        Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
            ActionSetFormState(ActionStateEnum.Editing)
        End Sub

        Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
            If ActionCopy() Then ActionSetFormState(ActionStateEnum.ActionCopy)
        End Sub

        Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
            Fx.EndCurrentEdit(Me)
            If ActionCheckValid() AndAlso ActionSave() Then
                ActionSetFormState(ActionStateEnum.DoNothing)
                If Owner IsNot Nothing Then Fx.SetReloadState(Owner, True)
                If CloseAfterSave Then Close()
            End If
        End Sub

        Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
            If ActionDelete() AndAlso Owner IsNot Nothing Then Fx.SetReloadState(Owner, True)
        End Sub

        Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
            ActionPrint()
        End Sub

        Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
            ActionLoadData()
        End Sub

        Private Sub btnOption_Click(sender As Object, e As EventArgs) Handles btnOption.Click
            ActionOption()
        End Sub

        Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
            ActionHelp()
        End Sub

    End Class

    ''' <summary>
    ''' Base of the list forms. The list's own buttons, found by name, run the list commands:
    ''' btnAdd/btnEdit/btnCopy open the detail (ActionShowDetail 21/31/22), btnDelete ActionDelete,
    ''' btnRefresh ActionLoadData, btnPrint ActionPrint, btnExport ActionExport.
    ''' </summary>
    Public Class ListFormBase
        Inherits FormBase16

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            If Not DesignMode Then
                Hook("btnAdd", Sub() ActionShowDetail(ActionStateEnum.Adding))
                Hook("btnEdit", Sub() ActionShowDetail(ActionStateEnum.Editing))
                Hook("btnCopy", Sub() ActionShowDetail(ActionStateEnum.ActionCopy))
                Hook("btnDelete", Sub() ActionDelete())
                Hook("btnRefresh", Sub() ActionLoadData())
                Hook("btnPrint", Sub() ActionPrint())
                Hook("btnExport", Sub() ActionExport())
            End If
            MyBase.OnLoad(e)
        End Sub

        Private Sub Hook(ByVal name As String, ByVal action As Action)
            Dim item As Object = FindItem(Me, name)
            If TypeOf item Is ToolStripItem Then
                AddHandler DirectCast(item, ToolStripItem).Click, Sub(s, a) action()
            ElseIf TypeOf item Is Control Then
                AddHandler DirectCast(item, Control).Click, Sub(s, a) action()
            End If
        End Sub

        Private Shared Function FindItem(ByVal root As Control, ByVal name As String) As Object
            For Each c As Control In root.Controls
                If c.Name = name Then Return c
                If TypeOf c Is ToolStrip Then
                    For Each item As ToolStripItem In DirectCast(c, ToolStrip).Items
                        If item.Name = name Then Return item
                    Next
                End If
                Dim found As Object = FindItem(c, name)
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

    End Class

End Namespace
