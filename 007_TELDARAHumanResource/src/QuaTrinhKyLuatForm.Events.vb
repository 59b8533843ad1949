' Event handlers for a form that lists people in a grid and edits each one's disciplinary records
' in a second grid backed by the table dtTo. Changing the unit combo reloads departments,
' selecting a tree node reloads the list, and moving the list selection reloads the records. Edit
' mode is entered with the edit button and left by cancel, which rejects changes to dtTo, or by
' save, which validates the rows, stamps missing ID_DT values with m_ID_DT and writes the table
' back through UpdateTable.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Partial Public Class QuaTrinhKyLuatForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Kept False while the grids and the unit combo are being filled, so the combo's change
    ''' handler ignores values set during loading.
    ''' </summary>
    Private Loaded As Boolean
    ''' <summary>
    ''' Detail table that the validate, cancel and save handlers below read, revert and write.
    ''' </summary>
    Private dtTo As DataTable

    ''' <summary>
    ''' Starts at grid row 1, past the header row. A row counts once if either checked cell has
    ''' non-blank trimmed text, and rows holding DBNull are skipped.
    ''' </summary>
    Private Function DemSoDong() As Integer
        Dim i As Integer = 0
        For e As Integer = 1 To c1QuaTrinhKyLuat.Rows.Count - 1
            If IsDBNull(c1QuaTrinhKyLuat(e, "")) Then Continue For
            If IsDBNull(c1QuaTrinhKyLuat(e, "")) Then Continue For
            If Trim(c1QuaTrinhKyLuat(e, "").ToString()) <> "" Or Trim(c1QuaTrinhKyLuat(e, "").ToString()) <> "" Then
                i = i + 1
            End If
        Next
        Return i
    End Function

    Private Function KiemTraDuLieu() As Boolean
        Dim strLoi As String = ""
        Dim soDongXoa As Short = 0
        ' Deleted rows are hidden from the grid, so their count is subtracted to make the reported
        ' row numbers match what the user sees. For example, with one deleted row above it, the
        ' row at index 3 is reported as row 3.
        For z As Integer = 0 To dtTo.Rows.Count - 1
            ' Deleted rows throw if their values are read, so they are only counted here.
            If dtTo.Rows(z).RowState = DataRowState.Deleted Then soDongXoa += 1 : Continue For
            Dim strDong As String = ""
            If IsDBNull(dtTo.Rows(z)("NGAY_KQD")) Then
                strDong = "" & (z + 1 - soDongXoa) & ""
            End If
            ' A row missing both the date and the reason sets strDong twice to the same number, so
            ' it is listed once.
            If Trim(dtTo.Rows(z)("LYDO_KL").ToString()) = "" Then
                strDong = "" & (z + 1 - soDongXoa) & ""
            End If
            If strDong <> "" Then
                strLoi = strLoi & strDong
                ' Only rows that fail validation and were added in this session get ID_DT here.
                If dtTo.Rows(z).RowState = DataRowState.Added Then
                    dtTo.Rows(z)("ID_DT") = m_ID_DT
                End If
            End If
        Next
        ' An empty error list means every remaining row has both a decision date and a reason.
        If strLoi = "" Then Return True
        MessageBox.Show("" & strLoi, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Return False
    End Function

    Private Sub QuaTrinhKyLuatForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Loaded is cleared only after the buttons are set up and before the grids and units are
        ' filled.
        KhoiTaoNutLenh(Me, Me, bSua, bXoa, btnGhi, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Loaded = False
        KhoiTaoLuoi(c1gDanhSach)
        KhoiTaoLuoi(c1QuaTrinhKyLuat)
        LoadDonVi()
        Loaded = True
    End Sub

#Region "Danh sách"
    Private Sub gvLuoi_KeyDown(sender As Object, e As KeyEventArgs) Handles c1QuaTrinhKyLuat.KeyDown
        ' Each shortcut fires only while its button is Selected. Ctrl+F8 deletes all records.
        If e.KeyCode = Keys.F12 And btnGhi.Selected Then
            btnGhi_Click(btnGhi, e)
        ElseIf e.KeyCode = Keys.F10 And btnDong.Selected Then
            btnDong_Click(btnDong, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And bXoa.Selected Then
            tslXoaTatCa_Click(bXoa, e)
        ElseIf e.KeyCode = Keys.F3 And bSua.Selected Then
            tslSoQTCT_Click(bSua, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If CurrentType = EActionState.actionStateNew Or CurrentType = EActionState.actionStateUpdate Then
                ' While a cell editor is open, Escape leaves the form in edit mode and does not
                ' cancel.
                If c1QuaTrinhKyLuat.Editor Is Nothing Then
                    btnQuayLai_Click(btnCancel, e)
                End If
            Else
                btnDong_Click(btnDong, e)
            End If
        End If
    End Sub
#End Region

#Region "User"
    Private Sub c1cboDonVi_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboDonVi.SelectedValueChanged
        If Loaded Then
            If KiemTraDonVi() Then
                LoadBoPhan()
            Else
                ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                ' An invalid unit restores the combo to the value held in its Tag.
                SetComboValue(cboDonVi, cboDonVi.Tag)
            End If
        End If
    End Sub

    Private Sub tvwDonVi_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trvBP.AfterSelect
        c1gDanhSach_Load()
    End Sub
#End Region

#Region "Lưới"
    Private Sub c1Lưới_Cellchange(ByVal sender As Object, ByVal e As RangeEventArgs) Handles c1gDanhSach.AfterRowColChange
        ' Runs on every row or column change in the list grid, so the detail grid always follows
        ' the current selection.
        LoadDuLieu()
    End Sub

    Private Sub QuaTrinhKyLuatForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Confirmation is asked only while adding or editing, and answering No keeps the form
        ' open.
        If Me.CurrentType = EActionState.actionStateNew Or Me.CurrentType = EActionState.actionStateUpdate Then
            If MessageBox.Show(GetCloseMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub QuaTrinhKyLuatForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If Me.Loader IsNot Nothing Then
            Me.Loader.Dispose()
        End If
    End Sub
#End Region

#Region "Command"
    Private Sub btnDong_Click(sender As Object, e As EventArgs) Handles btnDong.Click
        Me.Close()
    End Sub

    Private Sub tslXoaTatCa_Click(sender As Object, e As EventArgs) Handles bXoa.Click
        ' m_ID_DT = 0 means no person is selected, so nothing is deleted.
        If m_ID_DT = 0 Then
            MessageBox.Show("Chưa chọn đối tượng", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return
        End If
        If MessageBox.Show("" & lblNV.Text & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then Return
        ' Removes every record of the selected person in one call, then reloads the detail grid.
        Me.bit2QTrKyLuat.Delete_AllQTCT(m_ID_DT)
        LoadDuLieu()
    End Sub
#End Region

#Region "Sổ"
    Private Sub tslSoQTCT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bSua.Click
        Me.CurrentType = EActionState.actionStateUpdate
        ChangeCurrentType(Me.CurrentType)
    End Sub
#End Region

#Region "Command sys"
    Private Sub btnQuayLai_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If dtTo IsNot Nothing Then
            ' Reverts dtTo: added rows disappear, deleted rows come back and edited values return
            ' to their originals.
            dtTo.RejectChanges()
        End If
        ResetLuoi(c1gDanhSach)
        ' State 0 is the idle state, the one the save handler also returns to.
        Me.CurrentType = 0
        ChangeCurrentType(Me.CurrentType)
    End Sub
#End Region

#Region "C1 Excel: Loading process"
    Private Sub btnGhi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGhi.Click
        Try
            ' Commits the open cell edit and then the binding's current edit. Without this,
            ' GetChanges would miss the last typed value.
            c1QuaTrinhKyLuat.FinishEditing(False)
            Me.BindingContext(dtTo).EndCurrentEdit()
            If dtTo.GetChanges() Is Nothing Then
                ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                ' With nothing to save, the current state is re-applied, so the form stays in edit
                ' mode.
                ChangeCurrentType(Me.CurrentType)
                Return
            End If
            If KiemTraDuLieu() = False Then Return
            For s As Integer = 0 To dtTo.Rows.Count - 1
                If dtTo.Rows(s).RowState = DataRowState.Deleted Then Continue For
                ' Fills ID_DT on every live row that lacks it, not only the rows that failed
                ' validation.
                If IsDBNull(dtTo.Rows(s)("ID_DT")) Then
                    dtTo.Rows(s)("ID_DT") = m_ID_DT
                End If
            Next
            ' The grid is reloaded only when at least one row was written. The form returns to
            ' idle either way.
            If UpdateTable("", dtTo, Nothing) > 0 Then
                ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                LoadDuLieu()
            Else
                ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
            Me.CurrentType = 0
            ChangeCurrentType(Me.CurrentType)
        Catch ex As Exception
            ' An exception skips the state reset, so the form stays in edit mode with the user's
            ' changes kept.
            ShowNotify("" & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
#End Region

End Class
