''' <summary>
''' What QuaTrinhKhenThuongForm's pieces call and no piece writes: the form state, the user's
''' department, the unit check, messages, the permission call, saving the reward rows (F12 / Save),
''' and the search form the layout doesn't hold.
''' </summary>
Partial Public Class QuaTrinhKhenThuongForm
    ''' <summary>21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property FormState As Integer

    ''' <summary>The layout holds no search form; ActionPanel1_ClickSearch runs one only when present.</summary>
    Private frmSearch As Object

    Private Function GetIDBoPhan() As Integer
        Return GetDefaultID_BP()
    End Function

    Private Function CanReload() As Boolean
        Return KiemTraDonVi()
    End Function

    Private Sub LoadQuaTrinh()
        LoadQuaTrinhKhenThuong()
    End Sub

    Private ReadOnly Property C_MSG_HAS_CHANGE As String
        Get
            Return GetConfirmCloseMessage()
        End Get
    End Property

    Private Sub ShowMsgAutoClose(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        Fx.Alert(text, seconds, icon, align)
    End Sub

    Private Sub InitButtons(ByVal frm As Form, ByVal owner As Form, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByVal b4 As Object, ByVal b5 As Object, ByVal b6 As Object, ByVal b7 As Object, ByVal b8 As Object, ByVal b9 As Object)
        SetPermission(frm, b1, b2, b3, b4, b5, b6, b7, b8, b9)
    End Sub

    ''' <summary>
    ''' Saves the edited reward rows of the picked employee (as the other history forms do): ends the
    ''' edit, checks the rows, gives new rows the employee, writes the changes (DT_QTKT, key
    ''' ID_QTKT), reloads and returns to viewing.
    ''' </summary>
    Private Sub ActionPanel1_ClickSave(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If dt_data Is Nothing Then Return
        c1gList.FinishEditing(False)
        Me.BindingContext(dt_data).EndCurrentEdit()
        If dt_data.GetChanges() Is Nothing Then
            ShowMsgAutoClose("Không có thay đổi để lưu.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return
        End If
        If Not CheckInput() Then Return
        If dt_data.Columns.Contains("ID_DT") Then
            For Each row As DataRow In dt_data.Rows
                If row.RowState <> DataRowState.Deleted AndAlso IsDBNull(row("ID_DT")) Then row("ID_DT") = m_ID_DT
            Next
        End If
        If Db.SaveTable(dt_data, "DT_QTKT", "ID_QTKT") > 0 Then
            ShowMsgAutoClose("Đã lưu quá trình khen thưởng.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LoadQuaTrinh()
        End If
        FormState = 0
        GoFormState(FormState)
    End Sub
End Class
