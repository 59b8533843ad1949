' Maintains the districts of a province in one form with three modes held in FormStatus: 0
' browses, 21 adds and 31 edits. Load binds the province combo and the district grid, then sets
' fLoaded and calls ShowFormStatus. Each button handler sets FormStatus and calls ShowFormStatus,
' which toggles buttons, read-only fields and the grid and copies the selected row into
' fOBJ_HUYEN. Save and Delete write through fOBJ_HUYEN, reload the grid for the selected province
' and ask CallerForm, when set, to reload its data.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports TELDARA.Report
Imports TELDARA.Dictionary
Imports TELDARA.LogManager
Imports System.Windows.Forms
Imports System.Data

Partial Public Class frmQHUYEN

    Inherits FormBase16
#Region "Variables"

    ''' <summary>
    ''' Districts bound to lsvList. It is replaced after each load, save and delete, and its row
    ''' count gates Edit and Delete.
    ''' </summary>
    Dim dt As DataTable

    ''' <summary>
    ''' Province table whose DefaultView feeds cboTEN_TINH.
    ''' </summary>
    Dim dt_Tinh As DataTable


    Dim objTinh As New TinhThanhPhoClass

    ''' <summary>
    ''' False until Load finishes, and cleared again while lsvList is rebound, so any ShowFormStatus
    ''' call made in that time returns at once.
    ''' </summary>
    Private fLoaded As Boolean

#End Region ' Variables

#Region "Private Methods"

    ''' <summary>
    ''' Modes 21 and 31 unlock the fields and lock the grid, and any other value restores browse
    ''' mode. For 21 it starts an empty fOBJ_HUYEN and stops; otherwise it clamps fIndex to the grid
    ''' and loads that row into the object and the fields.
    ''' </summary>
    Private Sub ShowFormStatus(ByVal e As Integer)
        If Not Me.fLoaded Then Exit Sub

        Me.FormStatus = e

        If Me.FormStatus = 21 Or Me.FormStatus = 31 Then
            Me.SetButtonsEnabled(False, Me.btnAdd, Me.btnEdit, Me.btnDelete, Me.btnClose, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetButtonsEnabled(True, Me.btnSave, Me.btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.txtTEN_HUYEN.ReadOnly = False
            Me.cboMA_HUYEN.ReadOnly = False
            Me.cboMA_HUYEN.Focus()
            If Me.FormStatus = 21 Then
                Me.cboMA_HUYEN.Clear()
                Me.txtTEN_HUYEN.Clear()
            End If
            Me.lsvList.Enabled = False
        Else
            Me.SetButtonsEnabled(True, Me.btnAdd, Me.btnEdit, Me.btnDelete, Me.btnClose, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetButtonsEnabled(False, Me.btnSave, Me.btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.cboMA_HUYEN.ReadOnly = True
            Me.txtTEN_HUYEN.ReadOnly = True
            Me.lsvList.Enabled = True
        End If

        ' A fresh object here means Insert in Save works on a blank record, not on the row last
        ' shown.
        If Me.FormStatus = 21 Then
            Me.fOBJ_HUYEN = New bit1QuanHuyen
            Me.cboMA_HUYEN.Clear()
            Me.txtTEN_HUYEN.Clear()
            Me.cboMA_HUYEN.Focus()
            Exit Sub
        End If

        If Me.fIndex >= Me.lsvList.Rows.Count Then Me.fIndex = Me.lsvList.Rows.Count - 1
        If Me.lsvList.Rows.Count <= 0 Then Me.fIndex = -1

        If Me.fIndex >= 0 Then
            Me.lsvList.Rows(Me.fIndex).EnsureVisible()
            Me.lsvList.Rows(Me.fIndex).Selected = True
            Me.lsvList.Rows(Me.fIndex).Focused = True
            Me.fOBJ_HUYEN.GETfromDR(CType(Me.lsvList.SelectedDataRow, DataRow))
            ' The province combo follows the row only when its Tag equals 1.
            If Me.cboTEN_TINH.Tag = 1 Then
                Me.cboTEN_TINH.SelectedValue = Me.fOBJ_HUYEN.ID_TINH
            End If
            Me.cboMA_HUYEN.Text = Me.fOBJ_HUYEN.MA_HUYEN
            Me.txtTEN_HUYEN.Text = Me.fOBJ_HUYEN.TEN_HUYEN
        End If

        If Me.FormStatus = 31 Then
            Me.cboMA_HUYEN.Focus()
        Else
            Me.lsvList.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Takes the province ID from the combo's selected row and the code and name from the text
    ''' fields. Save calls this only after checking that a province is selected.
    ''' </summary>
    Private Sub GetData(ByRef e As bit1QuanHuyen)
        Me.fOBJ_HUYEN.ID_TINH = CInt(Me.cboTEN_TINH.SelectedDataRow(GetResString(208214)))
        e.MA_HUYEN = Me.cboMA_HUYEN.Text
        e.TEN_HUYEN = Me.txtTEN_HUYEN.Text
    End Sub

#End Region ' Private Methods

#Region "Events"

    Private Sub frmQHUYEN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' load Cbo Tinh
        Me.dt_Tinh = CType(Me.objTinh.LoadTable(), DataTable)
        Me.cboTEN_TINH.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        Me.cboTEN_TINH.VisibleColumns = New String() {GetResString(230114)}
        Me.cboTEN_TINH.DisplayMember = GetResString(230114)
        ' The same resource key names the ID column read back in GetData, Delete and Save.
        Me.cboTEN_TINH.ValueMember = GetResString(208214)
        Me.cboTEN_TINH.DataSource = Me.dt_Tinh.DefaultView

        Me.lsvList.VisibleColumns = New String() {GetResString(230134), _
                                                   GetResString(230190), _
                                                   GetResString(230250)}

        ' Starts with LoadHuyen(0), the argument Save and Delete also pass when no province is
        ' selected.
        Me.dt = Me.fOBJ_HUYEN.LoadHuyen(0)

        If Me.dt.Rows.Count > 0 Then
            Me.lsvList.DataSource = Me.dt
            Me.lsvList.AutoSizeCols()
            Me.lsvList.Rows(0).Selected = True
        Else
            ' With no districts, fIndex -1 makes ShowFormStatus skip loading a row.
            Me.fIndex = -1
        End If

        ' fLoaded must be True before ShowFormStatus, or the call returns without setting up
        ' buttons and fields.
        Me.fLoaded = True
        Me.FormStatus = 0
        ShowFormStatus(Me.FormStatus)
        ' From here on a province picked in cboTEN_TINH lists its districts (cmbID_TINH_SelectedIndexChanged).
        Me.fCanLoad = True
    End Sub

    Private Sub frmQHUYEN_FormClosing(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosing
        If Me.CallerForm IsNot Nothing Then
            Me.CallerForm.Activate()
        End If
    End Sub

    Private Sub frmQHUYEN_AddNew(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.FormStatus = 21
        ShowFormStatus(Me.FormStatus)
    End Sub

    Private Sub frmQHUYEN_Edit(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Edit needs a loaded row. With 2 rows and fIndex 4, fIndex is clamped to 1 before edit
        ' mode starts.
        If Me.dt.Rows.Count <= 0 Then Exit Sub
        If Me.fIndex >= Me.lsvList.Rows.Count Then Me.fIndex = Me.lsvList.Rows.Count - 1
        If Me.lsvList.Rows.Count <= 0 Or Me.fIndex < 0 Then Exit Sub

        Me.FormStatus = 31
        ShowFormStatus(Me.FormStatus)
    End Sub

    Private Sub frmQHUYEN_Delete(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.dt.Rows.Count <= 0 Then Exit Sub

        ' fOBJ_HUYEN still holds the row ShowFormStatus last loaded, so the fields show the record
        ' that will be deleted.
        Me.cboMA_HUYEN.Text = Me.fOBJ_HUYEN.MA_HUYEN
        Me.txtTEN_HUYEN.Text = Me.fOBJ_HUYEN.TEN_HUYEN

        If ShowMessage( _
            GetResString(229402) & Me.fOBJ_HUYEN.TEN_HUYEN & GetResString(229466), _
            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> _
            DialogResult.Yes Then
            Return
        End If

        ' Deletes by ID only after the user answers Yes.
        Me.fOBJ_HUYEN.Delete(Me.fOBJ_HUYEN.ID_HUYEN)

        If Me.CallerForm IsNot Nothing Then
            Me.CallerForm.ReloadData(True)
        End If

        ' Reloads with the same province filter Save uses.
        If Me.cboTEN_TINH.SelectedIndex < 0 Then
            Me.dt = Me.fOBJ_HUYEN.LoadHuyen(0)
        Else
            Me.dt = Me.fOBJ_HUYEN.LoadHuyen(CInt(Me.cboTEN_TINH.SelectedDataRow(GetResString(208214))))
        End If

        Me.lsvList.Rows.Clear()

        If Me.dt.Rows.Count <= 0 Then
            Me.fIndex = -1
        Else
            ' Rebinding with fLoaded off keeps ShowFormStatus inert until the new data is in
            ' place.
            Me.fLoaded = False
            Me.lsvList.DataSource = Me.dt
            Me.fLoaded = True
            Me.lsvList.AutoSizeCols()
            Me.lsvList.Rows(0).Selected = True
        End If

        Me.FormStatus = 0
        ShowFormStatus(Me.FormStatus)
    End Sub

    Private Sub frmQHUYEN_Save(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' ********************************************************************************
        If Me.cboMA_HUYEN.Text = "" Then
            ShowMessage(GetResString(229484), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        ' A missing code or province ends the save with the form still in edit mode.
        If Me.cboTEN_TINH.SelectedIndex < 0 Then
            ShowMessage(GetResString(229526), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        GetData(Me.fOBJ_HUYEN)

        If Me.FormStatus = 21 Then

            ' Adding rejects a code that Exist reports as already present.
            If Me.fOBJ_HUYEN.Exist(Me.fOBJ_HUYEN.MA_HUYEN) Then
                ShowMessage(GetResString(229574), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If

            Me.fOBJ_HUYEN.Insert()

        ElseIf Me.FormStatus = 31 Then

            ' Editing passes the record's ID along with the code to Exist.
            If Me.fOBJ_HUYEN.Exist(Me.fOBJ_HUYEN.MA_HUYEN, Me.fOBJ_HUYEN.ID_HUYEN) Then
                ShowMessage(GetResString(229574), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If

            Me.fOBJ_HUYEN.Update()

        End If

        ' After writing, the grid is rebuilt for the selected province, and the first row is
        ' selected when any rows come back.
        If Me.cboTEN_TINH.SelectedIndex < 0 Then
            Me.dt = Me.fOBJ_HUYEN.LoadHuyen(0)
        Else
            Me.dt = Me.fOBJ_HUYEN.LoadHuyen(CInt(Me.cboTEN_TINH.SelectedDataRow(GetResString(208214))))
        End If

        Me.lsvList.Rows.Clear()

        If Me.dt.Rows.Count > 0 Then
            Me.fLoaded = False
            Me.lsvList.DataSource = Me.dt
            Me.fLoaded = True
            Me.lsvList.AutoSizeCols()
            Me.lsvList.Rows(0).Selected = True
        Else
            Me.lsvList.Enabled = False
        End If

        ' Browse mode is restored before the caller is asked to reload.
        Me.FormStatus = 0
        ShowFormStatus(Me.FormStatus)

        If Me.CallerForm IsNot Nothing Then
            Me.CallerForm.ReloadData(True)
        End If
    End Sub

    ''' <summary>
    ''' Cancel discards edits because ShowFormStatus refills the fields from the selected row, or
    ''' leaves them as they are when no row exists.
    ''' </summary>
    Private Sub frmQHUYEN_Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.FormStatus = 0
        ShowFormStatus(Me.FormStatus)
    End Sub

#End Region ' Events

End Class
