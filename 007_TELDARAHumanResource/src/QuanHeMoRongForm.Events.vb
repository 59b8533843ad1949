' Handles the keyboard shortcuts, button clicks and lifecycle events of a form whose grid,
' GridControl1, shows rows from the DataTable m_dtQHMR, and saves or deletes those rows through
' bit2NhanSuQHMR. FormStatus drives behaviour: the edit button sets it to 31, while cancel and a
' finished save set it back to 0. Each change is followed by XacNhanEnableControl, so the buttons
' match the status. Selecting a node in tvBoPhan, and each save or delete that goes through,
' reloads the list through c1gDanhSach_Load.
Imports TELDARA.CoreLib

Partial Public Class QuanHeMoRongForm
    Inherits FormBase16

    ''' <summary>
    ''' m_loading gates the Activated handler and the grid editing handler. m_dtQHMR holds the
    ''' grid's rows, and its pending changes decide what save and cancel do.
    ''' </summary>
    Private m_loading As Boolean, m_dtQHMR As DataTable

    ''' <summary>
    ''' Each shortcut runs only when its button is enabled, so a key cannot reach a disabled action:
    ''' F12 saves, F10 closes and F3 enters edit mode.
    ''' </summary>
    Private Sub KeyUpHandler(ByVal e As Object, ByVal i As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If i.KeyCode = Keys.F12 And btnSave.Enabled Then
            btGhi_Click(btnSave, i)
        ElseIf i.KeyCode = Keys.F10 And btnQuit.Enabled Then
            btDong_Click(btnQuit, i)
        ElseIf i.KeyCode = Keys.F3 And btnView.Enabled Then
            btChinhSua_Click(btnView, i)
        ElseIf i.KeyCode = Keys.Escape Then
            ' In status 21 or 31, Escape cancels only when no cell editor is open, so the first
            ' Escape just leaves the cell. In any other status, Escape closes the form.
            If Me.FormStatus = 21 Or Me.FormStatus = 31 Then
                If Me.GridControl1.Editor Is Nothing Then btHuy_Click(btnCancel, i)
            Else
                btDong_Click(btnQuit, i)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same Escape logic, keyed on character code 27, but it closes the form only in status 0 and
    ''' cancels without checking for an open cell editor.
    ''' </summary>
    Private Sub KeyPressHandler(ByVal e As Object, ByVal i As System.Windows.Forms.KeyPressEventArgs)
        If Asc(i.KeyChar) = 27 Then
            If Me.FormStatus = 31 Or Me.FormStatus = 21 Then
                btHuy_Click(btnCancel, i)
            ElseIf Me.FormStatus = 0 Then
                btDong_Click(btnQuit, i)
            End If
        End If
    End Sub
    Private Sub QuanHeMoRongForm_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus, so m_loading limits when the
        ' permission check and the department load run.
        If Not m_loading Then Exit Sub
        If KiemTraPhanQuyen() Then
            LoadBoPhan()
        Else
            MsgBoxInfo("Nhân viên chưa được phép phân quyền", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Without permission no departments load. The grid status is refreshed from its Tag
            ' text, which must not be Nothing or ToString throws.
            RefreshStatusGrid(Me.GridControl1, Me.GridControl1.Tag.ToString)
        End If
    End Sub
    ''' <summary>
    ''' Despite its name, this handles AfterSelect: each newly selected node reloads the grid.
    ''' </summary>
    Private Sub Tvloaibophan_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvBoPhan.AfterSelect
        c1gDanhSach_Load()
    End Sub
    Private Sub c1gDanhSachNodeChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
    End Sub
    Private Sub btSuaFormGrid_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
        If m_loading Then
            ' While editing, NhanVienID and HoDem are locked, so only the other cells can change.
            If Me.FormStatus = 21 Or Me.FormStatus = 31 Then
                Me.GridControl1.Cols("NhanVienID").AllowEditing = False
                Me.GridControl1.Cols("HoDem").AllowEditing = False
            End If
        End If
    End Sub
    Private Sub FormCloseClickEventHandler(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.FormStatus = 21 Or Me.FormStatus = 31 Then
            ' Answering No cancels the close and keeps the unsaved edits. This check also runs
            ' when btDong_Click calls Close.
            If MsgBoxConfirm(ExitAcceptMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub btDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    Private Sub btXoaFormGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' An m_ID_DT of zero is treated as no row chosen. The prompt reads NhanVienID from the
        ' current grid row.
        If Not m_ID_DT = 0 Then
            If MsgBoxConfirm("Bạn có chắc muốn xóa dòng dữ liệu có mã (" & Me.GridControl1(Me.GridControl1.Row, "NhanVienID").Trim() & ")", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            Me.bit2NhanSuQHMR.Delete(Me.m_ID_DT)
            c1gDanhSach_Load()
        Else
            MsgBoxConfirm("Bạn chưa chọn nhân viên cần bàn giao công việc cũng như kế hoạch công việc trước khi xóa", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End If
    End Sub

    Private Sub btChinhSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Me.FormStatus = 31
        XacNhanEnableControl(Me.FormStatus)
    End Sub

    Private Sub btHuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Me.m_dtQHMR IsNot Nothing Then
            ' RejectChanges returns every row to its last accepted values, dropping all unsaved
            ' edits.
            Me.m_dtQHMR.RejectChanges()
        End If
        Me.GridControl1.Refresh()
        Me.FormStatus = 0
        XacNhanEnableControl(Me.FormStatus)
    End Sub

    Private Sub btGhi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim arrRow As New ArrayList
            ' Closing the cell editor and ending the binding edit commits the value being typed,
            ' so GetChanges can see it.
            ShowEditing(Me.GridControl1, False)
            Me.BindingContext(Me.m_dtQHMR).EndCurrentEdit()
            If Me.m_dtQHMR.GetChanges() Is Nothing Then
                MsgBoxInfo("Bạn cần tải dữ liệu mã số chấm công vào!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                XacNhanEnableControl(Me.FormStatus)
            Else
                Dim iCount As Integer = 0
                If Me.m_dtQHMR.Rows.Count > 0 Then
                    For i As Integer = 0 To Me.m_dtQHMR.Rows.Count - 1
                        ' Blank or DBNull values become an empty string so the comparison below
                        ' works. Rows left empty are skipped and never sent.
                        If String.IsNullOrEmpty(Me.m_dtQHMR.Rows(i)("CPCEC8XAGxULdMEqsH6m").ToString) Then
                            Me.m_dtQHMR.Rows(i)("CPCEC8XAGxULdMEqsH6m") = ""
                        End If
                        If Me.m_dtQHMR.Rows(i)("CPCEC8XAGxULdMEqsH6m") <> "" Then
                            ' An empty ID becomes 0 and empty text becomes an empty string, so
                            ' bit2NhanSuQHMR never receives DBNull.
                            If String.IsNullOrEmpty(Me.m_dtQHMR.Rows(i)("ID").ToString) Then
                                Me.bit2NhanSuQHMR.ID = 0
                            Else
                                Me.bit2NhanSuQHMR.ID = CInt(Me.m_dtQHMR.Rows(i)("ID"))
                            End If
                            If String.IsNullOrEmpty(Me.m_dtQHMR.Rows(i)("GhiChu").ToString) Then
                                Me.bit2NhanSuQHMR.GhiChu = ""
                            Else
                                Me.bit2NhanSuQHMR.GhiChu = CStr(Me.m_dtQHMR.Rows(i)("GhiChu"))
                            End If
                            If String.IsNullOrEmpty(Me.m_dtQHMR.Rows(i)("CPCEC8XAGxULdMEqsH6m").ToString) Then
                                Me.bit2NhanSuQHMR.MaSo = ""
                            Else
                                Me.bit2NhanSuQHMR.MaSo = CStr(Me.m_dtQHMR.Rows(i)("CPCEC8XAGxULdMEqsH6m"))
                            End If
                            ' Exist picks Update or Insert for each row, and either branch counts
                            ' once. For example, three rows with one empty value give an iCount of
                            ' 2.
                            If Me.bit2NhanSuQHMR.Exist(Me.bit2NhanSuQHMR.ID) Then
                                Me.bit2NhanSuQHMR.Update()
                                iCount += 1
                            Else
                                Me.bit2NhanSuQHMR.Insert()
                                iCount += 1
                            End If
                        End If
                    Next
                End If
                ' If no rows were sent, for instance because only rows with an empty value
                ' changed, the same prompt is shown as for no changes, but the status still
                ' returns to 0.
                If iCount > 0 Then
                    MsgBoxInfo("Lưu dữ liệu thành công!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    c1gDanhSach_Load()
                Else
                    MsgBoxInfo("Bạn cần tải dữ liệu mã số chấm công vào!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                End If
                Me.FormStatus = 0
                XacNhanEnableControl(Me.FormStatus)
            End If
        Catch ex As Exception
            ' The status is not reset here, so a failed save leaves the form as it was.
            MsgBoxInfo("Lỗi khi tải dữ liệu từ file vào phần mềm !" & vbCrLf & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            CreateLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    Private Sub QuanHeMoRongForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Aborts any running worker thread when the form closes.
        If Me.WorkerThread IsNot Nothing Then
            Me.WorkerThread.Abort()
        End If
    End Sub

End Class
