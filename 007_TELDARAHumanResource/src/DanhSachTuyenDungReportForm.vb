' Collects a date range and an optional department, then opens a preview of the candidate list
' report. OK or F4 commits the typed start date and calls PrintPreview. PrintPreview builds a
' source string from the two dates and the selected department. It then calls SetReportParam for
' the report file path and title key, configures a ReportsClass instance and shows it with this
' form as owner. Escape closes the form, and closing it reactivates the owner.
Imports TELDARA.CoreLib
Imports TELDARA.Report.Common
Imports C1.Win.C1FlexGrid
Public Class DanhSachTuyenDungReportForm
    Inherits TELDARA.CoreLib.FormBase16

    Private m_ReportFile As String
    Private m_AppPath As String
    Private m_ReportName As String
    Private m_ReportSource As String

    Private m_UserInfo As New TELDARA.Dictionary.TaiKhoanClass

    Private m_dtbSourceBP As DataTable

    Dim m_BaoIn As Boolean

    Private m_Filter As String
    Private m_dtbSource As DataTable

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The report path is the executable's folder plus the Reports subfolder, and chkNgonNgu picks
    ''' between the two assignments.
    ''' </summary>
    Private Sub SetReportParam()
        m_ReportFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        m_ReportName = "TIEU_DE_BC"
        If chkNgonNgu.Checked Then
            m_ReportFile = m_ReportFile & "\Reports\DanhSachUngVien.rpt"
        Else
            m_ReportFile = m_ReportFile & "\Reports\DanhSachUngVien.rpt"
        End If

    End Sub
    Private Sub PrintPreview()
        Dim strReportSource As String
        strReportSource = ""
        strReportSource = strReportSource + ("" & Me.c1dTuNgay.Value & "" & Me.c1dDenNgay.Value & "")
        ' The department condition is appended only when a value is selected, with the code
        ' quoted, so CODE BP01 adds " AND NHAN_VIEN.ID_BP = 'BP01'".
        If Me.cmbID_BP.SelectedValue Is Nothing = False Then
            strReportSource = strReportSource + (" AND NHAN_VIEN.ID_BP = '" & Me.cmbID_BP.SelectedValue & "'")
        End If
        SetReportParam()

        Dim _Rpt As New ReportsClass

        _Rpt.DefinitionFile = m_ReportFile
        _Rpt.Name = m_ReportName
        _Rpt.ReportSource = strReportSource
        ' CType throws if a control value cannot convert to Date.
        _Rpt.varTU_NGAY = CType(Me.c1dTuNgay.Value, Date)
        _Rpt.varDEN_NGAY = CType(Me.c1dDenNgay.Value, Date)
        _Rpt.ShowPreview(Me)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.Cursor = Cursors.WaitCursor

        ' Commits the text typed in the start date control, so PrintPreview reads the edited date
        ' from Value.
        Me.c1dTuNgay.UpdateValueWithCurrentText()
        Me.PrintPreview()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub FormClosed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub FormShowed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Me.c1dTuNgay.Value = Date.Today
        ' m_BaoIn stays False while the controls are initialized and becomes True only after the
        ' combo setup.
        m_BaoIn = False

        Me.c1dTuNgay.Value = "" & Year(Today)
        Me.c1dDenNgay.Value = Today

        ' The combo shows TEN_BP while SelectedValue returns CODE, which PrintPreview filters on.
        Me.cmbID_BP.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Grid
        Me.cmbID_BP.DataColumns = New String() {"CODE", "TEN_BP"}
        Me.cmbID_BP.DisplayMember = "TEN_BP"
        Me.cmbID_BP.ValueMember = "CODE"

        m_BaoIn = True
    End Sub

    Private Sub FormKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F4 Then
            Me.btnOK_Click(Me.btnOK, e)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.btnCancel_Click(Me.btnCancel, e)
        Else
            ' Any key other than F4 or Escape goes to Fx.HandleNextTAB.
            Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub


End Class
