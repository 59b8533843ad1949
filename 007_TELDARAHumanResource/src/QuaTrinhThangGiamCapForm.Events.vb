' Event handlers for a form that edits the history rows of one record, identified by m_ID_DT and
' held in dtQuaTrinh behind grdQuaTrinh. Keyboard shortcuts call the same handlers as the buttons.
' Each action sets FunctionMode, either eNone or the insert/update modes, and then calls
' SetControlState to apply it. Saving writes the changed rows of dtQuaTrinh to HRM_QTrThangCap
' through DataProvider.UpdateTable and then reloads them. Cancelling rolls the table back to its
' last accepted state.
Imports TELDARA.CoreLib
Imports TELDARA.ExcelHelper
Imports TELDARA.Controls
Imports C1.C1Excel
Imports TELDARA.CoreSystem
Imports BaseControl = TELDARA.Controls.Common.BaseControl
Imports TELDARA.Extensions
Imports System.ComponentModel
Imports C1.Win.C1List

Partial Public Class QuaTrinhThangGiamCapForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' While False, the cboDonVi value-changed handler ignores changes, so setting the combo in
    ''' code does not reload or warn.
    ''' </summary>
    Dim m_bLoading As Boolean
    ''' <summary>
    ''' Table saved by btnSave_Click and rolled back by btnCancel_Click; the cancel handler allows
    ''' it to be Nothing.
    ''' </summary>
    Dim dtQuaTrinh As System.Data.DataTable

    ''' <summary>
    ''' Shortcuts run only when the matching button is Enabled: F12 saves, F10 closes, Ctrl+F8
    ''' deletes all, F3 adds, Esc cancels or closes.
    ''' </summary>
    Private Sub frm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 And btnSave.Enabled Then
            btnSave_Click(btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And btnClose.Enabled Then
            CloseDialog(btnClose, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And btnDelete.Enabled Then
            btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = Keys.F3 And btnAddNew.Enabled Then
            btnThang_Click(btnAddNew, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' In edit mode, Esc cancels only when no grid cell editor is open, so the first Esc
            ' ends the cell edit without discarding the table changes.
            If Me.FunctionMode = eFunction.eThangChuc_UpdateNew Or Me.FunctionMode = eFunction.eThangChuc_InsertNew Then
                If grdQuaTrinh.Editor Is Nothing Then
                    btnCancel_Click(btnCancel, e)
                End If
            Else
                CloseDialog(btnClose, e)
            End If
        End If

    End Sub
    Private Sub frm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        ' Character 27 is Escape; it cancels in the insert/update modes, closes in eNone and does
        ' nothing in any other mode.
        If AscW(e.KeyChar) = 27 Then
            If Me.FunctionMode = eFunction.eThangChuc_InsertNew Or Me.FunctionMode = eFunction.eThangChuc_UpdateNew Then
                btnCancel_Click(btnCancel, e)
            ElseIf Me.FunctionMode = eFunction.eNone Then
                CloseDialog(btnClose, e)
            End If
        End If

    End Sub
    Private Sub CloseDialog(sender As Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboNam_ValueChanged(sender As Object, e As System.EventArgs) Handles cboDonVi.SelectedValueChanged
        ' When CanChangeFilter refuses, the warning is shown and the text saved in cboDonVi.Tag is
        ' put back instead of loading the new unit.
        If m_bLoading Then
            If CanChangeFilter() Then
                LoadBoPhan()
            Else
                MessageBox2.Warning(SMSG.SMSG_00026, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                cboDonVi.Text = CStr(cboDonVi.Tag)
            End If
        End If
    End Sub
    Private Sub UcBoPhan1_BoPhanChanged(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvwDonVi.AfterSelect
        c1gDanhSach_Load()
    End Sub
    Private Sub grd_AfterAutoSizeColumn(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs)
        LoadQuaTrinh()
    End Sub

    ''' <summary>
    ''' Closing from insert/update mode asks for confirmation with the second button (No) as
    ''' default, so pressing Enter keeps the form open; answering No cancels the close.
    ''' </summary>
    Private Sub frm_Closing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.FunctionMode = eFunction.eThangChuc_UpdateNew Or Me.FunctionMode = eFunction.eThangChuc_InsertNew Then
            If MessageBox2.Show(SMSG.SMSG_00026, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Second) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub c1List_ItemChecked(sender As Object, e As EventArgs)
        If c1List IsNot Nothing Then
            c1List.Refresh()
        End If

    End Sub
    Private Sub btnDelete_Click(sender As Object, e As System.EventArgs) Handles btnDelete.Click
        ' An m_ID_DT of 0 means no record is selected, so the handler only shows a message.
        If m_ID_DT = 0 Then
            MessageBox2.Show(SMSG.SMSG_00001, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Second)
            Exit Sub
        End If

        If MessageBox2.Show("Quá trình tàu : " & Me.lblNhanVien.Text & SMSG.SMSG_00067, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Second) = Windows.Forms.DialogResult.Yes Then
            'Delete des Qua trinh don tau
            HRM_QTrThangCap.Delete_All(m_ID_DT)
            LoadQuaTrinh()
        End If
    End Sub

    Private Sub btnThang_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click
        ' The existence check runs only for m_ID_DT > 0; with 0, insert mode is entered without
        ' it.
        If m_ID_DT > 0 Then
            If Not bit2QTrHDLD.CheckExist(m_ID_DT) Then
                MessageBox2.Warning(SMSG.SMSG_00006, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Return
            End If
        End If
        Me.FunctionMode = eFunction.eThangChuc_InsertNew
        Me.SetControlState(Me.FunctionMode)

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' RejectChanges undoes edits, restores deleted rows and drops added ones.
        If dtQuaTrinh IsNot Nothing Then
            ' Restores dtQuaTrinh to its last accepted state and drops rows added since then.
            dtQuaTrinh.RejectChanges()
        End If
        ErrorProvider1.Clear()
        Me.FunctionMode = eFunction.eNone
        Me.SetControlState(Me.FunctionMode)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Try
            ' Commit the open cell edit and the pending binding edit first. Otherwise the last
            ' typed value is not yet in dtQuaTrinh, and GetChanges may return Nothing or miss it.
            grdQuaTrinh.FinishEditing(False)
            Me.BindingContext(dtQuaTrinh).EndCurrentEdit()
            ' No pending changes: the handler warns and reapplies the current mode, so the form
            ' stays in edit mode.
            If dtQuaTrinh.GetChanges() Is Nothing Then
                MessageBox2.Warning("Không có dữ liệu được lưu.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Me.SetControlState(Me.FunctionMode)
                Exit Sub
            End If
            ' A failed AfterCheck leaves the mode unchanged so the user can correct the rows.
            If Not AfterCheck() Then
                Exit Sub
            End If
            For nR As Integer = 0 To dtQuaTrinh.Rows.Count - 1
                ' Deleted rows are skipped because reading their fields throws. For example, a new
                ' row whose ID_DT is empty gets m_ID_DT, such as 15, before the update.
                If dtQuaTrinh.Rows(nR).RowState <> DataRowState.Deleted Then
                    If String.IsNullOrEmpty(Convert.ToString(dtQuaTrinh.Rows(nR)("ID_DT"))) Then
                        dtQuaTrinh.Rows(nR)("ID_DT") = m_ID_DT
                    End If
                End If
            Next
            ' A count of 0 or less is reported as nothing saved, and the grid is not reloaded; the
            ' mode returns to eNone in both cases.
            If DataProvider.UpdateTable("HRM_QTrThangCap", dtQuaTrinh, Nothing) <= 0 Then
                MessageBox2.Warning("Không có dữ liệu được lưu.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Else
                MessageBox2.Warning("Lưu dữ liệu thành công.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                LoadQuaTrinh()
            End If
            Me.FunctionMode = eFunction.eNone
            Me.SetControlState(Me.FunctionMode)
        Catch ex As Exception
            ' On an exception the mode is left as it was, so the unsaved edits stay on screen.
            MessageBox2.Warning(SMSG.SMSG_00063 & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

            LogSystem.Error(ex)
        End Try

    End Sub
    Private Sub grdQuaTrinh_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles grdQuaTrinh.KeyDown
        Try
            If grdQuaTrinh.Focused Then
                ' Delete or F8 without Ctrl/Alt removes the current row only while the grid allows
                ' editing.
                If grdQuaTrinh.AllowEditing AndAlso Not e.Control AndAlso Not e.Alt AndAlso (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                    ' A row with no ID has not been saved yet, so it is removed without asking.
                    If String.IsNullOrEmpty(Convert.ToString(grdQuaTrinh(grdQuaTrinh.Row, "ID"))) Then
                        grdQuaTrinh.RemoveItem(grdQuaTrinh.Row)
                    ElseIf grdQuaTrinh(grdQuaTrinh.Row, "ID") Is Nothing Then
                        grdQuaTrinh.RemoveItem(grdQuaTrinh.Row)
                    ElseIf MessageBox2.Show(CStr("Bạn có muốn xóa dòng " & grdQuaTrinh(grdQuaTrinh.Row, "Ten") & " - " & Me.lblNhanVien.Text & "?" & vbCrLf & Me.Language.Dictionary.GetText(New Object() {"Nam Dong"}, Nothing) & "."), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Second) = Windows.Forms.DialogResult.Yes Then
                        grdQuaTrinh.RemoveItem(grdQuaTrinh.Row)
                    Else
                        grdQuaTrinh.Select(grdQuaTrinh.Row, grdQuaTrinh.Col)
                    End If
                End If
            End If
        Catch ex As Exception
            LogSystem.Error(ex)
        End Try

    End Sub
End Class
