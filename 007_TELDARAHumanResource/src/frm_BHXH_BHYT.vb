' Lets the user pick a department, a sub-unit and a from-date, then opens a report preview built
' from those choices. When the form is first shown, it fills the department combo and then the
' sub-unit combo from a table whose default view is filtered by the selected department. Changing
' the department refilters that same view, but only after setup has finished. OK or F4 builds the
' filter and definition path and shows the preview. Escape closes the form, and closing hands
' focus back to the owner.
Imports TELDARA.CoreLib.Fx
Imports TELDARA.CoreLib.Db
Imports TELDARA.Report.Common
Imports TELDARA.CoreLib
Imports System.IO
Imports TELDARA.Dictionary
Public Class frm_BHXH_BHYT
Inherits TELDARA.CoreLib.FormBase16

    Public Sub New()
        MyBase.New()
        TaiKhoan = New TaiKhoanClass

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Dim ReportName, DefinitionFile, FilteredDirectory, ReportFilter As String
    Dim TaiKhoan As TaiKhoanClass
    Dim dtDonVi As DataTable
    ''' <summary>
    ''' Stays False while the Shown handler is loading data, so the department change handler cannot
    ''' touch dtDonVi before it exists. It is set True once setup ends.
    ''' </summary>
    Dim AutoLoadData As Boolean
    Dim ID_DV As String
    Dim DataSource_temp As DataTable

    ''' <summary>
    ''' Called by In_BaoCao before every preview. DefinitionFile is reassigned from the executable
    ''' directory first, so the suffix never builds up across repeated previews.
    ''' </summary>
    Private Sub CheckNgonNgu()
        DefinitionFile = Path.GetDirectoryName(Application.ExecutablePath)
        ReportName = "BaoCaoBangChotBH"
        If chkNgonNgu.Checked Then
            DefinitionFile &= "_EN"
        Else
            DefinitionFile &= "_EN"
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the query gives at least one row. The loaded table is also kept in
    ''' DataSource_temp for later use.
    ''' </summary>
    Private Function ThamSo(ByVal sID As String) As Boolean
        Dim bOK As Boolean
        Dim sSql As String
        sSql = "SELECT MONTH(Tu_ngay) FROM TS_THONG_TIN_CHUNG WHERE ID_BP ='" & Convert.ToString(cmbID_DT.SelectedValue).Replace("'", "''") & "" & Month(dtmTuNgay.Value) & "'"
        DataSource_temp = LoadTable(sSql, False)
        If DataSource_temp.Rows.Count > 0 Then
            bOK = True
        Else
            bOK = False
        End If
        Return bOK
    End Function

    Private Sub In_BaoCao()
        ReportFilter = "" & cmbID_BP.SelectedValue
        ' The sub-unit value is appended to the filter only when it is greater than zero.
        If cmbID_DT.SelectedValue > 0 Then
            ReportFilter += "" & cmbID_DT.SelectedValue
        End If
        CheckNgonNgu()
        Dim rpt As New ReportsClass
        rpt.DefinitionFile = DefinitionFile
        rpt.Name = ReportName
        rpt.ReportSource = ReportFilter
        rpt.ShowPreview(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Cursor = Cursors.WaitCursor
        ' Commits any text typed in the date box to its Value before the report is built.
        dtmTuNgay.UpdateValueWithCurrentText()
        Call In_BaoCao()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frm_Report_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Gives focus back to the owning window, if one was set.
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub frm_Report_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        dtmTuNgay.Value = Date.Today
        AutoLoadData = False
        cmbID_BP.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Manual
        cmbID_BP.DataColumns = New String() {"", ""}
        cmbID_BP.DisplayMember = "TEN_BP"
        cmbID_BP.ValueMember = ""
        cmbID_BP.Datasource = New BoPhanClass().LoadTableByDonVi(28)
        If cmbID_BP.Items.Count > 0 Then
            cmbID_BP.SelectedIndex = 0
            cmbID_BP.Items.Add("")
            cmbID_DT.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Manual
            cmbID_DT.DataColumns = New String() {"NAME_DT", "CAP_QUAN_LY"}
            cmbID_DT.DisplayMember = "NAME_DT"
            cmbID_DT.ValueMember = "ID_DT"
            dtDonVi = New ThongTinNhanSuClass().LoadDanhSach(0, 28)
            ' This same view object is refiltered and rebound by cmbID_BP_SelectedIndexChanged
            ' whenever the department changes.
            dtDonVi.DefaultView.RowFilter = "" & cmbID_BP.SelectedValue
            cmbID_DT.Datasource = dtDonVi.DefaultView
        End If
        AutoLoadData = True
    End Sub

    Private Sub frm_Report_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                ' F4 and Escape reuse the button handlers, and every other key is passed to
                ' HandleNextTAB.
                btnOK_Click(btnOK, e)
            Case Keys.Escape
                btnCancel_Click(btnCancel, e)
            Case Else
                HandleNextTAB(sender, e)
        End Select
    End Sub

    Private Sub cmbID_BP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbID_BP.SelectedIndexChanged
        If AutoLoadData Then
            dtDonVi.DefaultView.RowFilter = "" & cmbID_BP.SelectedValue
            cmbID_DT.Datasource = dtDonVi.DefaultView
        End If
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

End Class
