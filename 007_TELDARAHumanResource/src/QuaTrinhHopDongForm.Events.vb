' Event handling for a form that shows dtHopDong rows in grid c1gDanhSach for the node picked in
' tree trvBP, under a unit chosen in cmbID_DV. ThietLapTrangThai switches between an editing
' state, where the tree and the add and delete buttons are off and the grid is editable, and a
' browsing state that does the reverse. KiemTraDuLieu checks every remaining row and gathers the
' failing row numbers into one message. Keyboard shortcuts call the same click handlers as the
' buttons. Closing while in an edit state asks for confirmation first.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib

Partial Public Class QuaTrinhHopDongForm
   Inherits FormBase16

#Region " Khai báo biến & hằng số "
   ''' <summary>
   ''' Stays False until Load has finished LoadDonVi, so ThietLapTrangThai and the unit combo
   ''' handler do nothing while controls are first filled.
   ''' </summary>
   Private m_FormLoaded As Boolean
   Private dtHopDong As DataTable
#End Region

   ''' <summary>
   ''' Only the New and Update action values switch to the editing layout; any other value restores
   ''' the browsing layout.
   ''' </summary>
   Private Sub ThietLapTrangThai(ByVal iAction As Integer)
       If Not m_FormLoaded Then Exit Sub
       If iAction = EActionState.actionStateNew Or iAction = EActionState.actionStateUpdate Then
           trvBP.Enabled = False
           trvBP.Enabled = False
           EnableControls(False, btnAdd, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
           EnableControls(True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
           c1gDanhSach.AllowEditing = True
           c1gDanhSach.AllowAddNew = True
       Else
           ' Commits the pending binding edit so the current row's values reach the data source
           ' before the grid becomes read-only.
           bsHopDong.EndEdit()
           EnableControls(True, btnAdd, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
           EnableControls(False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
           trvBP.Enabled = True
           trvBP.Enabled = True
           c1gDanhSach.AllowEditing = False
           c1gDanhSach.AllowAddNew = False
       End If
   End Sub

   ''' <summary>
   ''' Returns True only when no non-deleted row fails a check; otherwise it shows all failures in
   ''' one message and returns False.
   ''' </summary>
   Private Function KiemTraDuLieu() As Boolean
       Dim strLoi As String
       Dim iSoDongXoa As Short
       Dim iSoDongTrong As Short
       Dim i As Integer
       Dim strDong As String

       strLoi = ""
       iSoDongXoa = 0
       iSoDongTrong = 0

       ' Deleted rows are counted as the loop passes them so that row numbers in the message
       ' match the rows the user can still see.
       For i = 0 To dtHopDong.Rows.Count - 1
           If dtHopDong.Rows(i).RowState <> DataRowState.Deleted Then
               strDong = ""
               If IsDBNull(dtHopDong.Rows(i)("")) Then
                   iSoDongTrong += 1
               End If
               If IsDBNull(dtHopDong.Rows(i)("")) Then
                   If i = 0 Then
                       strDong = "" & CStr(i + 1) & ""
                   Else
                       ' Example: with rows 0 and 1 deleted, i = 3 gives a shown row number of 3 +
                       ' 1 - 2 = 2.
                       strDong = "" & CStr(i + 1 - iSoDongXoa) & ""
                   End If
               End If
               If dtHopDong.Rows(i)("").ToString() = "" Then
                   If i = 0 Then
                       strDong = "" & CStr(i + 1) & ""
                   Else
                       strDong = "" & CStr(i + 1 - iSoDongXoa) & ""
                   End If
               End If
               ' Both values must be non-null before CDate converts them; the row fails when the
               ' first date is later than the second.
               If Not IsDBNull(dtHopDong.Rows(i)("")) AndAlso Not IsDBNull(dtHopDong.Rows(i)("")) Then
                   If DateTime.Compare(CDate(dtHopDong.Rows(i)("")), CDate(dtHopDong.Rows(i)(""))) > 0 Then
                       If i = 0 Then
                           strDong = "" & CStr(i + 1) & ""
                       Else
                           strDong = "" & CStr(i + 1 - iSoDongXoa) & ""
                       End If
                   End If
               End If
               If IsDBNull(dtHopDong.Rows(i)("")) Then
                   If i = 0 Then
                       strDong = "" & CStr(i + 1) & ""
                   Else
                       strDong = "" & CStr(i + 1 - iSoDongXoa) & ""
                   End If
               End If
               If IsDBNull(dtHopDong.Rows(i)("")) Then
                   If i = 0 Then
                       strDong = "" & CStr(i + 1) & ""
                   Else
                       strDong = "" & CStr(i + 1 - iSoDongXoa) & ""
                   End If
               End If
               If dtHopDong.Rows(i)("").ToString() = "" Then
                   If i = 0 Then
                       strDong = "" & CStr(i + 1) & ""
                   Else
                       strDong = "" & CStr(i + 1 - iSoDongXoa) & ""
                   End If
               End If
               ' A failing row adds one entry even when several checks matched, because each later
               ' check overwrites strDong.
               If strDong <> "" Then
                   strLoi = strLoi & strDong
                   ' Only rows added in this session receive m_ID_DT, and only when they failed a
                   ' check.
                   If dtHopDong.Rows(i).RowState = DataRowState.Added Then
                       dtHopDong.Rows(i)("") = m_ID_DT
                   End If
               End If
           Else
               iSoDongXoa += 1
           End If
       Next

       ' Two or more rows counted by iSoDongTrong add a further part to the message.
       If iSoDongTrong > 1 Then
           strLoi = strLoi & ""
       End If
       If strLoi <> "" Then
           MessageBoxEx.Show("" & strLoi, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
           Return False
       Else
           Return True
       End If
   End Function

   Private Sub QuaTrinhHopDongForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
       ' Permissions are applied to the buttons before any data is loaded.
       PhanQuyen(Me, btnAdd, btnDelete, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
       ' Keeps the guard off while LoadDonVi fills the unit combo, so its change handler does not
       ' call KiemTraThayDoi or LoadBoPhan during startup.
       m_FormLoaded = False
       trvBP.Select()
       Me.LoadDonVi()
       m_FormLoaded = True
   End Sub

   Private Sub QuaTrinhHopDongForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
       ' F12 saves, F10 closes, Ctrl+F8 deletes and F3 adds, each only when its button is enabled.
       If e.KeyCode = Keys.F12 And btnSave.Enabled Then
           cmdLuu_Click(btnSave, e)
       ElseIf e.KeyCode = Keys.F10 And btnClose.Enabled Then
           cmdDong_Click(btnClose, e)
       ElseIf e.Control And e.KeyCode = Keys.F8 And btnDelete.Enabled Then
           cmdXoa_Click(btnDelete, e)
       ElseIf e.KeyCode = Keys.F3 And btnAdd.Enabled Then
           'Them
           cmdThem_Click(btnAdd, e)
       ElseIf e.KeyCode = Keys.Escape Then
           ' In an edit state, Escape cancels only when no cell editor is open, so the first
           ' Escape ends a cell edit instead of discarding the whole edit; in browse state it
           ' closes the form.
           If faction = EActionState.actionStateNew Or faction = EActionState.actionStateUpdate Then
               If c1gDanhSach.Editor Is Nothing Then
                   cmdHuy_Click(btnCancel, e)
               End If
           Else
               cmdDong_Click(btnClose, e)
           End If
       End If
   End Sub

   Private Sub cboDonVi_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbID_DV.SelectedValueChanged
       If Not m_FormLoaded Then Exit Sub
       ' When KiemTraThayDoi returns False, an auto-closing message is shown and the selection
       ' reverts to the value stored in cmbID_DV.Tag.
       If KiemTraThayDoi() Then
           LoadBoPhan()
       Else
           MessageBoxEx.ShowAutoClose("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
           cmbID_DV.SelectedValue = cmbID_DV.Tag
       End If
   End Sub

   Private Sub trvBoPhan_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvBP.AfterSelect
       ' Every tree selection reloads the grid.
       c1gDanhSach_Load()
   End Sub

   Private Sub c1gDanhSach_AfterRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs) Handles c1gDanhSach.AfterRowColChange
       ' Every move of the current cell refreshes the details, including moves between columns
       ' within the same row.
       HienThiChiTiet()
   End Sub

   Private Sub QuaTrinhHopDongForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
       If faction = EActionState.actionStateNew Or faction = EActionState.actionStateUpdate Then
           ' Answering No cancels the close; any other answer lets it go ahead.
           If MessageBoxEx.Show(GetConfirmCloseMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
               e.Cancel = True
           End If
       End If
   End Sub

   Private Sub QuaTrinhHopDongForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
       ' The form held in m_frmChiTiet is disposed together with this form when it exists.
       If m_frmChiTiet IsNot Nothing Then
           m_frmChiTiet.Dispose()
       End If
   End Sub

   Private Sub cmdDong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
       ' Close raises FormClosing, so the edit-state confirmation also applies to this button, F10
       ' and Escape.
       Me.Close()
   End Sub
End Class
