' Lists PXA records in dgdMain, loaded by fOBJ_PXA.LoadPXA and filtered by the ID_HUYEN chosen in
' cboSearchField, and lets the user add, edit, delete and save them. Each toolbar handler sets
' FormMode and then calls UpdateData. UpdateData switches the toolbar, text boxes and grid between
' browse mode and add/edit mode, and copies the current grid row into fOBJ_PXA and the text boxes.
' The fltAdd flag gates UpdateData: Load sets it only after the grid is filled, and Save and
' Delete clear it while DataSource is reassigned. Saves and deletes set CallerForm.HasChanged, and
' closing the form reactivates CallerForm.
#Region "Imports"
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports System.Drawing
Imports System.Windows.Forms
#End Region

Partial Public Class frmPXA : Inherits FormBase16
#Region "Khai bao bien"
    ''' <summary>
    ''' Holds the PXA rows bound to dgdMain. It is reloaded after every save or delete, and Edit and
    ''' Delete use its row count to do nothing on an empty list.
    ''' </summary>
    Private M_TABLE As DataTable
    ''' <summary>
    ''' Holds the table returned by LoadHuyen; its DefaultView feeds cboSearchField, whose value
    ''' column is ID_HUYEN.
    ''' </summary>
    Private M_QH As DataTable
    ''' <summary>
    ''' Serves both as the data-access object (LoadPXA, Exist, Insert, Update, Delete) and as the
    ''' record being edited. Add replaces it with a new instance.
    ''' </summary>
    Public fOBJ_PXA As New bit1PhuongXa
    Private M_OBJ_QH As New bit1QuanHuyen
    ''' <summary>
    ''' Holds the grid row UpdateData selects. It is clamped to the last row and set to -1 when the
    ''' grid is empty.
    ''' </summary>
    Public fIndex As Integer
    ''' <summary>
    ''' UpdateData shows browse mode for any value other than fsAdd and fsEdit; handlers reset it to
    ''' 0 after finishing.
    ''' </summary>
    Private FormMode As Integer
    ''' <summary>
    ''' Declared late-bound, so Activate and HasChanged are resolved at run time and the caller must
    ''' expose both.
    ''' </summary>
    Public CallerForm As Object
    ''' <summary>
    ''' While False, UpdateData returns at once without touching any control.
    ''' </summary>
    Dim fltAdd As Boolean
#End Region

#Region "CAC PROCEDURE"
    Private Sub UpdateData(ByVal nMode As Integer)
        If Not fltAdd Then Exit Sub
        FormMode = nMode
        If FormMode = enmFormState.fsAdd Or FormMode = enmFormState.fsEdit Then
            EnableControls(False, tstNew, tstEdit, tstDelete, tstClose, Nothing, Nothing, Nothing, Nothing, Nothing)
            EnableControls(True, tstSave, tstRefresh, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtName.ReadOnly = False
            txtCode.ReadOnly = False
            txtCode.Focus()
            If FormMode = enmFormState.fsAdd Then
                txtCode.Clear()
                txtName.Clear()
            End If
            dgdMain.Enabled = False
        Else
            EnableControls(True, tstNew, tstEdit, tstDelete, tstClose, Nothing, Nothing, Nothing, Nothing, Nothing)
            EnableControls(False, tstSave, tstRefresh, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtCode.ReadOnly = True
            txtName.ReadOnly = True
            dgdMain.Enabled = True
        End If

        ' Add mode returns here, so no grid row is copied over the cleared fields or the fresh
        ' object.
        If FormMode = enmFormState.fsAdd Then
            fOBJ_PXA = New bit1PhuongXa
            txtCode.Clear()
            txtName.Clear()
            txtCode.Focus()
            Exit Sub
        End If

        ' Example: with 5 rows and fIndex = 7 it becomes 4; with 0 rows it becomes -1 and the row
        ' copy is skipped.
        If fIndex >= dgdMain.Rows.Count Then fIndex = dgdMain.Rows.Count - 1
        If dgdMain.Rows.Count <= 0 Then fIndex = -1
        If fIndex >= 0 Then
            dgdMain.Rows(fIndex).EnsureVisible()
            dgdMain.Rows(fIndex).Selected = True
            dgdMain.Rows(fIndex).Focused = True
            ' Reads the grid's current data row rather than Rows(fIndex), so the fields follow
            ' whichever row the grid treats as current.
            fOBJ_PXA.GETfromDR(dgdMain.CurrentDataRow)
            If cboSearchField.Tag = 1 Then cboSearchField.SelectedValue = fOBJ_PXA.ID_HUYEN
            txtCode.Text = fOBJ_PXA.MA_PXA
            txtName.Text = fOBJ_PXA.TEN_PXA
        End If

        If FormMode = enmFormState.fsEdit Then
            txtCode.Focus()
        Else
            dgdMain.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Text values go to obj, but ID_HUYEN is always written to fOBJ_PXA. The only caller passes
    ''' fOBJ_PXA, so all three values land on one object. SelectedRow needs a selection, which
    ''' cmdSave_Click checks first.
    ''' </summary>
    Private Sub UpdateLanguageID(ByRef obj As bit1PhuongXa)
        fOBJ_PXA.ID_HUYEN = CInt(cboSearchField.SelectedRow("ID_HUYEN"))
        obj.MA_PXA = txtCode.Text
        obj.TEN_PXA = txtName.Text
    End Sub
#End Region

#Region "Cac su kien cua chuong trinh"
    Private Sub frmPXA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The combo is bound before the grid loads, because UpdateData may read its Tag and set
        ' its SelectedValue.
        M_QH = M_OBJ_QH.LoadHuyen()
        With cboSearchField
            .DataSourceType = BitsComboBox.enmDataSourceType.DataView
            .DisplayColumns = New String() {"TEN_HUYEN"}
            .DisplayMember = "TEN_HUYEN"
            .ValueMember = "ID_HUYEN"
            .DataSource = M_QH.DefaultView
        End With
        dgdMain.SetColumnHeaders(New String() {"", "", ""})
        M_TABLE = fOBJ_PXA.LoadPXA(0)
        If M_TABLE.Rows.Count > 0 Then
            dgdMain.DataSource = M_TABLE
            dgdMain.ClearSelection()
            dgdMain.Rows(0).Selected = True
        Else
            fIndex = -1
        End If
        fltAdd = True
        FormMode = 0
        UpdateData(FormMode)
        ' From here on a district picked in cboSearchField lists its wards (cboSearchField_SelectedIndexChanged).
        _bLoad = True
    End Sub

    Private Sub frmPXA_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        If CallerForm IsNot Nothing Then
            CallerForm.Activate()
        End If
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles tstNew.Click
        FormMode = enmFormState.fsAdd
        UpdateData(FormMode)
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles tstEdit.Click
        ' Example: with 3 rows and fIndex = 3, fIndex becomes 2 and edit proceeds; with an empty
        ' grid the handler exits.
        If M_TABLE.Rows.Count <= 0 Then Exit Sub
        If fIndex >= dgdMain.Rows.Count Then fIndex = dgdMain.Rows.Count - 1
        If dgdMain.Rows.Count <= 0 Or fIndex < 0 Then Exit Sub
        FormMode = enmFormState.fsEdit
        UpdateData(FormMode)
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles tstDelete.Click
        If M_TABLE.Rows.Count <= 0 Then Exit Sub
        txtCode.Text = fOBJ_PXA.MA_PXA
        txtName.Text = fOBJ_PXA.TEN_PXA
        ' Button2 is the default, so pressing Enter does not confirm the delete.
        If ShowMessage("" & fOBJ_PXA.TEN_PXA & "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
        fOBJ_PXA.Delete(fOBJ_PXA.ID_PXA)
        If CallerForm IsNot Nothing Then CallerForm.HasChanged = True

        ' Reloads only the selected ID_HUYEN when the combo has a selection; otherwise it calls
        ' LoadPXA(0).
        If cboSearchField.SelectedIndex >= 0 Then
            M_TABLE = fOBJ_PXA.LoadPXA(CInt(cboSearchField.SelectedRow("ID_HUYEN")))
        Else
            M_TABLE = fOBJ_PXA.LoadPXA(0)
        End If
        ' Existing rows are cleared before rebinding, and fltAdd is dropped around the DataSource
        ' assignment.
        dgdMain.Rows.Clear()
        If M_TABLE.Rows.Count > 0 Then
            fltAdd = False
            dgdMain.DataSource = M_TABLE
            fltAdd = True
            dgdMain.ClearSelection()
            dgdMain.Rows(0).Selected = True
        Else
            fIndex = -1
        End If
        FormMode = 0
        UpdateData(FormMode)
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles tstSave.Click
        If txtCode.Text = "" Then
            ShowMessage("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2)
            Exit Sub
        End If
        If cboSearchField.SelectedIndex < 0 Then
            ShowMessage("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2)
            Exit Sub
        End If

        UpdateLanguageID(fOBJ_PXA)
        If FormMode = enmFormState.fsAdd Then
            ' On add, any existing MA_PXA blocks the insert. On edit, Exist also receives ID_PXA,
            ' which is passed alongside the code for the duplicate check.
            If fOBJ_PXA.Exist(fOBJ_PXA.MA_PXA) Then
                ShowMessage("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2)
                Exit Sub
            End If
            fOBJ_PXA.Insert()
        ElseIf FormMode = enmFormState.fsEdit Then
            If fOBJ_PXA.Exist(fOBJ_PXA.MA_PXA, fOBJ_PXA.ID_PXA) Then
                ShowMessage("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2)
                Exit Sub
            End If
            fOBJ_PXA.Update()
        End If

        If cboSearchField.SelectedIndex >= 0 Then
            M_TABLE = fOBJ_PXA.LoadPXA(CInt(cboSearchField.SelectedRow("ID_HUYEN")))
        Else
            M_TABLE = fOBJ_PXA.LoadPXA(0)
        End If
        dgdMain.Rows.Clear()
        If M_TABLE.Rows.Count > 0 Then
            fltAdd = False
            dgdMain.DataSource = M_TABLE
            fltAdd = True
            dgdMain.ClearSelection()
            dgdMain.Rows(0).Selected = True
        Else
            ' With no rows left, the grid is disabled; the UpdateData call below sets it enabled
            ' again.
            dgdMain.Enabled = False
        End If
        FormMode = 0
        UpdateData(FormMode)
        If CallerForm IsNot Nothing Then
            CallerForm.HasChanged = True
        End If
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles tstRefresh.Click
        ' Returning to browse mode re-reads the row at fIndex, discarding text typed during add or
        ' edit.
        FormMode = 0
        UpdateData(FormMode)
    End Sub
#End Region
End Class
