''' <summary>
''' What QuaTrinhHopDongForm's pieces call and no piece writes (its add/save/delete/cancel piece is
''' left out, see the project file): the toolbar commands written from the other history forms, the
''' permission call, the unit check, the department, enabling, the contracts binding and the detail
''' form the layout doesn't hold.
''' </summary>
Partial Public Class QuaTrinhHopDongForm
    Private ReadOnly bsHopDong As New BindingSource
    ''' <summary>The layout has no detail form; it is disposed only when one was opened.</summary>
    Private m_frmChiTiet As Form

    Private Function BoPhanInfo() As Integer
        Return GetDefaultID_BP()
    End Function

    Private Sub PhanQuyen(ByVal frm As Form, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByVal b4 As Object, ByVal b5 As Object, ByVal b6 As Object, ByVal b7 As Object, ByVal b8 As Object, ByVal b9 As Object)
        SetPermission(frm, b1, b2, b3, b4, b5, b6, b7, b8, b9)
    End Sub

    Private Function KiemTraThayDoi() As Boolean
        Return bCheckValid()
    End Function

    Private Sub HienThiChiTiet()
        LoadQuaTrinhHopDong()
    End Sub

    Private Sub SetAction(ByVal action As Integer)
        ThietLapTrangThai(action)
    End Sub

    Private Sub SetEnableControl(ByVal enabled As Boolean, ByVal c1 As Object, ByVal c2 As Object, ByVal c3 As Object, ByVal c4 As Object, ByVal c5 As Object, ByVal c6 As Object, ByVal c7 As Object, ByVal c8 As Object, ByVal c9 As Object)
        EnableControls(enabled, c1, c2, c3, c4, c5, c6, c7, c8, c9)
    End Sub

    Private Sub cmdThem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        ThietLapTrangThai(EActionState.actionStateNew)
    End Sub

    Private Sub cmdHuy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        If dtQuaTrinh IsNot Nothing Then dtQuaTrinh.RejectChanges()
        ThietLapTrangThai(0)
    End Sub

    ''' <summary>Deletes all contracts of the picked employee after asking, then reloads.</summary>
    Private Sub cmdXoa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If m_ID_DT = 0 Then Return
        If Fx.ThongBao("Xóa toàn bộ quá trình hợp đồng của " & lblNV.Text & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            bit2QTrHDLD.Delete_AllQTCT(m_ID_DT)
            LoadQuaTrinhHopDong()
        End If
    End Sub

    ''' <summary>
    ''' Saves the edited contract rows (as the other history forms do): ends the edit, checks the
    ''' rows, gives new rows the employee, writes the changes (bit2_QT_HDLD, key ID_QTHDLD), reloads.
    ''' </summary>
    Private Sub cmdLuu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If dtQuaTrinh Is Nothing Then Return
        c1gQTHDLD.FinishEditing(False)
        Me.BindingContext(dtQuaTrinh).EndCurrentEdit()
        If dtQuaTrinh.GetChanges() Is Nothing Then Return
        If Not KiemTraDuLieu() Then Return
        If dtQuaTrinh.Columns.Contains("ID_DT") Then
            For Each row As DataRow In dtQuaTrinh.Rows
                If row.RowState <> DataRowState.Deleted AndAlso IsDBNull(row("ID_DT")) Then row("ID_DT") = m_ID_DT
            Next
        End If
        If Db.SaveTable(dtQuaTrinh, "bit2_QT_HDLD", "ID_QTHDLD") > 0 Then
            Fx.Alert("Đã lưu quá trình hợp đồng.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LoadQuaTrinhHopDong()
        End If
        ThietLapTrangThai(0)
    End Sub
End Class
