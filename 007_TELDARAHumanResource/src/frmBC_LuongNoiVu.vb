' A report dialog where the user picks a department, a group within it and a date, then previews a
' report built from those choices. On Shown the department list is filled, and the group list is
' bound to a filtered view of a personnel table loaded once. Changing the department re-filters
' that same view. OK or F4 commits the date, builds the report source and definition path, and
' opens a preview; Escape closes the form.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib

Public Class frmBC_LuongNoiVu
    Private mReportName As String
    Private mDefinitionFile As String
    Private mFileName As String
    Private mReportSource As String
    Private mTaiKhoan As New TELDARA.Dictionary.TaiKhoanClass()
    ''' <summary>
    ''' Loaded once on Shown; later department changes only change its DefaultView filter instead of
    ''' reloading it.
    ''' </summary>
    Private mNhanSu As DataTable
    ''' <summary>
    ''' Stays False while Shown fills the combos, so the department change handler does not run
    ''' early.
    ''' </summary>
    Private mLoaded As Boolean
    Private mCondition As String
    Private mData As DataTable

#Region "Form Processing"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Resolves the definition file from a Reports folder beside the executable, with chkNgonNgu
    ''' choosing the branch.
    ''' </summary>
    Private Sub ThietLapCauTruc()
        mDefinitionFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        mReportName = "L ng Nội V "

        If Me.chkNgonNgu.Checked Then
            mDefinitionFile = mDefinitionFile & "\Reports\BC_LUONG_NOI_VU.XLA"
        Else
            mDefinitionFile = mDefinitionFile & "\Reports\BC_LUONG_NOI_VU.XLA"
        End If
    End Sub

    ''' <summary>
    ''' Keeps the loaded rows in mData and returns True when at least one row came back; the month
    ''' is taken from dtmTuNgay, so 15 March gives 3.
    ''' </summary>
    Private Function KiemTraDuLieu(ByVal value As String) As Boolean
        Dim SQL As String = "" & cmbID_DT.SelectedValue & "" & Month(CDate(dtmTuNgay.Value)) & ""
        mData = Db.LoadTable(SQL, False)

        If mData.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub InBaoCao()
        ' The selected group is appended only when its value is above zero.
        mReportSource = "" & cmbID_BP.SelectedValue
        If cmbID_DT.SelectedValue > 0 Then
            mReportSource += "" & cmbID_DT.SelectedValue
        End If

        ' Runs before the report object is set up, because it fills the path and name that are
        ' assigned next.
        ThietLapCauTruc()

        Dim ReportObj As New TELDARA.Report.Common.ReportsClass
        ReportObj.DefinitionFile = mDefinitionFile
        ReportObj.Name = mReportName
        ReportObj.ReportSource = mReportSource
        ReportObj.ShowPreview(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.Cursor = Cursors.WaitCursor
        ' Commits any typed date text so the report uses what is on screen.
        Me.dtmTuNgay.UpdateValueWithCurrentText()
        InBaoCao()
        Me.Cursor = Cursors.Default
    End Sub

#Region "Form Event"
    Private Sub frmBC_LuongNoiVu_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub

    Private Sub frmBC_LuongNoiVu_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        dtmTuNgay.Value = Date.Today
        mLoaded = False

        cmbID_BP.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.ComboBox
        cmbID_BP.DataColumns = New String() {"MA_DON_VI", "TEN_DON_VI"}
        cmbID_BP.DisplayMember = "TEN_DON_VI"
        cmbID_BP.ValueMember = ""
        cmbID_BP.Datasource = New BoPhanClass().LoadTableByDonVi(28)

        If cmbID_BP.Items.Count > 0 Then
            ' Setting the index raises SelectedIndexChanged while mNhanSu is still Nothing; the
            ' mLoaded guard keeps the handler out of that case.
            cmbID_BP.SelectedIndex = 0

            cmbID_DT.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.ComboBox
            cmbID_DT.DataColumns = New String() {"MA_NHOM", "TEN_NHOM"}
            cmbID_DT.DisplayMember = ""
            cmbID_DT.ValueMember = ""

            mNhanSu = New ThongTinNhanSuClass().LoadDanhSach(0, 28)
            mNhanSu.DefaultView.RowFilter = "" & cmbID_BP.SelectedValue
            cmbID_DT.Datasource = mNhanSu.DefaultView
        End If

        mLoaded = True
    End Sub

    Private Sub frmBC_LuongNoiVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F4 Then
            btnOK_Click(btnOK, e)
        ElseIf e.KeyCode = Keys.Escape Then
            btnCancel_Click(btnCancel, e)
        Else
            ' Keys other than F4 and Escape are passed to Fx.HandleNextTAB.
            TELDARA.CoreLib.Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

#End Region

    Private Sub cmbID_BP_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbID_BP.SelectedIndexChanged
        If mLoaded Then
            ' Re-filters the shared view, then rebinds the group combo so it shows only groups for
            ' the new department.
            mNhanSu.DefaultView.RowFilter = "" & cmbID_BP.SelectedValue
            cmbID_DT.Datasource = mNhanSu.DefaultView
        End If
    End Sub

End Class
