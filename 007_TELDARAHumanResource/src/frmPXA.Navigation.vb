' Handles the form's shortcut keys, closing and grid navigation, and reloads the grid when a
' search field is chosen. A function key runs its toolbar handler only while that button is
' enabled. Choosing a value in cboSearchField reloads M_TABLE through fOBJ_PXA.LoadPXA and rebinds
' dgdMain. Selecting a grid row sets fIndex and calls UpdateData with the current FormMode. _bLoad
' and cboSearchField.Tag together decide when a combo change may trigger a reload.
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class frmPXA
    Inherits TELDARA.CoreLib.FormBase16

    Private _dtData As DataTable

    Private _bLoad As Boolean

    Private Sub btnClose_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles tstClose.Click

        Me.Close()
    End Sub

    Private Sub frmPXA_KeyDown(ByVal sender As Object, _
        ByVal e As KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.F12 And tstSave.Enabled Then
            cmdSave_Click(tstSave, e)

        ElseIf e.KeyCode = Keys.F10 And tstClose.Enabled Then
            btnClose_Click(tstClose, e)

        ElseIf e.Control And e.KeyCode = Keys.F8 And tstDelete.Enabled Then
            cmdDelete_Click(tstDelete, e)

        ElseIf e.KeyCode = Keys.F3 And tstEdit.Enabled Then
            cmdEdit_Click(tstEdit, e)

        ElseIf e.KeyCode = Keys.F4 And tstNew.Enabled Then
            cmdAdd_Click(tstNew, e)

        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels an add or edit in progress, and closes the form otherwise.
            If FormMode = enmFormState.fsAdd Or FormMode = enmFormState.fsEdit Then
                cmdCancel_Click(tstRefresh, e)
            Else
                btnClose_Click(tstClose, e)
            End If

        Else
            ' Any other key goes to Fx.HandleNextTAB with the form as sender.
            Fx.HandleNextTAB(CType(sender, Form), e)

        End If

    End Sub

    Private Sub dgdMain_SelectedIndexChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles dgdMain.SelectedIndexChanged

        ' An empty grid sets fIndex to -1, while a filled grid with no focused row leaves fIndex
        ' unchanged.
        If dgdMain.Items.Count > 0 Then
            If dgdMain.FocusedItem IsNot Nothing Then
                fIndex = dgdMain.FocusedItem.Index
                UpdateData(FormMode)
            End If
        Else
            fIndex = -1
        End If

    End Sub

    Private Sub dgdMain_Enter(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles dgdMain.Enter

        ' Tag 1 marks focus in the grid, so combo changes raised then skip the reload.
        cboSearchField.Tag = 1
    End Sub

    Private Sub cboSearchField_Enter(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles cboSearchField.Enter

        cboSearchField.Tag = 0
    End Sub

    Private Sub cboSearchField_SelectedIndexChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles cboSearchField.SelectedIndexChanged

        If Not _bLoad Then Exit Sub
        If cboSearchField.Tag = 1 Then Exit Sub

        If cboSearchField.SelectedIndex >= 0 Then
            M_TABLE = fOBJ_PXA.LoadPXA(CInt(cboSearchField.SelectedValue & ""))
        Else
            ' With nothing selected (index -1), LoadPXA is called with 0.
            M_TABLE = fOBJ_PXA.LoadPXA(0)
        End If

        dgdMain.Items.Clear()
        If M_TABLE.Rows.Count > 0 Then
            ' Clearing _bLoad while binding makes any combo change raised meanwhile exit before
            ' reloading.
            _bLoad = False
            dgdMain.DataSource = M_TABLE
            _bLoad = True
            dgdMain.Refresh()
            dgdMain.Items(0).Selected = True
            ' While browsing, the district's first ward becomes the current record, as after a save or delete.
            If FormMode = 0 Then fIndex = 0 : UpdateData(FormMode)
        Else
            ' No rows leaves fIndex at -1, so no record is current.
            fIndex = -1
        End If

    End Sub

End Class
