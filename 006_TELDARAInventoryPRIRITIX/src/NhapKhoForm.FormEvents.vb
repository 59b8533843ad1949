' Handles this form's keyboard shortcuts and window lifecycle events. Function keys run the
' toolbar button handlers, but only when the matching button is visible and enabled, so shortcuts
' follow the same permission and state rules as the buttons. F6 imports detail rows through a
' conversion dialog that works on a copy of the detail table and merges the accepted rows back.
' Closing asks for confirmation while ActionState is 21 or 31. When the form closes, its owner is
' reactivated.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports C1.Win.C1FlexGrid
Imports TELDARA.Extensions
Imports TELDARA.Dictionary
Imports TELDARA.Transaction
Imports TELDARA.Inventory
Imports TELDARA.Importer
Imports TELDARA.Resources
Imports TELDARA.Report.Common
Imports TELDARA.LogManager

Partial Public Class NhapKhoForm
    Inherits FormBase16

#Region "Event"
    Private Sub HandleKeyDown2(sender As Object, e As KeyEventArgs)
        Select Case e.KeyCode
            ' These keys have empty branches so they stop here and never reach Case Else, which
            ' would pass them to HandleNextTabKey.
            Case Keys.F1
            Case Keys.F2
                If e.Control Then
                    If btnPrint2.Visible AndAlso btnPrint2.Enabled Then PrintVoucher(btnPrint2, e)
                Else
                    If btnPrint.Visible AndAlso btnPrint.Enabled Then PrintVoucher(btnPrint, e)
                End If
            Case Keys.F3
                If btnEdit.Visible AndAlso btnEdit.Enabled Then HandleEditClick(btnEdit, e)
            Case Keys.F4
                If btnAdd.Visible AndAlso btnAdd.Enabled Then HandleAddClick(btnAdd, e)
            Case Keys.F5
            Case Keys.F6
                Dim frm As ConvertDataSourceForm
                Dim dtSource As DataTable
                Dim drTs As DataRow
                Me.Cursor = Cursors.WaitCursor
                ' Adds any of these five columns that are missing, each defaulting to 0, so the
                ' copy handed to the dialog already has them.
                With _detailTable
                    If Not .Columns.Contains(CStr(LookupText(14338))) Then
                        Dim col1 As New DataColumn(CStr(LookupText(14338)), GetType(Integer))
                        col1.DefaultValue = 0
                        .Columns.Add(col1)
                    End If
                    If Not .Columns.Contains(CStr(LookupText(11466))) Then
                        Dim col2 As New DataColumn(CStr(LookupText(11466)), GetType(Decimal))
                        col2.DefaultValue = 0
                        .Columns.Add(col2)
                    End If
                    If Not .Columns.Contains(CStr(LookupText(11886))) Then
                        Dim col3 As New DataColumn(CStr(LookupText(11886)), GetType(Decimal))
                        col3.DefaultValue = 0
                        .Columns.Add(col3)
                    End If
                    If Not .Columns.Contains(CStr(LookupText(11912))) Then
                        Dim col4 As New DataColumn(CStr(LookupText(11912)), GetType(Decimal))
                        col4.DefaultValue = 0
                        .Columns.Add(col4)
                    End If
                    If Not .Columns.Contains(CStr(LookupText(11678))) Then
                        Dim col5 As New DataColumn(CStr(LookupText(11678)), GetType(Decimal))
                        col5.DefaultValue = 0
                        .Columns.Add(col5)
                    End If
                End With
                frm = New ConvertDataSourceForm
                With frm
                    .m_TypeName = Me.GetType.Name
                    .m_TableName = CStr(LookupText(31170))
                    ' The dialog gets a copy, so nothing changes in _detailTable unless the user
                    ' confirms with OK.
                    .m_dtDestData = _detailTable.Copy
                    ' The wait cursor is reset before the modal dialog opens, so it is not shown
                    ' while the user works in the dialog.
                    Me.Cursor = Cursors.Default
                    If .ShowDialog = DialogResult.OK Then
                        dtSource = .m_dtDestData
                        Me.Cursor = Cursors.WaitCursor
                        For i As Integer = 0 To dtSource.Rows.Count - 1
                            ' A returned row is kept if either of these two columns has a value; a
                            ' row with both null is skipped.
                            If Not IsDBNull(dtSource.Rows(i)(CStr(LookupText(11466)))) Or Not IsDBNull(dtSource.Rows(i)(CStr(LookupText(10130)))) Then
                                drTs = _detailTable.NewRow
                                ' Values are copied by position, so this relies on the dialog's
                                ' table keeping the same column layout as _detailTable.
                                drTs.ItemArray = dtSource.Rows(i).ItemArray
                                ' An empty debit account id is filled from the voucher's Dk1 debit
                                ' account, and its code is set with it. The code is never
                                ' overwritten when the id is present.
                                If IsDBNull(drTs(CStr(LookupText(10572)))) Then
                                    drTs(CStr(LookupText(10572))) = _voucher.Dk1DebitAccountId
                                    drTs(CStr(LookupText(10364))) = _voucher.Dk1DebitAccountCode
                                End If
                                If IsDBNull(drTs(CStr(LookupText(10614)))) Then
                                    drTs(CStr(LookupText(10614))) = _voucher.Dk1CreditAccountId
                                    drTs(CStr(LookupText(10384))) = _voucher.Dk1CreditAccountCode
                                End If
                                _detailTable.Rows.Add(drTs)
                            End If
                        Next
                        ' Commits any pending binding edit on the detail table before
                        ' totalPhatSinh is called on the merged rows.
                        Me.BindingContext(_detailTable).EndCurrentEdit()
                        totalPhatSinh()
                        Me.Cursor = Cursors.Default
                    End If
                End With
            Case Keys.F7
            Case Keys.F8
                If e.Control Then
                    If btnDelete.Visible AndAlso btnDelete.Enabled Then HandleDeleteClick(btnDelete, e)
                Else
                    ' Without Ctrl, F8 gets the same next-tab handling as the keys in Case Else.
                    HandleNextTabKey(CType(sender, Form), e)
                End If
            Case Keys.F9
            Case Keys.F10
                ShowAlert(LookupText(17200) & GetNoPermissionMessage(), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Case Keys.F11
                If Me.WindowState <> FormWindowState.Normal Then
                    Me.WindowState = FormWindowState.Normal
                Else
                    Me.WindowState = FormWindowState.Maximized
                End If
            Case Keys.F12
                If btnSave.Visible AndAlso btnSave.Enabled Then HandleSaveClick(btnSave, e)
            Case Keys.Escape
                ' Escape does nothing while any of the four grids has an open cell editor, so
                ' leaving a cell edit does not also cancel or close the form.
                If grdCt.Editor Is Nothing AndAlso grdCp.Editor Is Nothing AndAlso grdCk.Editor Is Nothing AndAlso grdVat.Editor Is Nothing Then
                    ' In states 21 and 31, which are the same states that need confirmation on
                    ' close, Escape cancels the current edit; in any other state it closes the
                    ' form.
                    If ActionState = 21 Or ActionState = 31 Then
                        If btnCancel.Visible AndAlso btnCancel.Enabled Then HandleCancelClick(btnCancel, e)
                    Else
                        If btnClose.Visible AndAlso btnClose.Enabled Then HandleCloseClick(btnClose, e)
                    End If
                End If
            Case Else
                HandleNextTabKey(CType(sender, Form), e)
        End Select
    End Sub
    Private Sub HandleFormClosing(sender As Object, e As FormClosingEventArgs)
        If ActionState = 21 Or ActionState = 31 Then
            ' The second button (No) is the default. Any answer other than Yes, including pressing
            ' Enter, keeps the form open.
            If ShowNotification(GetConfirmCancelUpdateMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Second) <> DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub HandleFormClosed(sender As Object, e As FormClosedEventArgs)
        ' Gives focus back to the owning window, if there is one, after this form closes.
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub
    Private Sub HandleLoad(sender As Object, e As EventArgs)
        ' Initialisation runs only when the form is not busy and cboNghiepVu already has a
        ' DataSource. LoadNghiepVu runs before settingForm.
        If Not Me.IsBusy Then
            If cboNghiepVu.DataSource IsNot Nothing Then
                LoadNghiepVu()
                settingForm()
            End If
        End If
    End Sub
#End Region

End Class
