' Keeps a list of saved search strings in a text file under the application's startup folder, one
' entry per line, and lets the user add, edit and save them. A status field drives the form: the
' add button sets 21, the edit button sets 31, and 0 is the idle state. ChangeStatus applies each
' status to the buttons and the key text box. LoadList refills the list from the file only while
' idle. btnSave_Click writes the whole list back and, once saved, returns the form to 0 and
' re-enables the form held in ToBeSuppressedForm; cancelling or closing asks for confirmation
' first.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports System.IO

Partial Public Class SearchForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " EVENTS "

    ''' <summary>
    ''' Status 21 or 31 unlocks the key box for typing. Status 0 empties and locks it, so any
    ''' unsaved text is dropped.
    ''' </summary>
    Private Sub ChangeStatus(ByVal newStatus As Integer)
        Me.action_status = newStatus
        If Me.action_status = 21 Then
            SetButtonsState()
            EnableAddMode()
            Me.txtkeysearch.ReadOnly = False
        End If
        If Me.action_status = 31 Then
            SetButtonsState()
            EnableNormalMode()
            Me.txtkeysearch.ReadOnly = False
        End If
        If newStatus = 0 Then
            SetButtonsState()
            EnableNormalMode()
            Me.txtkeysearch.Clear()
            Me.txtkeysearch.ReadOnly = True
        End If
        ShowItemCount(Me.lstCondition.Items.Count)
        ' This runs after the count is shown. In edit mode it copies the selected entry into the
        ' key box so it can be changed; with no selection the box keeps its text.
        If Me.action_status = 31 Then
            If Me.lstCondition.SelectedIndex > -1 Then
                Me.txtkeysearch.Text = Me.lstCondition.SelectedItem.ToString()
            End If
        End If
    End Sub

    Private Sub btnEditSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.action_status = 31
        ChangeStatus(Me.action_status)
    End Sub

    Private Sub btnAddSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.action_status = 21
        ChangeStatus(Me.action_status)
    End Sub

    ''' <summary>
    ''' The file is not read while the status is 21 or 31, so entries the user is still editing in
    ''' the list are not overwritten from disk. A missing folder or file leaves the list as it is.
    ''' </summary>
    Private Sub LoadList()
        Dim path As String
        Dim reader As StreamReader
        Dim i As Integer

        path = Application.StartupPath & "UNREADABLE_FOLDER"
        If Not (Me.action_status = 21 Or Me.action_status = 31) Then
            If Directory.Exists(path) Then
                If File.Exists(path & "UNREADABLE_FILE") Then
                    reader = New StreamReader(path & "UNREADABLE_FILE")
                    Me.lstCondition.Items.Clear()
                    While reader.Peek <> -1
                        Me.lstCondition.Items.Add(reader.ReadLine())
                    End While
                    reader.Close()
                    i = 0
                    If Me.lstCondition.Items.Count > 0 Then
                        ' The loop runs backwards so that removing a blank entry does not shift
                        ' entries that have not been checked yet. For example, "a", "", "b", ""
                        ' becomes "a", "b".
                        For i = Me.lstCondition.Items.Count - 1 To 0 Step -1
                            If Me.lstCondition.Items(i).ToString() = "" Then
                                Me.lstCondition.Items.Remove(Me.lstCondition.Items(i))
                            End If
                        Next
                    End If
                    ShowItemCount(Me.lstCondition.Items.Count)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only status 21 writes the file. Status 31 first changes the list in memory, then reaches the
    ''' write through the nested call.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim saved As Integer
        Dim path As String
        Dim writer As StreamWriter
        Dim i, j As Integer
        Dim index As Integer

        saved = 0
        PrepareSave()
        If Me.action_status = 21 Then
            path = Application.StartupPath & "UNREADABLE_FOLDER"
            Try
                If Directory.Exists(path) Then
                    ' The StreamWriter is opened without append, so the file is replaced by the
                    ' current list. An empty list leaves an empty file.
                    writer = New StreamWriter(path & "UNREADABLE_FILE")
                    If Me.lstCondition.Items.Count > 0 Then
                        For i = 0 To Me.lstCondition.Items.Count - 1
                            writer.Write(Me.lstCondition.Items(i))
                            writer.WriteLine()
                        Next
                        writer.Close()
                    Else
                        writer.Flush()
                        writer.Close()
                    End If
                Else
                    ' The same write as above, but the folder is created first when it does not
                    ' exist.
                    Directory.CreateDirectory(path)
                    writer = New StreamWriter(path & "UNREADABLE_FILE")
                    If Me.lstCondition.Items.Count > 0 Then
                        For j = 0 To Me.lstCondition.Items.Count - 1
                            writer.Write(Me.lstCondition.Items(j))
                            writer.WriteLine()
                        Next
                        writer.Close()
                    Else
                        writer.Flush()
                        writer.Close()
                    End If
                End If
                saved = 1
            Catch ex As Exception
                saved = 0
                ShowMessageBox(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End Try
        End If

        If Me.action_status = 31 Then
            index = -1
            If Me.lstCondition.SelectedIndex > -1 Then
                index = Me.lstCondition.SelectedIndex
                ' The selected entry is replaced at the same position. With "a","b","c" and "b"
                ' selected, the text "x" gives "a","x","c". An empty box just removes the entry,
                ' giving "a","c".
                Me.lstCondition.Items.Remove(Me.lstCondition.SelectedItem)
                If Me.txtkeysearch.Text <> "" Then
                    If index > -1 Then
                        Me.lstCondition.Items.Insert(index, Me.txtkeysearch.Text)
                    End If
                End If
            End If
            ' The list has already been edited in memory, so the status is switched to 21 and the
            ' handler calls itself to reuse the file-writing branch. On success, the nested call
            ' also resets the status to 0 and re-enables the opener. saved stays 0 here, so the
            ' nested call alone reports the outcome.
            Me.action_status = 21
            btnSave_Click(sender, e)
            ' The nested call has already shown any message and reset the status on success.
            ' Clearing saved here stops the outer call from doing it a second time.
            saved = 0
            ShowItemCount(Me.lstCondition.Items.Count)
        End If

        ' saved is 1 only after a successful write in the status 21 branch.
        If saved > 0 Then
            ShowNotification("UNREADABLE_MESSAGE_1", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            If Me.action_status = 21 Or Me.action_status = 31 Then
                If Me.lstCondition.Items.Count <= 0 Then
                    ShowMessageBox("UNREADABLE_MESSAGE_2", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                End If
            End If
            Me.action_status = 0
            ChangeStatus(Me.action_status)
            ' The opener is re-enabled once a save reaches this point.
            If Me.ToBeSuppressedForm IsNot Nothing Then
                Me.ToBeSuppressedForm.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing happens unless the status is 21 or 31. If the user confirms, the list is reloaded
    ''' after the status returns to 0, which throws away any edits made in memory.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.action_status = 21 Or Me.action_status = 31 Then
            If ShowMessageBox(GetCancelConfirmMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
                Me.action_status = 0
                ChangeStatus(Me.action_status)
                LoadList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The opener is re-enabled however the form closes, even if no save happened.
    ''' </summary>
    Private Sub SearchForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.ToBeSuppressedForm IsNot Nothing Then
            Me.ToBeSuppressedForm.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' While the status is 21 or 31, answering No keeps the form open. Answering Yes lets it close
    ''' and drops the unsaved list.
    ''' </summary>
    Private Sub SearchForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.action_status = 21 Or Me.action_status = 31 Then
            If ShowMessageBox(GetCancelConfirmMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

#End Region


End Class
