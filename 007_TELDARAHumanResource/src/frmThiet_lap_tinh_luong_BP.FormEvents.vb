' Sets up the form when it loads and routes function keys to its buttons. On load it disables Save
' without core-system role access, refills the department tree from BoPhanClass data, resets
' controls and calls StartUp with the logon state. Key presses trigger a button's click handler
' only when that button is enabled.
Imports TELDARA.ERP
Imports TELDARA.Report
Imports TELDARA.HumanResource.Lib
Partial Public Class frmThiet_lap_tinh_luong_BP
    Inherits TELDARA.CoreLib.FormBase16

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dt As DataTable
            'Load form
            If gsGlobalModule.AccessRoleCoreSystem = False Then
                btnSave.Enabled = False
            End If
            dt = CType(New Dictionary.BoPhanClass().GetData(), DataTable)
            ' Clearing first keeps a repeated load from stacking duplicate nodes.
            drcTreeBoPhan.Nodes.Clear()
            drcTreeBoPhan.AddTreeNode(dt, "BP_ID", "BP_CODE", "BP_NAME", CType(drcTreeBoPhan.SelectedNode, TELDARA.Controls.TreeNodeEx))
            ResetControl()
            ' Both branches pass IsDBLogon's value to StartUp.
            If IsDBLogon = False Then
                StartUp(False)
            Else
                StartUp(True)
            End If
        Catch ex As Exception
            ' Load errors are shown in a message box instead of propagating.
            ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Each Return stops a handled key from also reaching ShortcutKeyDown.
        If e.KeyCode = Keys.F3 And btnThiet_lap.Enabled Then
            btnThiet_lap_Click(btnThiet_lap, e)
            Return
        End If
        If e.KeyCode = Keys.F12 And btnSave.Enabled Then
            btnSave_Click(btnSave, e)
            Return
        End If
        If e.KeyCode = Keys.F10 And btnClose.Enabled Then
            btnClose_Click(btnClose, e)
            Return
        End If
        If e.KeyCode = Keys.F8 And btnDelete.Enabled Then
            btnDelete_Click(btnDelete, e)
            Return
        End If
        If e.KeyCode = Keys.Escape And btnCancel.Enabled Then
            btnCancel_Click(btnCancel, e)
            Return
        End If
        ' Escape cancels while Cancel is enabled, otherwise it closes the form.
        If e.KeyCode = Keys.Escape And btnCancel.Enabled = False Then
            btnClose_Click(btnClose, e)
            Return
        End If
        ShortcutKeyDown(CType(sender, Form), e)
    End Sub
End Class
