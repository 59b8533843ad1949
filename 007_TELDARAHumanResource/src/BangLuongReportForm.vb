' Lets the user pick a month, plus optional department and employee filters, then opens one of
' several previews built from the same BangLuongReport.xml definition. Every report handler,
' whether reached by its button or by the F2, F5 or F12 shortcut, first calls LoadInfo. LoadInfo
' rebuilds the shared _cur_THANG text, which is then passed as ReportSource to a new ReportsClass.
' The handlers differ only in the report Name, except that the tax handler also passes True to
' LoadInfo. The employee code box is checked against _dtCapBacCongViec, and txtTEN_DT shows the
' matching name.
Imports TELDARA.Extensions
Imports TELDARA.CoreLib
Public Class BangLuongReportForm

    ''' <summary>
    ''' Source rows for the employee lookup, searched by the MA_DT column for the code and the
    ''' TEN_DT column for the name.
    ''' </summary>
    Dim _dtCapBacCongViec As DataTable
    ''' <summary>
    ''' Filter description that LoadInfo rebuilds from scratch before each preview, so no text from
    ''' an earlier click carries over.
    ''' </summary>
    Dim _cur_THANG As String = ""
    Sub New()
        InitializeComponent()
    End Sub

#Region "Form Events"
    ''' <summary>
    ''' Passes the matching button as sender so a shortcut behaves like a click. Any other key goes
    ''' to HandleNextTAB. Two report buttons have no shortcut.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                btnClose_Click(btnClose, e)
            Case Keys.F2
                btnThueThuNhap_Click(btnThueThuNhap, e)
            Case Keys.F5
                btnPhieuLuong_Click(btnPhieuLuong, e)
            Case Keys.F12
                btnOK_Click(btnOK, e)
            Case Else
                CoreLib.Fx.HandleNextTAB(sender, e)
        End Select
    End Sub


    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Sets today's date on every Shown event, so LoadInfo always has a month to format.
        Me.c1dTHANG_NAM.Value = Date.Today
    End Sub

#End Region


#Region "Controls Events"

    Private Sub c1ddMA_DT_ModalButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.ModalButtonClick
        Dim info As New bit2NhanSuHoSo
        ' Passes Nothing as the current value, so the picker starts without a preselected code.
        info.SelectList(Me, sender, Me._dtCapBacCongViec, "MA_DT", "TEN_DT", Nothing, False)
    End Sub

    ''' <summary>
    ''' An emptied code box gets the value 0 and a blank name, so no stale name stays beside an
    ''' empty code.
    ''' </summary>
    Private Sub c1ddMA_DT_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.Validated
        If sender.Text = "" Then
            sender.Value = 0
            Me.txtTEN_DT.Text = ""
        End If
    End Sub

    Private Sub c1ddMA_DT_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_DT.Validating
        ' Empty text is accepted here and handled by the Validated event. Otherwise a matching row
        ' fills the name. If there is no match, validation is cancelled so focus stays in the box,
        ' and the parent's Modified flag is reset.
        If sender.Text = "" Then Exit Sub
        Dim info As New bit2NhanSuHoSo
        Dim drv As DataRow
        drv = info.SelectList(Me, sender, Me._dtCapBacCongViec, "MA_DT", "TEN_DT", sender.Value, False)

        If drv IsNot Nothing Then
            Me.txtTEN_DT.Text = CStr(drv("TEN_DT"))
        Else
            sender.Parent.Modified = False
            e.Cancel = True
        End If
    End Sub


#End Region

#Region "Self Function"

    Private Sub LoadInfo(Optional ByVal ConThucHien As Boolean = False)

        ' Builds the text in a fixed order: month and year, then the department if its Tag is not
        ' empty, then the employee if its Tag is nonzero, then the optional flag, then a period. A
        ' missing employee Tag counts as 0. Example: a date in March 2024 gives a first part
        ' ending in "3/2024 ".
        Me._cur_THANG = "Thng " & Month(Me.c1dTHANG_NAM.Value) & "/" & Year(Me.c1dTHANG_NAM.Value) & " "
        If Not DataHelper.IsEmpty(Me.c1ddMA_BP.Tag) Then
            Me._cur_THANG &= ", B Phn:  " & Me.c1ddMA_BP.Tag & " "
        End If
        If DataHelper.GetValue(Me.c1ddMA_DT.Tag, 0) <> 0 Then
            Me._cur_THANG &= ", C nhn:  " & Me.c1ddMA_DT.Tag
        End If
        If ConThucHien Then
            Me._cur_THANG &= ", Con thuc hien"
        End If
        Me._cur_THANG &= "."

    End Sub


#End Region


    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The cursor is reset before ShowPreview is called. On any exception it is reset too,
            ' and the message is shown in an alert.
            Me.Cursor = Cursors.WaitCursor
            Me.LoadInfo()

            Dim rptInfo As New TELDARA.Report.Common.ReportsClass
            rptInfo.DefinitionFile = CoreLib.App.ReportFolder & "BangLuongReport.xml"
            rptInfo.Name = "Bng chi tr lng nhn vin theo thng "
            rptInfo.ReportSource = Me._cur_THANG
            Me.Cursor = Cursors.Default
            rptInfo.ShowPreview(Me)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Also reached by the Escape key.
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' Same steps as btnOK_Click with a different report name. It has no keyboard shortcut.
    ''' </summary>
    Private Sub btnBangLuongLanThem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBangLuongLanThem.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.LoadInfo()

            Dim rptInfo As New TELDARA.Report.Common.ReportsClass
            rptInfo.DefinitionFile = CoreLib.App.ReportFolder & "BangLuongReport.xml"
            rptInfo.Name = "Bng lng l lnh thm"
            rptInfo.ReportSource = Me._cur_THANG
            Me.Cursor = Cursors.Default
            rptInfo.ShowPreview(Me)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Also reached by F5.
    ''' </summary>
    Private Sub btnPhieuLuong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPhieuLuong.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.LoadInfo()

            Dim rptInfo As New TELDARA.Report.Common.ReportsClass
            rptInfo.DefinitionFile = CoreLib.App.ReportFolder & "BangLuongReport.xml"
            rptInfo.Name = "Phiu thu nhp"
            rptInfo.ReportSource = Me._cur_THANG
            Me.Cursor = Cursors.Default
            rptInfo.ShowPreview(Me)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' The only handler that calls LoadInfo(True), which appends the extra flag phrase to the text.
    ''' Also reached by F2.
    ''' </summary>
    Private Sub btnThueThuNhap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThueThuNhap.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.LoadInfo(True)

            Dim rptInfo As New TELDARA.Report.Common.ReportsClass
            rptInfo.DefinitionFile = CoreLib.App.ReportFolder & "BangLuongReport.xml"
            rptInfo.Name = "Mu thu thu nhp"
            rptInfo.ReportSource = Me._cur_THANG
            Me.Cursor = Cursors.Default
            rptInfo.ShowPreview(Me)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the default LoadInfo call and has no keyboard shortcut.
    ''' </summary>
    Private Sub btnBangLuongBaoHiem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBangLuongBaoHiem.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.LoadInfo()

            Dim rptInfo As New TELDARA.Report.Common.ReportsClass
            rptInfo.DefinitionFile = CoreLib.App.ReportFolder & "BangLuongReport.xml"
            rptInfo.Name = "Bng lng bo him"
            rptInfo.ReportSource = Me._cur_THANG
            Me.Cursor = Cursors.Default
            rptInfo.ShowPreview(Me)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
End Class
