' Handles saving, keyboard shortcuts, printing, refreshing and tab-switch guarding for a form with
' two tabs, each bound to its own grid and DataTable. Saving commits the grid edit of the active
' tab, checks for pending changes, validates, stamps rows with the current m_ID_DT and sends them
' through UpdateDataTable, then reloads. The iBotro mode value is shared state: saving resets it
' to 0, and values 21 or 31 change how Escape and tab switching behave. Printing picks one of
' three report data sources from the active tab and whether m_ID_DT is set.
Imports TELDARA.LogManager
Imports TELDARA.CoreLib
Imports TELDARA.HumanResource.MessageBoxes
Imports TELDARA.HumanResource.CommonData
Imports TELDARA.Controls
Imports TELDARA.ExcelHelper.Exports
Imports TELDARA.OpenXML.OpenXMLExport

Partial Public Class QuaTrinhNghiPhepForm
    Inherits FormBase16
    ''' <summary>
    ''' Backing tables for the first and second tab grids; the save logic picks one of them from
    ''' tabMain.SelectedIndex.
    ''' </summary>
    Dim tblQuaTrinhNghiPhep, tblQuaTrinhNghiPhep1 As DataTable
    ''' <summary>
    ''' When True, tab switching is blocked while iBotro is 21 or 31.
    ''' </summary>
    Dim bIsNhapNghi As Boolean


    ''' <summary>
    ''' Saves only the table of the active tab; any other tab index does nothing.
    ''' </summary>
    Private Sub cmdAddthem_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim i, j As Integer
        If tabMain.SelectedIndex = 0 Then
            ' The grid edit and the binding edit are both committed first so that an unfinished
            ' cell value shows up in GetChanges.
            gdQuaTrinhNghiPhep.FinishEditing(False)
            Me.BindingContext(tblQuaTrinhNghiPhep).EndCurrentEdit()
            ' With nothing pending, the failure message is shown and iBotro is left unchanged, so
            ' the form stays in its current mode.
            If tblQuaTrinhNghiPhep.GetChanges() Is Nothing Then
                MessageBoxes.ShowInformationEx("MSG_UPDATE_FAILED", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                EnableButtons(iBotro)
                Exit Sub
            End If
            If Not KiemTraDuLieu() Then Exit Sub
            For i = 0 To tblQuaTrinhNghiPhep.Rows.Count - 1
                ' Deleted rows are skipped because reading their fields throws; only live rows
                ' with no ID_DT get m_ID_DT, and existing values are kept.
                If tblQuaTrinhNghiPhep.Rows(i).RowState <> DataRowState.Deleted Then
                    If IsDBNull(tblQuaTrinhNghiPhep.Rows(i).Item("ID_DT")) Then
                        tblQuaTrinhNghiPhep.Rows(i).Item("ID_DT") = m_ID_DT
                    End If
                End If
            Next
            ' A return value above 0 counts as success and triggers a reload; otherwise the edits
            ' stay in the table and only iBotro is reset.
            If UpdateDataTable("UPDATE_QUATRINHNGHIPHEP", tblQuaTrinhNghiPhep, Nothing) > 0 Then
                MessageBoxes.ShowInformationEx("MSG_UPDATE_SUCCESS", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Call LoadData()
            Else
                MessageBoxes.ShowInformationEx("MSG_UPDATE_FAILED", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
            iBotro = 0
            EnableButtons(iBotro)
        ElseIf tabMain.SelectedIndex = 1 Then
            ' Same sequence as the first tab, using the second table, its own validation and the
            ' UPDATE_QUATRINHNGHIPHEP1 command name.
            gdQuaTrinhNghiPhep1.FinishEditing(False)
            Me.BindingContext(tblQuaTrinhNghiPhep1).EndCurrentEdit()
            If tblQuaTrinhNghiPhep1.GetChanges() Is Nothing Then
                MessageBoxes.ShowInformationEx("MSG_UPDATE_FAILED", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                EnableButtons(iBotro)
                Exit Sub
            End If
            If Not KiemTraDuLieu1() Then Exit Sub
            For j = 0 To tblQuaTrinhNghiPhep1.Rows.Count - 1
                If tblQuaTrinhNghiPhep1.Rows(j).RowState <> DataRowState.Deleted Then
                    If IsDBNull(tblQuaTrinhNghiPhep1.Rows(j).Item("ID_DT")) Then
                        tblQuaTrinhNghiPhep1.Rows(j).Item("ID_DT") = m_ID_DT
                    End If
                End If
            Next
            If UpdateDataTable("UPDATE_QUATRINHNGHIPHEP1", tblQuaTrinhNghiPhep1, Nothing) > 0 Then
                MessageBoxes.ShowInformationEx("MSG_UPDATE_SUCCESS", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Call LoadData()
            Else
                MessageBoxes.ShowInformationEx("MSG_UPDATE_FAILED", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
            iBotro = 0
            EnableButtons(iBotro)
        End If
    End Sub

    Private Sub gdhuman_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Each shortcut runs only while its button is enabled, so keys follow the same rules as
        ' the buttons.
        If e.KeyCode = Keys.F12 And cmdAddthem.Enabled Then
            cmdAddthem_Click(cmdAddthem, e)
        ElseIf e.KeyCode = Keys.F10 And cmdHuy.Enabled Then
            cmdHuy_Click(cmdHuy, e)
        ElseIf e.KeyCode = Keys.F8 And cmdXoa.Enabled Then
            cmdXoa_Click(cmdXoa, e)
        ElseIf e.KeyCode = Keys.F3 And cmdNhap.Enabled Then
            cmdNhap_Click(cmdNhap, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' In modes 21 and 31, Escape closes the form only when the first grid has no open cell
            ' editor, so a first Escape can end a cell edit without exiting.
            If iBotro = 21 Or iBotro = 31 Then
                If gdQuaTrinhNghiPhep.Editor Is Nothing Then
                    cmdThoat_Click(cmdThoat, e)
                End If
            Else
                cmdHuy_Click(cmdHuy, e)
            End If
        End If
    End Sub

    Private Sub cmdIn_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Outside the main tab, a report is produced only when an ID is set; otherwise nothing
        ' happens.
        If tabMain.SelectedTab.Name <> tpQuaTrinhNghiPhep.Name Then
            If m_ID_DT > 0 Then
                Me.Cursor = Cursors.WaitCursor
                Call CREATE_REPORT(New frmBaoCao1 With {.strDataSource = "rptQuaTrinhNghiPhep_GCNQD " & m_ID_DT,
                                                        .Tieude = TITLE_FORM.Text,
                                                        .Loai_bao_cao = "linux"})
                Me.Cursor = Cursors.Default
            End If
        ElseIf m_ID_DT > 0 Then
            Me.Cursor = Cursors.WaitCursor
            ' The ID is appended after a space, so m_ID_DT = 15 gives "rptQuaTrinhNghiPhep 15".
            Call CREATE_REPORT(New frmBaoCao1 With {.strDataSource = "rptQuaTrinhNghiPhep " & m_ID_DT,
                                                    .Tieude = TITLE_FORM.Text,
                                                    .Loai_bao_cao = "linux"})
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.WaitCursor
            ' With no ID selected, the main tab prints the report with no argument.
            Call CREATE_REPORT(New frmBaoCao1 With {.strDataSource = "rptQuaTrinhNghiPhep_tatcanhanvien ",
                                                    .Tieude = TITLE_FORM.Text,
                                                    .Loai_bao_cao = "linux"})
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub cmdBack_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Call LoadData()
    End Sub

    Private Sub tabMain_SelectedIndexChanging(sender As Object, e As C1.Win.C1Command.SelectedIndexChangingEventArgs) Handles tabMain.SelectedIndexChanging
        If bIsNhapNghi Then
            ' Cancelling the change keeps the user on the current tab until they press update.
            If iBotro = 21 Or iBotro = 31 Then
                MessageBoxes.ShowInformationEx("Phải nhấn cập nhật để hoàn tất dữ liệu", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                e.Cancel = True
            End If
        End If
    End Sub
End Class
