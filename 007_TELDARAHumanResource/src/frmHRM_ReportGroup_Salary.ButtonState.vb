' Switches the report-group form between browsing and editing, and fills the input controls from
' one report-group record. ButtonControl stores the requested mode in int_EditMode: 21 starts a
' blank entry, 31 edits the current one, and any other value returns to browsing. ShowRecord reads
' int_EditMode, so ButtonControl must run first when preparing a new entry.
Imports TELDARA.Controls
Partial Public Class frmHRM_ReportGroup_Salary
    Inherits TELDARA.CoreLib.FormBase16

#Region "Variable Delare"
    ''' <summary>
    ''' Current report group; mode 21 clears it, and mode 31 reads its ReportCode and ParentID to
    ''' preselect the combos.
    ''' </summary>
    Dim _ReportGroup As bit9ReportGroups
    ''' <summary>
    ''' Cleared only when mode 21 starts a blank entry.
    ''' </summary>
    Dim _dt As DataTable
#End Region
#Region "Private Form"
    ''' <summary>
    ''' The tree is disabled in both editing modes, so the selection cannot change until another
    ''' mode is passed in. For example, ButtonControl(0) locks the inputs and shows Add, Edit,
    ''' Delete and Refresh again.
    ''' </summary>
    Private Sub ButtonControl(e As Integer)
        int_EditMode = e
        If int_EditMode = 21 Or int_EditMode = 31 Then
            'ADD OR UPDATE
            SetButtonVisible(False, btnAdd, btnEdit, btnDelete, btnRefresh, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetButtonVisible(True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlEnabled(True, btnImportRPT, btnDeleteRPT, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            c1gListReport.AllowEditing = True
            txtCode.ReadOnly = False
            cboParent.ReadOnly = False
            txtReportGroupCode.ReadOnly = False
            txtReportGroupName.ReadOnly = False
            chkAllowExportExcel.Enabled = True
            If int_EditMode = 21 Then
                _ReportGroup.Clear()
                txtCode.SelectedValue = -1
                txtCode.SelectedValue = -1
                cboParent.SelectedValue = -1
                cboParent.SelectedValue = -1
                txtReportGroupCode.Text = ""
                txtReportGroupName.Text = ""
                chkAllowExportExcel.Checked = False
                _dt.Clear()
                tvReportGroup.Enabled = False
            ElseIf e = 31 Then
                ' A code of zero or below counts as no selection and maps to -1.
                If _ReportGroup.ReportCode > 0 Then
                    txtCode.SelectedValue = _ReportGroup.ReportCode
                Else
                    txtCode.SelectedValue = -1
                    txtCode.SelectedValue = -1
                End If
                If _ReportGroup.ParentID > 0 Then
                    cboParent.SelectedValue = _ReportGroup.ParentID
                Else
                    cboParent.SelectedValue = -1
                    cboParent.SelectedValue = -1
                End If
            End If
            tvReportGroup.Enabled = False
        Else
            txtCode.ReadOnly = True
            cboParent.ReadOnly = True
            txtReportGroupCode.ReadOnly = True
            txtReportGroupName.ReadOnly = True
            chkAllowExportExcel.Enabled = False
            ErrorProvider1.Clear()
            SetButtonVisible(True, btnAdd, btnEdit, btnDelete, btnRefresh, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetButtonVisible(False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlEnabled(False, btnTranfer, cmbTranfer, btnImportRPT, btnDeleteRPT, Nothing, Nothing, Nothing, Nothing, Nothing)
            tvReportGroup.Enabled = True
            c1gListReport.AllowEditing = False
        End If
        tvReportGroup.Focus()
    End Sub

    ''' <summary>
    ''' In mode 21 the record's ID is forced to -1 before display, and the caller's record keeps
    ''' that change.
    ''' </summary>
    Private Sub ShowRecord(ByRef ref As bit9ReportGroups)
        If int_EditMode = 21 Then
            ref.ID = -1
        End If
        If ref.ParentID > 0 Then
            cboParent.SelectedValue = ref.ParentID
        Else
            cboParent.SelectedValue = -1
            cboParent.SelectedValue = -1
        End If
        txtReportGroupCode.Text = ref.ReportGroupCode
        txtReportGroupName.Text = ref.ReportGroupName
        ' Unlike ParentID, ReportCode is assigned as it is, with no check for zero or below.
        txtCode.SelectedValue = ref.ReportCode
        chkAllowExportExcel.Checked = ref.AllowExportExcel
    End Sub

#End Region
End Class
