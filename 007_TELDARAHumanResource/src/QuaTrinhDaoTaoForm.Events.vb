' Event handlers and validation for a form that edits a set of rows held in dtDaoTao and shown in
' the grids c1gDanhSach and C1ChiTiet. OnInit formats both grids and loads the unit tree while
' m_FormLoaded is False, which keeps the tree's change handler from running during that load. The
' Add, Delete, Close and Cancel buttons, and their keyboard shortcuts, all go through the same
' click handlers. ValidateSource gathers every row error into one message box before a save can
' proceed, and Cancel discards pending table edits and returns the form to Read state.
Imports TELDARA.CoreLib
Imports TELDARA.Report.Common
Imports System.Data.SqlClient
Imports TELDARA.Dictionary
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhDaoTaoForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' False while OnInit loads the unit tree and True afterwards, so that
    ''' DonVi_SelectedNodeChanged ignores node changes raised by that load.
    ''' </summary>
    Private m_FormLoaded As Boolean
    ''' <summary>
    ''' Can be Nothing, which is why btnHuy_Click checks it before rolling back changes.
    ''' </summary>
    Private dtDaoTao As DataTable

    ''' <summary>
    ''' Counts grid rows from row 1, skipping the header row. A row is counted only when neither
    ''' column is DBNull and at least one of them is non-blank after trimming. For example, values
    ''' "x" and " " count, but a DBNull in the first column never counts.
    ''' </summary>
    Private Function CountFilledRows() As Integer
        Dim index As Integer = 0
        Dim lastRow As Integer = c1gDanhSach.Rows.Count - 1
        For i As Integer = 1 To lastRow
            If Not IsDBNull(c1gDanhSach(i, GetText(367080))) Then
                If Not IsDBNull(c1gDanhSach(i, GetText(367124))) Then
                    If Trim(CStr(c1gDanhSach(i, GetText(367080)))) <> "" Or Trim(CStr(c1gDanhSach(i, GetText(367124)))) <> "" Then
                        index = index + 1
                    End If
                End If
            End If
        Next
        Return index
    End Function

    ''' <summary>
    ''' Returns True only when no row produces a message. Each later check overwrites rowMsg, so a
    ''' row reports only its last failing check. c1 counts the deleted rows seen so far, so the
    ''' shown number skips them: if row 0 is deleted and row 1 fails, the message says row 1+1-1 =
    ''' 1.
    ''' </summary>
    Private Function ValidateSource() As Boolean
        Dim valid As Boolean
        Dim msg As String
        Dim c1 As Short
        Dim c As Integer
        Dim rowMsg As String

        msg = ""
        c1 = 0
        c = dtDaoTao.Rows.Count - 1
        For i As Integer = 0 To c
            If dtDaoTao.Rows(i).RowState <> DataRowState.Deleted Then
                rowMsg = ""

                If IsDBNull(dtDaoTao.Rows(i)(GetText(367080))) Then
                    rowMsg = GetText(460142) & (i + 1 - c1) & GetText(617740)
                End If

                If IsDBNull(dtDaoTao.Rows(i)(GetText(367102))) Then
                    rowMsg = GetText(460142) & (i + 1 - c1) & GetText(617866)
                End If

                ' A DBNull value becomes an empty string through ToString, so a missing value is
                ' caught here as well.
                If Trim(dtDaoTao.Rows(i)(GetText(367124)).ToString()) = "" Then
                    rowMsg = GetText(460142) & (i + 1 - c1) & GetText(617996)
                End If

                ' The date order is tested only when both dates are present, and it fails when the
                ' first date is later than the second.
                If Not IsDBNull(dtDaoTao.Rows(i)(GetText(367080))) AndAlso Not IsDBNull(dtDaoTao.Rows(i)(GetText(367102))) Then
                    If Date.Compare(CDate(dtDaoTao.Rows(i)(GetText(367080))), CDate(dtDaoTao.Rows(i)(GetText(367102)))) > 0 Then
                        rowMsg = GetText(460142) & (i + 1 - c1) & GetText(618106)
                    End If
                End If

                If rowMsg <> "" Then
                    msg = msg & rowMsg
                End If
                ' Rows in Added state are stamped with m_ID_DT here even when validation fails.
                If dtDaoTao.Rows(i).RowState = DataRowState.Added Then
                    dtDaoTao.Rows(i)(GetText(6688)) = m_ID_DT
                End If
            Else
                c1 += 1
            End If
        Next

        If msg = "" Then
            valid = True
        Else
            ShowMessage(GetText(43000) & msg, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton._1)
            valid = False
        End If

        ValidateSource = valid
    End Function

    Private Sub QuaTrinhDaoTaoForm_OnInit(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.InitButtons(Me, btnAdd, btnDelete, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        m_FormLoaded = False
        FormatGrid(C1ChiTiet)
        FormatGrid(c1gDanhSach)
        LoadDonVi()
        m_FormLoaded = True
    End Sub

    Private Sub QuaTrinhDaoTaoForm_OnEditItemKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Each shortcut works only while its button is enabled, and the delete shortcut is
        ' Ctrl+F8.
        If e.KeyCode = Keys.F12 And btnSave.Enabled Then
            zkZd6Mc9ewV(btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And btnDong.Enabled Then
            btnDong_Click(btnDong, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And btnDelete.Enabled Then
            btnXoa_Click(btnDelete, e)
        ElseIf e.KeyCode = Keys.F3 And btnAdd.Enabled Then
            btnThem_Click(btnAdd, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If FormState = eFormState.Edit Or FormState = eFormState.Add Then
                ' While a grid cell editor is open, Escape does not cancel, so that key is left to
                ' the editor.
                If c1gDanhSach.Editor Is Nothing Then
                    btnHuy_Click(btnHuy, e)
                End If
            Else
                btnDong_Click(btnDong, e)
            End If
        End If
    End Sub

    Private Sub DonVi_SelectedNodeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not m_FormLoaded Then Exit Sub
        ' If the check fails, the previous unit stored in the combo's Tag is selected again.
        If PvBd61i1MWI() Then
            LoadBoPhan()
        Else
            ShowNotify(GetText(461618), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            cboDonVi.SelectedValue = cboDonVi.Tag
        End If
    End Sub

    Private Sub BoPhan_SelectedNodeChanged(ByVal sender As System.Object, ByVal e As TreeViewEventArgs)
        c1gDanhSach_Load()
    End Sub

    Private Sub QuaTrinhDaoTaoForm_OnCalcuTotal(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
        VLsd6HH6x85()
    End Sub

    Private Sub QuaTrinhDaoTaoForm_OnFormClosing(ByVal sender As System.Object, ByVal e As FormClosingEventArgs)
        If FormState = eFormState.Edit Or FormState = eFormState.Add Then
            ' Only closing in Edit or Add state asks for confirmation, and answering No keeps the
            ' form open.
            If ShowMessage(CloseConfirmMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton._1) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub QuaTrinhDaoTaoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If C1SearchPanel IsNot Nothing Then
            SetupSearchPanel(C1SearchPanel)
        End If
    End Sub

    Private Sub btnDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDong.Click
        Me.Close()
    End Sub

    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When m_ID_DT is 0, nothing is deleted and only a message is shown.
        If m_ID_DT = 0 Then
            ShowMessage(GetText(461854), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton._1)
            Exit Sub
        End If
        If ShowMessage(GetText(618226) & txtHoTen.Text & GetText(456036), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton._1) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Me.bit2QTrDaoTao.Delete_AllQTCT(m_ID_DT)
        VLsd6HH6x85()
    End Sub

    Private Sub btnThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The Exists check runs only when m_ID_DT is positive; with 0 the form goes straight to
        ' Add state.
        If m_ID_DT > 0 Then
            If Not Me.bit2QTrHDLD.Exists(m_ID_DT) Then
                ShowNotify(GetText(461888), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
        End If
        FormState = eFormState.Add
        ihkd6wv3uUL(FormState)
    End Sub

    Private Sub btnHuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If dtDaoTao IsNot Nothing Then
            ' RejectChanges removes added rows and restores edited and deleted rows to their last
            ' accepted values.
            dtDaoTao.RejectChanges()
        End If
        C1ChiTiet.Refresh()

        FormState = eFormState.Read
        ihkd6wv3uUL(FormState)
    End Sub

End Class
