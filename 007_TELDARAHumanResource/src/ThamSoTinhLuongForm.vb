' Edits a table of parameter records, each with a code, a decimal value and a description, through
' one bit1ThamSoTinhLuong business object. On Shown the list is filled from LoadTable, and every
' later step goes through DisplayBoValueToForm, which switches buttons and read-only inputs
' between view and add/edit mode and copies the selected list row into the business object and the
' text boxes. Save and delete write through that same object, then reload the table and refill the
' list. DisplayBoValueToForm does nothing until mb_IsReloadGrid is set at the end of Shown.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls

Public Class ThamSoTinhLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' The current record: DisplayBoValueToForm overwrites it from the selected row, and save
    ''' overwrites it from the inputs, so it always reflects whichever happened last.
    ''' </summary>
    Private m_BO As New bit1ThamSoTinhLuong
    Private msFilterTable As String = "TL_THAMSO"
    ''' <summary>
    ''' Field names are joined with captions as "field;caption" pairs to build the list columns in
    ''' FormBase_Shown.
    ''' </summary>
    Private msFieldMa As String = "MA_TS"
    Private msFieldGiaTri As String = "GIA_TRI"
    Private msCaptionMa As String = "Mã tham số"
    Private msCaptionGiaTri As String = "Giá trị"
    Private msCaptionDienGiai As String = "Diễn giải"
    Private msFORM_CAPTION As String = "Tham số tính lương"
    Private mdtData As DataTable
    ''' <summary>
    ''' Index of the list item to show. It is -1 when the list is empty and is clamped to the last
    ''' item whenever the list shrinks.
    ''' </summary>
    Private mnRowIndex As Integer = 0

    ''' <summary>
    ''' Gate for DisplayBoValueToForm. It stays False until the first fill, and the delete path
    ''' clears it while refilling so calls made during Fill are ignored.
    ''' </summary>
    Private mb_IsReloadGrid As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        ' With no rows the state is left unchanged, and the display is simply refreshed.
        If Me.mdtData.Rows.Count > 0 Then
            Me.ActionState = FormBase.enmFormState.fsEdit
        End If
        Me.DisplayBoValueToForm(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If Me.mdtData.Rows.Count > 0 Then
            ' A positive ID means a record has been loaded from a list row.
            If Me.m_BO.ID_TS > 0 Then
                If Fx.ThongBao("Bạn có chắc chắn muôn xóa " & Me.msFORM_CAPTION & " [" & Me.m_BO.MA_TS & "]?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.DefaultButton1) = Windows.Forms.DialogResult.Yes Then
                    ' The record is not removed: its value is zeroed and its description cleared,
                    ' then it is saved with Update, so the code stays in the table.
                    Me.m_BO.GIA_TRI = 0D
                    Me.m_BO.DIEN_GIAI = ""
                    Me.m_BO.Update()
                    If Me.Owner IsNot Nothing Then
                        ' Marks the owner form for reload because the stored value changed.
                        Fx.SetReloadState(Me.Owner, True)
                    End If
                    Me.mdtData = Me.m_BO.LoadTable()
                    Me.lsvList.Items.Clear()
                    Me.ActionState = FormBase.enmFormState.fsView
                    If Me.mdtData.Rows.Count > 0 Then
                        Me.mb_IsReloadGrid = False
                        Me.lsvList.Fill(Me.mdtData)
                        Me.mb_IsReloadGrid = True
                    Else
                        Me.lsvList.Enabled = False
                    End If
                End If
                Me.DisplayBoValueToForm(Me.ActionState)
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.ActionState = FormBase.enmFormState.fsView
        Me.DisplayBoValueToForm(Me.ActionState)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim i As Integer = 0
        ' Inputs are copied first, so both branches check the code the user typed.
        GetBoValueFromReceiving(Me.m_BO)
        Select Case Me.ActionState
            Case FormBase.enmFormState.fsAdd
                If Me.m_BO.Exist(Me.m_BO.MA_TS, 0) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_TS.Select() : Exit Sub
                i = Me.m_BO.Insert()
            Case FormBase.enmFormState.fsEdit
                If Me.m_BO.Exist(Me.m_BO.MA_TS, Me.m_BO.ID_TS) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_TS.Select() : Exit Sub
                i = Me.m_BO.Update()
            Case Else
                Exit Sub
        End Select
        ' A non-positive result leaves the form in add/edit mode with the typed values kept.
        If i <= 0 Then Exit Sub
        Me.ActionState = FormBase.enmFormState.fsView
        Me.mdtData = Me.m_BO.LoadTable
        Me.lsvList.Items.Clear()
        Me.lsvList.Fill(Me.mdtData)
        Me.lsvList.Enabled = True
        DisplayBoValueToForm(Me.ActionState)
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs)
        Me.ActionState = FormBase.enmFormState.fsAdd
        Me.DisplayBoValueToForm(Me.ActionState)
    End Sub

    Private Sub GetBoValueFromReceiving(ByRef oReceive As bit1ThamSoTinhLuong)
        oReceive.MA_TS = Me.txtMA_TS.Text
        oReceive.DIEN_GIAI = Me.txtDien_Giai.Text
        ' The control's Value is converted to Decimal to match the GIA_TRI field.
        oReceive.GIA_TRI = CType(Me.c1nGia_Tri.Value, Decimal)
    End Sub

    Private Sub DisplayBoValueToForm(ByVal nActionState As Integer)
        If Me.mb_IsReloadGrid Then
            Me.ActionState = nActionState
            If (Me.ActionState = FormBase.enmFormState.fsAdd) Or (Me.ActionState = FormBase.enmFormState.fsEdit) Then
                Me.btnEdit.Visible = False
                Me.btnDelete.Visible = False
                Me.btnSave.Visible = True
                Me.btnCancel.Visible = True
                Me.txtDien_Giai.ReadOnly = False
                Me.c1nGia_Tri.ReadOnly = False
                Me.txtMA_TS.ReadOnly = False
                Me.txtMA_TS.Focus()
                Me.lsvList.Enabled = False
            Else
                Me.btnEdit.Visible = True
                Me.btnDelete.Visible = True
                Me.btnSave.Visible = False
                Me.btnCancel.Visible = False
                Me.txtMA_TS.ReadOnly = True
                Me.txtDien_Giai.ReadOnly = True
                Me.c1nGia_Tri.ReadOnly = True
                Me.lsvList.Enabled = True
            End If

            ' Worked example: with 5 items and index 4, deleting down to 3 items moves the index
            ' to 2. An empty list gives -1, so nothing is selected and the inputs keep their
            ' previous text.
            If Me.lsvList.Items.Count <= 0 Then
                Me.mnRowIndex = -1
            End If
            If Me.mnRowIndex >= Me.lsvList.Items.Count Then
                Me.mnRowIndex = Me.lsvList.Items.Count - 1
            End If
            If Me.mnRowIndex >= 0 Then
                Me.lsvList.Items(Me.mnRowIndex).Selected = True
                Me.lsvList.Items(Me.mnRowIndex).Focused = True
                ' The inputs are reloaded from the selected row even when entering add mode, so a
                ' new record starts with the selected record's values.
                Me.m_BO.ImportFromDR(CType(Me.lsvList.SelectedInfo, DataRow))
                Me.txtMA_TS.Text = Me.m_BO.MA_TS
                Me.txtDien_Giai.Text = Me.m_BO.DIEN_GIAI
                Me.c1nGia_Tri.Value = Me.m_BO.GIA_TRI
            End If

            If Me.ActionState = FormBase.enmFormState.fsEdit Then
                Me.txtMA_TS.Focus()
            Else
                Me.lsvList.Focus()
            End If
        End If
    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If Me.lsvList.Items.Count > 0 Then
            If Me.lsvList.FocusedItem IsNot Nothing Then
                ' The focused item, not the selection collection, supplies the index shown.
                Me.mnRowIndex = Me.lsvList.FocusedItem.Index
                Me.DisplayBoValueToForm(Me.ActionState)
            End If
        Else
            Me.mnRowIndex = -1
        End If
    End Sub

    Private Sub FormBase_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' While editing, Edit is hidden, so F12 saves; F10, F3 and F8 below act only in view mode,
        ' when Cancel is hidden.
        If (e.KeyCode = Windows.Forms.Keys.F12) And (Not Me.btnEdit.Visible) Then
            Me.btnSave_Click(Me.btnSave, e)
            Exit Sub
        End If

        If (e.KeyCode = Windows.Forms.Keys.F10) And (Not Me.btnCancel.Visible) Then
            Me.btnClose_Click(Me.btnClose, e)
            Exit Sub
        End If

        If (e.KeyCode = Windows.Forms.Keys.F8) And (Not Me.btnCancel.Visible) Then
            Me.btnDelete_Click(Me.btnDelete, e)
            Exit Sub
        End If

        If (e.KeyCode = Windows.Forms.Keys.F3) And (Not Me.btnCancel.Visible) Then
            Me.btnEdit_Click(Me.btnEdit, e)
            Exit Sub
        End If

        ' Escape backs out one level: it cancels while adding or editing, and closes the form in
        ' view mode.
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            If (Me.ActionState = FormBase.enmFormState.fsAdd) Or (Me.ActionState = FormBase.enmFormState.fsEdit) Then
                Me.btnCancel_Click(Me.btnCancel, e)
            Else
                Me.btnClose_Click(Me.btnClose, e)
            End If
            Exit Sub
        End If

        ' Any other key is passed on to Fx.HandleNextTAB.
        Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub

    Private Sub FormBase_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Columns must be set before the first Fill.
        Me.lsvList.DataColumns = New String() {Me.msFieldMa & ";" & Me.msCaptionMa, Me.msFieldGiaTri & ";" & Me.msCaptionGiaTri}
        Me.mdtData = m_BO.LoadTable()
        Me.ActionState = FormBase.enmFormState.fsView
        If Me.mdtData.Rows.Count > 0 Then
            Me.lsvList.Fill(Me.mdtData)
            Me.lsvList.Select()
            ' Selecting the first item sets which row is shown, but nothing is displayed yet
            ' because the gate is still False.
            Me.lsvList.Items(0).Selected = True
        Else
            Me.lsvList.Enabled = False
        End If
        ' The gate opens only here, so the single display call below shows the first row in view
        ' mode.
        Me.mb_IsReloadGrid = True
        Me.DisplayBoValueToForm(Me.ActionState)
    End Sub

    Private Sub FormBase_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub

    Private Sub ParentForm_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' Returns focus to the owner form when this form closes.
        If Not Me.Owner Is Nothing Then Me.Owner.Activate()
    End Sub

End Class
