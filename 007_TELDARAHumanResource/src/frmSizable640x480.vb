' Runs a resizable data-entry form whose behaviour depends on the inherited ActionState, which
' moves between new, update and 0. The buttons and keyboard shortcuts both go through the same
' handlers, so F12 and Escape follow the same rules as clicking Save, Cancel or Close. Saving
' first gathers input, then validates it, and only then resets the state and asks the owner form
' to reload. When the form is shown, it syncs a log file under the application folder with the
' rows of the c1gMacDinh grid. Closing the form while editing asks for confirmation first.
Imports TELDARA.CoreLib
Partial Public Class frmSizable640x480
    Inherits TELDARA.CoreLib.FormBase16

    Private blnLoaded As Boolean = False

#Region "   Messages   "
    ''' <summary>
    ''' Called right after each assignment of ActionState in this form, and always receives the new
    ''' value.
    ''' </summary>
    Private Sub SetState(ByVal s As Integer)
    End Sub
    Private Sub ShowData()
    End Sub
    Private Sub GetDataInput()
    End Sub
#End Region

#Region "   Validate control   "
    ''' <summary>
    ''' Returns True only when dongloi is positive. Otherwise it shows an error or an invalid-data
    ''' message and returns False, so callers do not need to show their own message.
    ''' </summary>
    Public Function ValidInput() As Boolean

        Dim dongloi As Integer = 0
        Dim i As Integer
        Dim loi As String = ""

        ' The loi check means an error dialog appears only when there is error text to show.
        If i > 0 Then
            If loi = "" Then Return False
            'bao loi   
            Fx.ThongBao("" & loi, MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        End If

        If dongloi > 0 Then Return True
        Fx.ThongBao(App.Message_InvalidData, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Return False
    End Function
#End Region

    ''' <summary>
    ''' The first time this runs, it creates the Log folder and an empty logxuat.xml. On later runs,
    ''' it reads that file, overwrites each of its rows from the grid and writes it back. Any
    ''' exception is shown as an information message instead of being raised.
    ''' </summary>
    Private Sub frm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        c1gMacDinh.BackupCaption()
        Dim folderLog As String
        folderLog = Application.StartupPath & "\Log"
        Try
            Dim fpath As String = folderLog & "\logxuat.xml"
            If Not System.IO.Directory.Exists(folderLog) Then
                System.IO.Directory.CreateDirectory(folderLog)
                System.IO.File.Create(fpath).Close()
            Else
                Dim ds As New DataSet
                ds.ReadXml(fpath)
                ds.GetXml()

                ' If the table has 3 rows, maxRow is 2, so the loop handles table rows 0 to 2.
                Dim maxRow As Integer = ds.Tables(0).Rows.Count - 1
                Dim row As Integer = 0

                While (row <= maxRow)
                    ' Each grid row index is one higher than the table row, so table row 0 takes
                    ' grid row 1.
                    ds.Tables(0).Rows(row)("") = c1gMacDinh(row + 1, "")
                    ds.Tables(0).Rows(row)("") = c1gMacDinh(row + 1, "")
                    ds.Tables(0).Rows(row)("") = c1gMacDinh(row + 1, "")
                    ds.Tables(0).Rows(row)("") = c1gMacDinh(row + 1, "")
                    ds.Tables(0).Rows(row)("") = c1gMacDinh(row + 1, "")
                    row = row + 1
                End While
                ds.WriteXml(fpath)
            End If

            System.IO.Directory.GetDirectories(folderLog)

        Catch ex As Exception
            Fx.ThongBao("" & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Escape depends on state. In new or update state it cancels the edit, and otherwise it closes
    ''' the form. Keys without a shortcut are passed to Fx.HandleNextTAB.
    ''' </summary>
    Private Sub FormKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If ErrorProvider1 IsNot Nothing Then ErrorProvider1.Clear()

        If e.KeyCode = Keys.F12 Then
            ' Checking the button first means F12 cannot save when the Save button itself could
            ' not be clicked.
            If Not btnSave.Visible OrElse Not btnSave.Enabled Then Exit Sub
            __Save(btnSave, e)

        ElseIf e.KeyCode = Keys.F10 Then
            Fx.Alert("", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        ElseIf e.KeyCode = Keys.F1 Then
            Fx.Alert("Hien thi cua so tro giup.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        ElseIf e.KeyCode = Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                If Not btnCancel.Visible OrElse Not btnCancel.Enabled Then Exit Sub
                __Cancel(btnCancel, e)
            Else
                If Not btnClose.Visible OrElse Not btnClose.Enabled Then Exit Sub
                __BT_Close(btnClose, e)
            End If

        Else
            Fx.HandleNextTAB(CType(sender, Form), e)
        End If

    End Sub

#Region "   Form event   "

    ''' <summary>
    ''' This catches every close path, including __BT_Close. Answering No keeps the form open and
    ''' leaves unsaved input intact.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives focus back to the form that owns this one, if there is one.
    ''' </summary>
    Private Sub frm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'neu co form cha
        If Owner IsNot Nothing Then Owner.Activate()
    End Sub
#End Region

#Region "   Events - Double click in my code   "

    Private Sub __New(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ActionState = EActionState.actionStateNew
        SetState(ActionState)
    End Sub

    Private Sub __Edit(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ActionState = EActionState.actionStateUpdate
        SetState(ActionState)
    End Sub
    Private Sub __Approve(ByVal sender As Object, ByVal e As System.EventArgs)
        ' State 0 is the value every handler here uses to leave new or update mode.
        Me.ActionState = 0
        SetState(ActionState)
    End Sub


    ''' <summary>
    ''' GetDataInput must run before ValidInput so that validation checks the current input.
    ''' </summary>
    Private Sub __Save(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim count As Integer = 0
        GetDataInput()
        If ValidInput() Then

            ' If count is 0, the method exits here. In that case ActionState stays unchanged and
            ' the owner is not told to reload.
            If count > 0 Then
                Fx.Alert("" & CStr(count) & "", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Else
                Exit Sub
            End If

            Me.ActionState = 0
            SetState(ActionState)

            If Owner IsNot Nothing Then
                ' Marks the owner for reloading so it can pick up the saved changes.
                Fx.SetReloadState(Owner, True)
            End If
        End If
    End Sub


    Private Sub __Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
            ' Any answer other than Yes keeps the edit going.
            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
            Me.ActionState = 0
            SetState(ActionState)
        End If
    End Sub

    Private Sub __BT_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub __NoPermission(ByVal sender As Object, ByVal e As System.EventArgs)
        Fx.ThongBao(App.Message_NoPermition, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
    End Sub


#End Region

End Class
