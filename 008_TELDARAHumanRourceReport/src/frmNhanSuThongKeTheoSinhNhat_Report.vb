' Builds a staff report filtered by birthday over a date range, with an optional department and an
' optional employee, and opens it in preview. Each picker's Validating handler looks the typed
' code up through SelectList, cancels focus change on no match and fills the name box. Its
' Validated handler resets Tag to 0 when the box is cleared. btnOK_Click reads those Tags to
' decide which filters to append. The module-level tables are handed to every SelectList call of
' their picker.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.CoreSystem

Public Class frmNhanSuThongKeTheoSinhNhat_Report
    Inherits FormBase16
    Private dtBoPhan, dtDoiTuong As DataTable
    ''' <summary>
    ''' F12 runs the report and Escape closes the form, reusing the button handlers. Any other key
    ''' is passed to the shared tab handler.
    ''' </summary>
    Private Sub cbo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                Me.btnOK_Click(Me.btnOK, e)
            Case Keys.Escape : Me.btnClose_Click(Me.btnClose, e)
            Case Else
                Fx.HandleNextTAB(sender, e)
        End Select
    End Sub
    Private Sub frmReport_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Fx.SetDateDefault(Me.c1dTU_NGAY, Me.c1dDEN_NGAY)
        ' Vietnamese is preselected, so at least one language radio is checked before the report
        ' name is chosen.
        Me.rdTIENG_VIET.Checked = True
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cls As TELDARA.Report.Common.ReportsClass, v_strSOURCE As String
        Try
            Me.Cursor = Cursors.WaitCursor
            v_strSOURCE = ""
            ' The same two dates are concatenated in a fixed order that the report definition's
            ' source expects. A value CDate cannot convert throws here and is reported by the
            ' Catch block.
            v_strSOURCE = "" & CDate(Me.c1dTU_NGAY.Value) & "" & CDate(Me.c1dDEN_NGAY.Value) & "" & "" & "" & _
                CDate(Me.c1dTU_NGAY.Value) & "" & CDate(Me.c1dDEN_NGAY.Value) & "" & _
                CDate(Me.c1dTU_NGAY.Value) & "" & CDate(Me.c1dDEN_NGAY.Value) & "" & "" & _
                CDate(Me.c1dTU_NGAY.Value) & "" & CDate(Me.c1dTU_NGAY.Value) & "" & "" & _
                CDate(Me.c1dDEN_NGAY.Value) & "" & CDate(Me.c1dDEN_NGAY.Value) & "" & "" & _
                CDate(Me.c1dTU_NGAY.Value) & "" & CDate(Me.c1dDEN_NGAY.Value) & "" & ""
            ' Tag is nonzero only while a department code is selected, because clearing the box
            ' sets it back to 0.
            If DataHelper.GetValue(Me.c1ddMA_BP2.Tag, 0) <> 0 Then
                v_strSOURCE = v_strSOURCE & "" & Me.c1ddMA_BP2.Value.ToString() & ""
            End If
            ' The employee filter appends the Tag, whereas the department filter appends the
            ' control's Value.
            If DataHelper.GetValue(Me.c1ddMA_DT2.Tag, 0) <> 0 Then
                v_strSOURCE = v_strSOURCE & ("" & Me.c1ddMA_DT2.Tag)
            End If
            v_strSOURCE = v_strSOURCE & ""
            cls = New TELDARA.Report.Common.ReportsClass
            cls.DefinitionFile = App.ReportFolder & "\Report\NhanSu\TheoNgaySinhNhat_Report.rpt"
            If Me.rdENGLISH.Checked Then
                cls.Name = ""
            End If
            If Me.rdTIENG_VIET.Checked Then
                cls.Name = ""
            End If
            cls.Title = Me.txtTITLE2.Text
            cls.varTU_NGAY = CDate(Me.c1dTU_NGAY.Value)
            cls.varDEN_NGAY = CDate(Me.c1dDEN_NGAY.Value)
            cls.ReportSource = v_strSOURCE
            ' The cursor is restored before ShowPreview, so it does not stay busy while the
            ' preview is open.
            Me.Cursor = Cursors.Default
            cls.ShowPreview(Me)

        Catch ex As Exception
            ' This resets the cursor on failure too, so the wait cursor is never left behind.
            Me.Cursor = Cursors.Default
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub c1ddMA_BP2_ModalButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1ddMA_BP2.ModalButtonClick
        Dim boPhan As New BoPhanClass
        boPhan.SelectList(Me, sender, dtBoPhan, "", "", Nothing, False, 0)
    End Sub

    Private Sub c1ddMA_BP2_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1ddMA_BP2.Validated
        ' Clearing the box zeroes Tag and the name, which makes btnOK_Click drop the department
        ' filter.
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_BP2.Text = ""
        End If
    End Sub

    Private Sub c1ddMA_BP2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_BP2.Validating
        Dim dr As DataRow = Nothing
        ' Empty text skips the lookup, so a cleared box passes validation and Validated can reset
        ' it.
        If sender.Text = "" Then
            Exit Sub
        Else
            Dim boPhan As New BoPhanClass
            dr = boPhan.SelectList(Me, sender, dtBoPhan, "", "", sender.Value, False, 0)
            ' With no matching row, validation is cancelled and focus stays in the box. The
            ' control's own error message is suppressed.
            If dr Is Nothing Then
                sender.ErrorInfo.ShowErrorMessage = False
                e.Cancel = True
            Else
                Me.txtTEN_BP2.Text = dr("TEN_BP")
            End If
        End If
    End Sub

    Private Sub c1ddMA_DT2_ModalButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT2.ModalButtonClick
        Dim dt As New bit2NhanSuHoSo_Class
        dt.SelectList(Me, sender, dtDoiTuong, "", "", Nothing, False)
    End Sub

    Private Sub c1ddMA_DT2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT2.Validated
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_DT2.Text = ""
        End If
    End Sub

    Private Sub c1ddMA_DT2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_DT2.Validating
        Dim dr As DataRow = Nothing
        If sender.Text = "" Then
            Exit Sub
        Else
            Dim dt As New bit2NhanSuHoSo_Class
            dr = dt.SelectList(Me, sender, dtDoiTuong, "", "", sender.Value, False)
            If dr Is Nothing Then
                sender.ErrorInfo.ShowErrorMessage = False
                e.Cancel = True
            Else
                ' The employee name comes from the TEN_NS column of the matched row.
                Me.txtTEN_DT2.Text = dr("TEN_NS")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Although named for the date, this handles the title box. When the box is emptied, it refills
    ''' the default title. That assignment raises the event again, but the text is no longer empty,
    ''' so it stops.
    ''' </summary>
    Private Sub c1dTU_NGAY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTITLE2.TextChanged
        If Me.txtTITLE2.Text = "" Then
            Me.txtTITLE2.Text = "DANH SÁCH NHÂN VIÊN THEO NGÀY SINH NHẬT."
        End If

    End Sub
End Class
