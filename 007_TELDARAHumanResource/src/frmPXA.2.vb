Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class frmPXA
    Inherits TELDARA.CoreLib.FormBase16

    Private _dtData As DataTable

    Private _bLoad As Boolean

    Private Sub btnClose_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs)

        Me.Close()
    End Sub

    Private Sub frmPXA_KeyDown(ByVal sender As Object, _
        ByVal e As KeyEventArgs)

        If e.KeyCode = Keys.F12 And Not btnPrint.Enabled Then
            btnPrint_Click(btnPrint, e)

        ElseIf e.KeyCode = Keys.F10 And btnClose.Enabled Then
            btnClose_Click(btnClose, e)

        ElseIf e.Control And e.KeyCode = Keys.F8 And btnOption.Enabled Then
            btnOption_Click(btnOption, e)

        ElseIf e.KeyCode = Keys.F3 And btnRefresh.Enabled Then
            btnRefresh_Click(btnRefresh, e)

        ElseIf e.KeyCode = Keys.F4 And Not btnAdd.Enabled Then
            btnAdd_Click(btnAdd, e)

        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape during an add or edit cancels the edit instead of closing the screen.
            If objActionID = enmAction.ACT_ADD Or objActionID = enmAction.ACT_EDIT Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If

        Else
            ProcessFormKeyDown(CType(sender, Form), e)

        End If

    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs)

        If lsvList.Items.Count > 0 Then
            ' FocusedItem can be Nothing even when rows exist.
            If lsvList.FocusedItem IsNot Nothing Then
                fIndex = lsvList.FocusedItem.Index
                ShowData(objActionID)
            End If
        Else
            fIndex = -1
        End If

    End Sub

    Private Sub lsvList_Enter(ByVal sender As Object, _
        ByVal e As System.EventArgs)

        cmbID_PXA.Tag = 1
    End Sub

    Private Sub cmbID_PXA_Enter(ByVal sender As Object, _
        ByVal e As System.EventArgs)

        cmbID_PXA.Tag = 0
    End Sub

    Private Sub cmbID_PXA_SelectedIndexChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs)

        If Not _bLoad Then Exit Sub
        ' While the list has focus, Tag is 1, so combo selection changes made then do not reload
        ' the list; entering the combo resets it to 0.
        If cmbID_PXA.Tag = 1 Then Exit Sub

        If cmbID_PXA.SelectedIndex >= 0 Then
            _dtData = fOBJ_PXA.LoadPXA(CInt(cmbID_PXA.SelectedValue & ""))
        Else
            ' With no ward picked, 0 is passed as the ward ID.
            _dtData = fOBJ_PXA.LoadPXA(0)
        End If

        lsvList.Items.Clear()
        If _dtData.Rows.Count > 0 Then
            ' _bLoad is cleared during binding so this handler returns early if the rebinding
            ' raises it again.
            _bLoad = False
            lsvList.DataSource = _dtData
            _bLoad = True
            lsvList.Refresh()
            lsvList.Items(0).Selected = True
        Else
            ' -1 marks that no list row is current.
            fIndex = -1
        End If

    End Sub

End Class
