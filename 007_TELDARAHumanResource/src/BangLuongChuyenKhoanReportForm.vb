' Collects a month, an optional department, an optional ID_DT entry and a bank-name fragment, then
' opens a print preview of the bank-transfer payroll report. InIt turns these inputs into a filter
' string, which ToolStripButtonClick passes to the report as its source. The lookup handlers keep
' each selected ID in the control's Tag, and InIt reads it from there.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Public Class BangLuongChuyenKhoanReportForm
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Cached list for the ID_DT lookup, shared by its button-click and validating handlers.
    ''' </summary>
    Private bopdt As DataTable
    Private bopBP As DataTable
    ''' <summary>
    ''' Rebuilt from scratch by InIt before each report run.
    ''' </summary>
    Dim RFilter As String = ""

    Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' F12 runs the report and Escape closes the form. Any other key goes to Fx.HandleNextTAB.
    ''' </summary>
    Private Sub FormKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = System.Windows.Forms.Keys.F12) Then
            Call Me.ToolStripButtonClick(Me.btnOK, e)
            Exit Sub
        End If
        If (e.KeyCode = System.Windows.Forms.Keys.Escape) Then
            Call Me.btnClose_Click(Me.btnClose, e)
            Exit Sub
        End If
        Call Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub

    ''' <summary>
    ''' Runs on Shown rather than Load, so the month is reset to today each time the form is shown.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.c1dTHANG_NAM.Value = DateTime.Today
    End Sub

    Private Sub c1ddMA_BP_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_BP.ModalButtonClick
        Dim bop As New TELDARA.Dictionary.BoPhanClass
        bop.SelectList(Me, sender, Me.bopBP, "ID_BP;MA_BP", "MA_BP")
    End Sub

    Private Sub c1ddMA_BP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_BP.Validated
        ' An empty code sets Tag to 0, so InIt leaves out the department condition.
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_BP.Text = ""
        End If
    End Sub

    Private Sub c1ddMA_BP_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_BP.Validating
        Dim dr As DataRow
        If sender.Text = "" Then Exit Sub
        Dim bop As New TELDARA.Dictionary.BoPhanClass
        ' Passing the typed value looks up that code. If nothing matches, validation is cancelled
        ' and focus stays on the control, with the built-in error message suppressed.
        dr = bop.SelectList(Me, sender, Me.bopBP, "ID_BP;MA_BP", "MA_BP", sender.Value)
        If (dr IsNot Nothing) Then
            Me.txtTEN_BP.Text = dr("TEN_BP")
        Else
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
        End If
    End Sub

    Private Sub InIt()
        ' Month and year are compared separately against an eight-digit yyyyMMdd literal, so any
        ' day picked in a month matches every row of that month and year.
        Me.RFilter = "MONTH(THANG_NAM) = MONTH('" & Format(Me.c1dTHANG_NAM.Value, "yyyyMMdd") & "') AND YEAR(THANG_NAM) = YEAR('" & Format(Me.c1dTHANG_NAM.Value, "yyyyMMdd") & "')"
        If DataHelper.GetValue(Me.c1ddMA_BP.Tag, 0) <> 0 Then
            RFilter &= " AND ID_BP = " & Me.c1ddMA_BP.Tag
        End If
        If DataHelper.GetValue(Me.c1ddMA_DT.Tag, 0) <> 0 Then
            RFilter &= " AND ID_DT = " & Me.c1ddMA_DT.Tag
        End If
        ' Only rows with a non-empty account number are included.
        RFilter &= " AND ISNULL(SO_TAI_KHOAN, '') <> ''"
        If Me.txtNGAN_HANG.Text.Trim <> "" Then
            ' Doubling single quotes keeps the bank text inside the N'...' literal. The LIKE
            ' pattern matches the text anywhere in NGAN_HANG.
            RFilter &= " AND NGAN_HANG LIKE N'%" & Me.txtNGAN_HANG.Text.Replace("'", "''") & "%'"
        End If
        RFilter &= " "
    End Sub

    Private Sub c1ddMA_DT_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.ModalButtonClick
        Dim bop As New TELDARA.HumanResource.bit2NhanSuHoSo
        bop.SelectList(Me, sender, Me.bopdt)
    End Sub

    Private Sub c1ddMA_DT_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.Validated
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_DT.Text = ""
        End If
    End Sub

    Private Sub c1ddMA_DT_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_DT.Validating
        Dim dr As DataRow
        If sender.Text = "" Then Exit Sub
        Dim bop As New TELDARA.HumanResource.bit2NhanSuHoSo
        ' The blank arguments keep SelectList's default columns for this lookup.
        dr = bop.SelectList(Me, sender, Me.bopdt, , , sender.Value)
        If (dr IsNot Nothing) Then
            Me.txtTEN_DT.Text = dr("TEN_DT")
        Else
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
        End If
    End Sub

    Private Sub ToolStripButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' InIt must run first so RFilter reflects the current inputs.
            Call Me.InIt()
            Dim orpt As New TELDARA.Report.Common.ReportsClass
            orpt.DefinitionFile = TELDARA.CoreLib.App.ReportFolder & "Report_BangLuongChuyenKhoan_n.rpx"
            orpt.Name = "Bảng chuyển khoản tiền lương"
            orpt.ReportSource = RFilter
            ' The cursor is restored before the preview opens, and again in Catch if any step
            ' fails.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            orpt.ShowPreview(Me)
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call Me.Close()
    End Sub
End Class
