' Builds and previews payroll reports for the month in c1dTHANG_NAM, optionally narrowed by the
' codes held in the Tag of c1ddMA_BP and c1ddMA_DT. Each of the two report buttons picks the
' report family, and the checked radio button among rdChitiet, rdTonghop and rdPhieuluong picks
' the report Name, while all of them use the same definition file. The subtitle is built into the
' shared SubTitle field and passed as ReportSource, with txtTieude as Title. The c1ddMA_DT
' dropdown is checked against dtNS_BP through bit2NhanSuHoSo.SelectList, and its looked-up TEN_BP
' fills txtTEN_DT.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Public Class BangLuong1ReportForm
    ''' <summary>
    ''' Lookup table handed to both SelectList calls for c1ddMA_DT, the modal button and the
    ''' validation.
    ''' </summary>
    Dim dtNS_BP As DataTable
    ''' <summary>
    ''' Rebuilt from scratch on each report click, because each branch assigns it with = before
    ''' appending.
    ''' </summary>
    Dim SubTitle As String = ""
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub


    ''' <summary>
    ''' F12 runs the same path as clicking btnluongcongnhat, and Escape closes the form.
    ''' </summary>
    Private Sub Handle_Nextab(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                btnluongcongnhat_Click(btnluongcongnhat, e)
            Case Keys.Escape
                btnClose_Click(btnClose, e)
            Case Else
                ' Every other key goes to Fx.HandleNextTAB; the cast holds because this handler is
                ' wired to the form's own KeyDown, so sender is the form.
                Fx.HandleNextTAB(CType(sender, Windows.Forms.Form), e)
        End Select

    End Sub
    Private Sub BangLuong1ReportForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Only Month and Year of this value are read when subtitles are built, so the day part has
        ' no effect.
        Me.c1dTHANG_NAM.Value = Today
    End Sub

    Private Sub c1ddMA_BP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_BP.Validated
        ' Blank text resets the dropdown value to 0 and clears the shown name. Text and Value are
        ' resolved late-bound because sender is typed Object.
        If DataHelper.IsEmpty(sender.Text) Then
            sender.Value = 0
            Me.txtTEN_BP.Text = ""
        End If
    End Sub

    Private Sub c1ddMA_DT_ModalButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.ModalButtonClick
        Dim oBIT2NhanSuHoSo As New bit2NhanSuHoSo
        ' Passes Nothing as the key, where Validating passes sender.Tag, and the returned row is
        ' discarded.
        oBIT2NhanSuHoSo.SelectList(Me, sender, Me.dtNS_BP, "H9059004_dt_CheckManvTrestNam", "H9059004_dt_CheckManvTrest", Nothing, False)

    End Sub

    Private Sub c1ddMA_DT_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.Validated
        If sender.Text = "" Then
            sender.Value = 0
            Me.txtTEN_DT.Text = ""
        End If
    End Sub

    Private Sub c1ddMA_DT_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_DT.Validating
        ' Empty text skips the lookup, and the Validated handler then resets the value and name.
        If sender.Text = "" Then Exit Sub

        Dim row As DataRow = Nothing

        Dim oBit2NhanSuHoSo As New bit2NhanSuHoSo

        ' The lookup uses the control's Tag, and a match must contain a TEN_BP column, which is
        ' copied into txtTEN_DT.
        row = oBit2NhanSuHoSo.SelectList(Me, sender, Me.dtNS_BP, "H9059004_dt_CheckManvTrestNam", "H9059004_dt_CheckManvTrest", sender.Tag, False)
        If Not row Is Nothing Then
            Me.txtTEN_DT.Text = CStr(row("TEN_BP"))
        Else
            ' No match cancels validation so focus stays on the dropdown, and the control's own
            ' error message is suppressed.
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' All three branches point at BANGLUONG_NS_CT.RPT and differ only in report Name and subtitle
    ''' prefix. For example, a date in month 3 with c1ddMA_BP.Tag = 5 gives a subtitle ending in
    ''' "tháng 3 năm &lt;year&gt; - Bộ phận: 5".
    ''' </summary>
    Private Sub btnBangLuongSanpham_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBangLuongSanpham.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim r As New TELDARA.Report.Common.ReportsClass
            With r
                If Me.rdChitiet.Checked Then
                    SubTitle = "Bảng lương sản phẩm tháng " & Month(CDate(Me.c1dTHANG_NAM.Value)) & " năm " & Year(CDate(Me.c1dTHANG_NAM.Value))
                    ' A Tag of 0 adds no filter text. Only positive codes are appended to the
                    ' subtitle.
                    If Me.c1ddMA_BP.Tag > 0 Then
                        SubTitle &= " - Bộ phận: " & Me.c1ddMA_BP.Tag & ""
                    End If
                    If Me.c1ddMA_DT.Tag > 0 Then
                        SubTitle &= " - Nhóm nghề: " & Me.c1ddMA_DT.Tag & ""
                    End If
                    .DefinitionFile = TELDARA.CoreLib.App.ReportFolder & "\" & "BANGLUONG" & "\" & "BANGLUONG_NS_CT.RPT"
                    .Name = "RPT_BANGLUO_SANPHAM"
                    .ReportSource = SubTitle
                    .Title = Me.txtTieude.Text
                    ' The cursor is restored before ShowPreview, so the preview does not open
                    ' under the wait cursor.
                    Me.Cursor = Cursors.Default
                ElseIf Me.rdTonghop.Checked Then
                    SubTitle = "Tổng hợp lương sản phẩm tháng " & Month(CDate(Me.c1dTHANG_NAM.Value)) & " năm " & Year(CDate(Me.c1dTHANG_NAM.Value))
                    If Me.c1ddMA_BP.Tag > 0 Then
                        SubTitle &= " - Bộ phận: " & Me.c1ddMA_BP.Tag & ""
                    End If
                    If Me.c1ddMA_DT.Tag > 0 Then
                        SubTitle &= " - Nhóm nghề: " & Me.c1ddMA_DT.Tag & ""
                    End If
                    ' Only the summary option appends this trailing suffix.
                    SubTitle &= " Danh sách tổng hợp"
                    .DefinitionFile = TELDARA.CoreLib.App.ReportFolder & "\" & "BANGLUONG" & "\" & "BANGLUONG_NS_CT.RPT"
                    .Name = "RPT_BANGLUONG_TH1_SP"
                    .ReportSource = SubTitle
                    .Title = Me.txtTieude.Text
                    Me.Cursor = Cursors.Default
                ElseIf Me.rdPhieuluong.Checked Then
                    SubTitle = "Bảng lương sản phẩm tháng " & Month(CDate(Me.c1dTHANG_NAM.Value)) & " năm " & Year(CDate(Me.c1dTHANG_NAM.Value))
                    If Me.c1ddMA_BP.Tag > 0 Then
                        SubTitle &= " - Bộ phận: " & Me.c1ddMA_BP.Tag & ""
                    End If
                    If Me.c1ddMA_DT.Tag > 0 Then
                        SubTitle &= " - Nhóm nghề: " & Me.c1ddMA_DT.Tag & ""
                    End If
                    .DefinitionFile = TELDARA.CoreLib.App.ReportFolder & "\" & "BANGLUONG" & "\" & "BANGLUONG_NS_CT.RPT"
                    .Name = "PHIEULUONG_SANPHAM"
                    .ReportSource = SubTitle
                    .Title = Me.txtTieude.Text
                    Me.Cursor = Cursors.Default
                End If
                ' Runs whichever radio button is checked, so the preview uses whatever Name and
                ' DefinitionFile the branches above assigned.
                .ShowPreview(Me)
            End With

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' Any failure while building or previewing lands here, restores the cursor, and shows
            ' the exception message through Fx.Alert.
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same structure as btnBangLuongSanpham_Click, but ReportSource, Title and the cursor reset
    ''' are set once after the If rather than inside each branch.
    ''' </summary>
    Private Sub btnluongcongnhat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnluongcongnhat.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim r As New TELDARA.Report.Common.ReportsClass
            With r
                If Me.rdChitiet.Checked Then
                    SubTitle = "Bảng lương công nhật tháng " & Month(CDate(Me.c1dTHANG_NAM.Value)) & " năm " & Year(CDate(Me.c1dTHANG_NAM.Value))
                    If Me.c1ddMA_BP.Tag > 0 Then
                        SubTitle &= " - Bộ phận: " & Me.c1ddMA_BP.Tag & ""
                    End If
                    If Me.c1ddMA_DT.Tag > 0 Then
                        SubTitle &= " - Nhóm nghề: " & Me.c1ddMA_DT.Tag & ""
                    End If
                    .DefinitionFile = TELDARA.CoreLib.App.ReportFolder & "\" & "BANGLUONG" & "\" & "BANGLUONG_NS_CT.RPT"
                    .Name = "RPT_BANGLUO_CONGNHAT"
                ElseIf Me.rdTonghop.Checked Then
                    SubTitle = "Tổng hợp lương công nhật tháng " & Month(CDate(Me.c1dTHANG_NAM.Value)) & " năm " & Year(CDate(Me.c1dTHANG_NAM.Value))
                    If Me.c1ddMA_BP.Tag > 0 Then
                        SubTitle &= " - Bộ phận: " & Me.c1ddMA_BP.Tag & ""
                    End If
                    If Me.c1ddMA_DT.Tag > 0 Then
                        SubTitle &= " - Nhóm nghề: " & Me.c1ddMA_DT.Tag & ""
                    End If
                    SubTitle &= " Danh sách tổng hợp"
                    .DefinitionFile = TELDARA.CoreLib.App.ReportFolder & "\" & "BANGLUONG" & "\" & "BANGLUONG_NS_CT.RPT"
                    .Name = "RPT_BL_TONGHOP_CONGNHAT"
                ElseIf Me.rdPhieuluong.Checked Then
                    SubTitle = "Bảng lương công nhật tháng " & Month(CDate(Me.c1dTHANG_NAM.Value)) & " năm " & Year(CDate(Me.c1dTHANG_NAM.Value))
                    If Me.c1ddMA_BP.Tag > 0 Then
                        SubTitle &= " - Bộ phận: " & Me.c1ddMA_BP.Tag & ""
                    End If
                    If Me.c1ddMA_DT.Tag > 0 Then
                        SubTitle &= " - Nhóm nghề: " & Me.c1ddMA_DT.Tag & ""
                    End If
                    .DefinitionFile = TELDARA.CoreLib.App.ReportFolder & "\" & "BANGLUONG" & "\" & "BANGLUONG_NS_CT.RPT"
                    .Name = "PHIEULUONG_CONGNHAT"
                End If
                ' Shared by all three branches. It reads SubTitle as it stands after the If, which
                ' is the field's earlier content when no branch ran.
                .ReportSource = SubTitle
                .Title = Me.txtTieude.Text
                Me.Cursor = Cursors.Default
                .ShowPreview(Me)
            End With

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' Same recovery as the other report button: restore the cursor, then alert with the
            ' exception text.
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
End Class
