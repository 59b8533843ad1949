' A report form that turns the chosen year, age range, optional department and optional employee
' into a record-selection formula, then passes it with a title and subtitle to a ReportsClass for
' preview. The department and employee fields are filled through dictionary lookups, and their Tag
' values tell btnOK_Click whether to add each filter. Shown sets the year to today and picks
' Vietnamese; F12 runs the report and Escape closes the form.
Imports TELDARA.CoreLib, TELDARA.Extensions
Imports TELDARA.Dictionary
Public Class frmNhanSuThongKeTheoDoTuoi_Report
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Passed to every BoPhanClass.SelectList call for the department field, in both the modal
    ''' button and Validating handlers.
    ''' </summary>
    Private BoPhanList As DataTable
    Private DSNhanSuList As DataTable

    Private Sub frmNhanSuThongKeTheoDoTuoi_Report_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Any key other than F12 or Escape goes to Fx.HandleNextTAB.
        If e.KeyCode = Keys.F12 Then
            btnOK_Click(btnOK, e)
        ElseIf e.KeyCode = Keys.Escape Then
            btnClose_Click(btnClose, e)
        Else
            Fx.HandleNextTAB(sender, e)
        End If

    End Sub
    Private Sub frmNhanSuThongKeTheoDoTuoi_Report_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Only the year of this date is used when the filter is built.
        c1ddNAM_TUOI.Value = Date.Today
        rdTIENG_VIET.Checked = True
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim _sofT As String = ""
            ' The age filter is inclusive at both ends, so an age range of 20 to 30 keeps N1 values
            ' 20 through 30.
            _sofT = "{tblTangNguoi_BangTinhTuoi.NAM_TUOI}='" & Year(c1ddNAM_TUOI.Value) & _
                "'" & _
                " and not isnull({tblTangNguoi_BangTinhTuoi.N1})" & _
                " and not isnull({tblTangNguoi_BangTinhTuoi.NAM_TUOI})" & _
                " and {tblTangNguoi_BangTinhTuoi.NAM_TUOI}" & _
                "<='" & Year(c1ddNAM_TUOI.Value) & _
                "' and ({tblTangNguoi_BangTinhTuoi.N1}>=" & c1nTUOI_TU.Value & _
                " and {tblTangNguoi_BangTinhTuoi.N1}<=" & c1nTUOI_DEN.Value & _
                ")"
            ' Tag is 0 when the field was cleared, so the department filter is added only for a
            ' non-zero Tag; the department compares against the field's text value in quotes.
            If DataHelper.GetValue(c1ddMA_BP1.Tag, 0) <> 0 Then
                _sofT = _sofT & " and {tblTangNguoi_BangTinhTuoi.MA_PHONG}='" & c1ddMA_BP1.Value.ToString & "'"
            End If
            If DataHelper.GetValue(c1ddMA_DT1.Tag, 0) <> 0 Then
                ' The employee filter appends the Tag itself, unquoted, so MA_NV is compared as a
                ' number.
                _sofT &= " and {tblTangNguoi_BangTinhTuoi.MA_NV}=" & c1ddMA_DT1.Tag
            End If
            ' Rows flagged NGHI_VIEC are always excluded.
            _sofT = _sofT & " and not {tblTangNguoi_BangTinhTuoi.NGHI_VIEC}"
            Dim rpt As New TELDARA.Report.Common.ReportsClass
            rpt.DefinitionFile = App.ReportFolder & "Report_NHANSU_THONGKE_THEODOTUOI.rpt"

            ' The radio choice sets the report Name; if neither is checked, Name keeps whatever
            ' value ReportsClass starts with.
            If rdENGLISH.Checked Then
                rpt.Name = "NhanSuThongKeTheoDoTuoiEN"
            End If
            If rdTIENG_VIET.Checked Then
                rpt.Name = "NhanSuThongKeTheoDoTuoi"
            End If
            rpt.Title = txtTITLE1.Text
            ' With ages 20 and 30, the subtitle reads "Từ tuổi 20 đến tuổi 30".
            rpt.varSubTitle = "Từ tuổi " & c1nTUOI_TU.Value & " đến tuổi " & c1nTUOI_DEN.Value
            rpt.ReportSource = _sofT
            ' The cursor is reset before the preview opens.
            Me.Cursor = Cursors.Default
            rpt.ShowPreview(Me)
        Catch ex As Exception
            ' On any error the cursor is restored first, and the message is shown through
            ' Fx.Alert.
            Me.Cursor = Cursors.Default
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub c1ddMA_BP1_ModalButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_BP1.ModalButtonClick
        Dim rpt As New TELDARA.Dictionary.BoPhanClass
        rpt.SelectList(Me, sender, BoPhanList, "BoPhanClass", "MA_BP", Nothing, False, 0)
    End Sub

    Private Sub c1ddMA_BP1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_BP1.Validated
        ' Clearing the text resets Tag to 0, which makes btnOK_Click skip the department filter.
        If sender.Text = "" Then
            sender.Tag = 0
            txtTEN_BP1.Text = ""
        End If
    End Sub

    Private Sub c1ddMA_BP1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_BP1.Validating
        ' An empty field skips the lookup. A code with no matching row cancels validation and
        ' keeps focus, with the error message suppressed.
        If sender.Text = "" Then Exit Sub
        Dim rpt As New TELDARA.Dictionary.BoPhanClass
        Dim Dr As DataRow = rpt.SelectList(Me, sender, BoPhanList, "BoPhanClass", "MA_BP", sender.Value, False, 0)
        If Not Dr Is Nothing Then
            txtTEN_BP1.Text = Dr("TEN_BP")
        Else
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
        End If
    End Sub

    Private Sub c1ddMA_DT1_ModalButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT1.ModalButtonClick
        Dim Rpt As New bit2NhanSuHoSo_Class
        Rpt.SelectList(Me, sender, DSNhanSuList, "bit2NhanSuHoSo_Class", "MA_NV", Nothing, False)
    End Sub

    Private Sub c1ddMA_DT1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT1.Validated
        ' Same reset as for the department field, so an empty employee field adds no MA_NV filter.
        If sender.Text = "" Then
            sender.Tag = 0
            txtTEN_DT1.Text = ""
        End If
    End Sub

    Private Sub c1ddMA_DT1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_DT1.Validating
        If sender.Text = "" Then Exit Sub
        Dim Rpt As New bit2NhanSuHoSo_Class
        ' A matching row fills the employee name from HO_TEN; a code with no match cancels
        ' validation.
        Dim Dr As DataRow = Rpt.SelectList(Me, sender, DSNhanSuList, "bit2NhanSuHoSo_Class", "MA_NV", sender.Value, False)
        If Not Dr Is Nothing Then
            txtTEN_DT1.Text = Dr("HO_TEN")
        Else
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
        End If
    End Sub

    Private Sub txtTITLE1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTITLE1.TextChanged
        ' Emptying the title puts the default text back, so the report title is never blank.
        If txtTITLE1.Text = "" Then txtTITLE1.Text = "Danh Sách Phòng Ban"
    End Sub

End Class
