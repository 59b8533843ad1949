' Lets the user view and edit a grid of rows, each with a code, an optional name, a minimum
' amount, a maximum amount and a rate, loaded from the "DM_GET_DINH_MUC_TTN" table. The grid opens
' read-only; Edit unlocks it and adds a blank entry row. Edit, AfterEdit and F8 in the grid all
' act on that grid while flagLoadForm is true. Save checks every row first, then inserts, updates
' or deletes each one through bit1DinhMucThueThuNhap, and reloads. ShowEdit switches the buttons
' between view mode and edit mode.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.Db

Public Class DinhMucThueThuNhapForm
    Inherits FormBase16

    ''' <summary>
    ''' Reassigned to a new object for each grid row during Save, so no field values carry over from
    ''' one row to the next.
    ''' </summary>
    Private Dm As bit1DinhMucThueThuNhap
    ''' <summary>
    ''' The table bound to the grid; it is replaced on each reload.
    ''' </summary>
    Private dtDonVi As DataTable
    ''' <summary>
    ''' Gates the validation in AfterEdit and AfterRowColChange. It is true only in edit mode and is
    ''' cleared around reloads and row removals, so grid events fired by those actions don't set
    ''' messages or add rows.
    ''' </summary>
    Private flagLoadForm As Boolean = False

    Sub New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Form Event"
    ''' <summary>
    ''' The flag is cleared before loading so that binding events are ignored. BackupCaption runs
    ''' first because LoadForm1 calls RestoreCaption after each rebind.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        flagLoadForm = False
        Me.c1nPTR_TTN.BackupCaption()
        LoadForm1()
        Me.c1nPTR_TTN.AllowEditing = False
        ShowEdit(True)
    End Sub

    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub

    ''' <summary>
    ''' Each shortcut fires only while its button is visible, so it follows the mode set by
    ''' ShowEdit. Escape cancels in edit mode and closes the form in view mode.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Purpose:  key events.
        If (e.KeyCode = Keys.F12 And Me.btnSave.Visible) Then
            btnSave_Click(Me.btnSave, e)
            Return
        End If
        If (e.KeyCode = Keys.F10 And Me.btnClose.Visible) Then
            btnClose_Click(Me.btnClose, e)
            Return
        End If
        If (e.KeyCode = Keys.F8 And Me.btnDelete.Visible) Then
            btnDelete_Click(Me.btnDelete, e)
            Return
        End If
        If (e.KeyCode = Keys.F3 And Me.btnEdit.Visible) Then
            btnEdit_Click(Me.btnEdit, e)
            Return
        End If
        If (e.KeyCode = Keys.Escape And Me.btnCancel.Visible) Then
            btnCancel_Click(Me.btnCancel, e)
            Return
        End If
        If ((e.KeyCode = Keys.Escape And Not Me.btnCancel.Visible)) Then
            btnClose_Click(Me.btnClose, e)
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Me.c1nPTR_TTN.AllowEditing = True
        ' Row 0 is the header. A blank row is added only when the last data row already has a
        ' code, so repeated Edit clicks don't stack blank rows.
        If Me.c1nPTR_TTN.Rows.Count > 1 And Trim(Me.c1nPTR_TTN.Rows(Me.c1nPTR_TTN.Rows.Count - 1)("MA_DM").ToString) <> "" Then
            Me.c1nPTR_TTN.Rows.Add()
        End If
        Me.flagLoadForm = True
        ShowEdit(False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.flagLoadForm = False
        Me.c1nPTR_TTN.AllowEditing = False
        LoadForm1()
        ShowEdit(True)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim i As Integer
        flagLoadForm = False
        ' Commits any cell still being edited so its value is included in the checks and the save
        ' below.
        Me.c1nPTR_TTN.FinishEditing(False)
        If Me.c1nPTR_TTN.Rows.Count = 1 Then
            Return
        End If
        With Me.c1nPTR_TTN
            ' Drops the trailing blank entry row when all four of its fields are empty, so it
            ' doesn't fail validation.
            If .Rows(.Rows.Count - 1)("MA_DM").ToString = "" AndAlso .Rows(.Rows.Count - 1)("TIEN_MIN").ToString = "" AndAlso .Rows(.Rows.Count - 1)("TIEN_MAX").ToString = "" AndAlso .Rows(.Rows.Count - 1)("PTR_TTN").ToString = "" Then
                .RemoveItem(.Rows.Count - 1)
            End If
            If .Rows.Count > 1 Then
                ' All rows are checked before anything is written, so a single bad row stops the
                ' whole save with nothing stored. Setting the flag back to true keeps the grid in
                ' edit mode.
                For i = 1 To .Rows.Count - 1
                    If Not CheckGridData(i) Then
                        flagLoadForm = True
                        Return
                    End If
                Next
                'begin save each record in the grid to database
                For i = 1 To .Rows.Count - 1
                    Dm = New bit1DinhMucThueThuNhap
                    With Dm
                        .MA_DM = Trim(Me.c1nPTR_TTN.Rows(i)("MA_DM").ToString)
                        If Trim(Me.c1nPTR_TTN.Rows(i)("TEN_DM").ToString) <> "" Then
                            .TEN_DM = Trim(Me.c1nPTR_TTN.Rows(i)("TEN_DM").ToString)
                        End If
                        ' Each amount is read as text, converted to Double, then to Decimal.
                        ' CheckGridData has already made sure these cells are not empty.
                        .TIEN_MIN = CDec(CDbl(Me.c1nPTR_TTN.Rows(i)("TIEN_MIN").ToString))
                        .TIEN_MAX = CDec(CDbl(Me.c1nPTR_TTN.Rows(i)("TIEN_MAX").ToString))
                        .PTR_TTN = CDec(CDbl(Me.c1nPTR_TTN.Rows(i)("PTR_TTN").ToString))
                        ' A visible row with no ID_DM is new and gets inserted; a visible row with
                        ' an ID gets updated. Hidden rows are the saved rows marked with F8 in the
                        ' grid, and they are deleted by ID.
                        If Me.c1nPTR_TTN.Rows(i).Visible Then
                            If Me.c1nPTR_TTN.Rows(i)("ID_DM").ToString = "" Then
                                'insert
                                .Insert()
                            Else
                                'update
                                .ID_DM = CInt(Me.c1nPTR_TTN.Rows(i)("ID_DM"))
                                .Update()
                            End If
                        ElseIf Not Me.c1nPTR_TTN.Rows(i).Visible And CInt(Me.c1nPTR_TTN(i, "ID_DM")) > 0 Then
                            'delete
                            Dm = New bit1DinhMucThueThuNhap
                            Dm.Delete(CInt(Me.c1nPTR_TTN(i, "ID_DM")))
                        End If
                    End With
                Next
            End If
        End With
        ' Reloading brings in the IDs of newly inserted rows and clears hidden rows before the
        ' form returns to view mode.
        LoadForm1()
        Me.c1nPTR_TTN.AllowEditing = False
        ShowEdit(True)
        lblloi.Text = ""
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Nothing can be deleted when only the header exists, or when the only data row has no ID.
        ' That row is the blank one LoadForm1 adds to an empty table.
        If Me.c1nPTR_TTN.Rows.Count <= 1 OrElse (Me.c1nPTR_TTN.Rows.Count = 2 AndAlso Trim(Me.c1nPTR_TTN.Rows(1)("ID_DM").ToString) = "") Then
            Fx.ThongBao("Không có dữ liệu để xóa.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        Dim dmDelete As New bit1DinhMucThueThuNhap
        If Fx.ThongBao("Bạn có chắc muốn xóa toàn bộ mức thuế đang có ", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then
            Exit Sub
        End If

        Me.flagLoadForm = False
        ' Removes every stored record, not only the selected row, and then reloads the grid. The
        ' form stays in view mode, because this button only shows there.
        dmDelete.DeleteAll()

        LoadForm1()
    End Sub

    Private Sub c1nPTR_TTN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1nPTR_TTN.KeyDown
        With Me.c1nPTR_TTN
            ' F8 while editing: a row with no ID has never been saved, so it is removed outright.
            ' The flag is dropped during removal so the row change doesn't trigger validation. A
            ' saved row is hidden instead so that Save can delete it.
            If .AllowEditing And e.KeyCode = Keys.F8 Then
                If Trim(.Item(.RowSel, "ID_DM").ToString) = "" Then
                    flagLoadForm = False
                    .RemoveItem(.RowSel)
                    flagLoadForm = True
                Else
                    .Rows(.RowSel).Visible = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Checks the cell the user just left. Header cells and columns below 2 are skipped, and a
    ''' non-empty cell clears the message. An empty cell in column 2, 4, 5 or 6 (code, minimum,
    ''' maximum, rate) shows a message for that column. Column 3 is never reported.
    ''' </summary>
    Private Sub c1nPTR_TTN_AfterRowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1nPTR_TTN.AfterRowColChange
        Dim rngCol As C1.Win.C1FlexGrid.CellRange
        If Not Me.flagLoadForm Then
            Return
        End If
        rngCol = e.OldRange
        If rngCol.r1 < 1 Then
            Return
        End If
        rngCol = e.OldRange
        If rngCol.c1 < 2 Then
            Return
        End If

        rngCol = e.OldRange
        If Me.c1nPTR_TTN.Rows(rngCol.r1)(rngCol.c1).ToString <> "" Then
            Me.lblloi.Text = ""
            Return
        End If

        rngCol = e.OldRange
        If rngCol.c1 = 2 Then
            Me.lblloi.Text = "Chưa nhập mã định mức."
            Return
        End If

        rngCol = e.OldRange
        If rngCol.c1 = 4 Then
            Me.lblloi.Text = "Chưa nhập số tiền tối thiểu."
            Return
        End If

        rngCol = e.OldRange
        If rngCol.c1 = 5 Then
            Me.lblloi.Text = "Chưa nhập số tiền tối đa."
            Return
        End If

        rngCol = e.OldRange
        If rngCol.c1 = 6 Then
            Me.lblloi.Text = "Chưa nhập tỷ lệ thuế."
        End If
    End Sub

    ''' <summary>
    ''' Once the code, minimum, maximum and rate cells of the edited row are all filled, the row is
    ''' checked for minimum ≤ maximum. For example, 5000000 and 10000000 pass, clear the message and
    ''' add a blank row if the last row has a code; 10 and 5 show the error and add no row.
    ''' </summary>
    Private Sub c1nPTR_TTN_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles c1nPTR_TTN.AfterEdit
        If Not Me.flagLoadForm Then
            Return
        End If
        If e.Row < 1 Then
            Return
        End If
        With Me.c1nPTR_TTN
            If Me.c1nPTR_TTN(e.Row, 2).ToString <> "" And Me.c1nPTR_TTN(e.Row, 4).ToString <> "" And Me.c1nPTR_TTN(e.Row, 5).ToString <> "" And Me.c1nPTR_TTN(e.Row, 6).ToString <> "" Then
                If CDbl(.Rows(e.Row)(4)) > CDbl(.Rows(e.Row)(5)) Then
                    Me.lblloi.Text = "Số tiền tối thiểu không được lớn hơn số tiền tối đa."
                    Return
                End If
                Me.lblloi.Text = ""
                If .Rows(.Rows.Count - 1)("MA_DM").ToString <> "" Then
                    .Rows.Add()
                End If
            End If
        End With
    End Sub
#End Region

#Region "General Function"

    ''' <summary>
    ''' An empty result leaves only the header row, so one blank row is added for entry.
    ''' </summary>
    Private Sub LoadForm1()
        dtDonVi = LoadTable("DM_GET_DINH_MUC_TTN", False)

        With Me.c1nPTR_TTN
            .DataSource = dtDonVi
            .RestoreCaption(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AutoSizeCell)
            If .Rows.Count = 1 Then
                .Rows.Add()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Edit = True is view mode (Edit and Delete shown); False is edit mode (Save and Cancel
    ''' shown).
    ''' </summary>
    Private Sub ShowEdit(ByVal Edit As Boolean)
        'set state of the toolbar buttons
        Me.btnEdit.Visible = Edit
        Me.btnDelete.Visible = Edit
        Me.btnSave.Visible = Not Edit
        Me.btnCancel.Visible = Not Edit
    End Sub

    ''' <summary>
    ''' Gathers every problem in row i into one message. Each Select overrides the one before, so
    ''' the last failing check decides which cell is focused. For example, a row with an empty code
    ''' and a minimum of 20 above a maximum of 10 gives two messages and selects column 4. The
    ''' minimum/maximum comparison runs only when both cells are filled.
    ''' </summary>
    Private Function CheckGridData(ByVal i As Integer) As Boolean
        Dim msg As String
        msg = ""
        With Me.c1nPTR_TTN
            If .Item(i, "MA_DM").ToString = "" Then
                msg = msg & "Dòng " & CStr(i) & ": chưa nhập mã định mức. "
                .Select(i, 2)
            End If
            If .Item(i, "TIEN_MIN").ToString = "" Then
                msg = msg & "Dòng " & CStr(i) & ": chưa nhập số tiền tối thiểu. "
                .Select(i, 4)
            End If
            If .Item(i, "TIEN_MAX").ToString = "" Then
                msg = msg & "Dòng " & CStr(i) & ": chưa nhập số tiền tối đa. "
                .Select(i, 5)
            End If
            If .Item(i, "PTR_TTN").ToString = "" Then
                msg = msg & "Dòng " & CStr(i) & ": chưa nhập tỷ lệ thuế. "
                .Select(i, 6)
            End If
            If .Item(i, "TIEN_MIN").ToString <> "" And .Item(i, "TIEN_MAX").ToString <> "" Then
                If CDbl(.Item(i, "TIEN_MIN")) > CDbl(.Item(i, "TIEN_MAX")) Then
                    msg = msg & "Dòng " & CStr(i) & ": số tiền tối thiểu lớn hơn số tiền tối đa. "
                    .Select(i, 4)
                End If
            End If
        End With

        If msg = "" Then
            Return True
        End If
        Fx.ThongBao(msg, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Return False
    End Function
#End Region

End Class
