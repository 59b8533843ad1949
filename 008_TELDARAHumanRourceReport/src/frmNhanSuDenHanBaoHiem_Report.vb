' A filter form that gathers a date range, a contract type, an optional department and group, a
' language and a title, then opens a report preview. The three lookup boxes follow one pattern:
' the modal button opens a selection list, Validating looks up the typed code and fills the name
' boxes, and Validated clears the names and resets Tag to 0 once the code is emptied. btnOK_Click
' reads those Tags to decide which segments go into the report source string. Escape and F12 route
' to the Close and OK handlers.
Imports TELDARA.CoreLib
Imports C1.Win.C1Input
Imports TELDARA.Report.Common
Imports TELDARA.Extensions.DataHelper
Public Class frmNhanSuDenHanBaoHiem_Report
    ''' <summary>
    ''' Each table is passed to SelectList by both the modal-button and the Validating handler of
    ''' its lookup box, so both handlers share it.
    ''' </summary>
    Dim dtBOPHAN, dtTAPDOAN, dtLoaiHopDong As DataTable
    ''' <summary>
    ''' Escape and F12 call the button handlers directly, so the keyboard behaves exactly like the
    ''' clicks. Every other key goes to Fx.HandleNextTAB.
    ''' </summary>
    Private Sub frmHoSoNhanSu_KhaiMoiHopDong_Report_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnClose_Click(btnClose, e)
        ElseIf e.KeyCode = Keys.F12 Then
            btnOK_Click(btnOK, e)
        Else
            Fx.HandleNextTAB(Me, e)
        End If
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The date defaults and the Vietnamese language choice are applied on Shown, so they are
        ' in place before any input.
        Fx.SetDateDefault(C1dTU_NGAY, c1dDEN_NGAY)
        rdTIENG_VIET.Checked = True
    End Sub

    Private Sub c1ddBO_PHAN_ModalButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddBO_PHAN.ModalButtonClick
        Dim objBoPhanUTI As New TELDARA.Dictionary.BoPhanClass
        objBoPhanUTI.SelectList(Me, sender, dtBOPHAN, "DM_BO_PHAN", "MA_BP", Nothing, False, 0)
    End Sub

    Private Sub c1ddBO_PHAN_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddBO_PHAN.Validated
        ' Clearing the code sets Tag to 0, which btnOK_Click reads as "no department chosen". The
        ' stale name is also removed.
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_BP.Text = ""
        End If
    End Sub

    Private Sub c1ddBO_PHAN_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddBO_PHAN.Validating
        ' An empty box skips the lookup so the field can be left blank. Validated then resets it.
        If sender.Text = "" Then Exit Sub
        Dim objBoPhanUTI As New TELDARA.Dictionary.BoPhanClass
        Dim drBinary As DataRow = objBoPhanUTI.SelectList(Me, sender, dtBOPHAN, "DM_BO_PHAN", "MA_BP", sender.Value, False, 0)
        ' When no row matches, cancelling keeps focus in the box. The control's own error message
        ' is suppressed.
        If drBinary Is Nothing Then
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
            Exit Sub
        End If
        Me.txtTEN_BP.Text = drBinary("TEN_BP")
    End Sub

    Private Sub c1ddDT_ModalButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddDT.ModalButtonClick
        Dim objTapDoanUTI As New bit2NhanSuHoSo_Class
        objTapDoanUTI.SelectList(Me, sender, dtTAPDOAN, "DM_TAP_DOAN", "MA_DT", Nothing, False)
    End Sub

    Private Sub c1ddDT_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddDT.Validated
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_DT.Text = ""
        End If
    End Sub

    Private Sub c1ddDT_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddDT.Validating
        ' Same flow as the department box, using the group table and the TEN_DT column.
        If sender.Text = "" Then Exit Sub
        Dim objTapDoanUTI As New bit2NhanSuHoSo_Class
        Dim drTapDoan As DataRow = objTapDoanUTI.SelectList(Me, sender, dtTAPDOAN, "DM_TAP_DOAN", "MA_DT", sender.Value, False)
        If drTapDoan Is Nothing Then
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
            Exit Sub
        End If
        Me.txtTEN_DT.Text = drTapDoan("TEN_DT")
    End Sub

    Private Sub c1ddLOAI_HOP_DONG_ModalButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddLOAI_HOP_DONG.ModalButtonClick
        Dim objLoaiHopDongUTI As New bit1LoaiHopDong_Class
        objLoaiHopDongUTI.SelectList(Me, sender, dtLoaiHopDong, "DM_LOAI_HOP_DONG", "MA_LOAI_HD", Nothing, False)
    End Sub

    Private Sub c1ddLOAI_HOP_DONG_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddLOAI_HOP_DONG.Validated
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_LOAI_HD.Text = ""
            Me.txtTHOI_GIAN_HD.Text = ""
        End If
    End Sub

    Private Sub c1ddLOAI_HOP_DONG_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddLOAI_HOP_DONG.Validating
        ' Both the name and the duration boxes come from the matched contract-type row. Validated
        ' clears both together.
        If sender.Text = "" Then Exit Sub
        Dim objLoaiHopDongUTI As New bit1LoaiHopDong_Class
        Dim drLoaiHopDong As DataRow = objLoaiHopDongUTI.SelectList(Me, sender, dtLoaiHopDong, "DM_LOAI_HOP_DONG", "MA_LOAI_HD", sender.Value, False)
        If drLoaiHopDong Is Nothing Then
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
            Exit Sub
        End If
        Me.txtTEN_LOAI_HD.Text = drLoaiHopDong("TEN_LOAI_HD")
        Me.txtTHOI_GIAN_HD.Text = drLoaiHopDong("THOI_GIAN_HD")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            Me.Cursor = Cursors.WaitCursor
            Dim varTU_NGAY As String = ""
            ' Segments are appended in a fixed order: the two dates, then the contract type, which
            ' has no Tag check and is always added. Department and group follow only when chosen,
            ' but an empty department segment is kept when a group is chosen so the group stays in place.
            varTU_NGAY = Fx.CrystalDate(C1dTU_NGAY.Value) & Fx.CrystalDate(c1dDEN_NGAY.Value) & "" & "_" & c1ddLOAI_HOP_DONG.Value.ToString() & ""
            ' Example with contract "HD1" and a group "G1" but no department: the string becomes
            ' "<dates>_HD1__G1", keeping an empty department slot. With both chosen it is
            ' "<dates>_HD1_<dept>_G1". With neither it is "<dates>_HD1".
            If GetValue(c1ddBO_PHAN.Tag, 0) <> 0 Then
                varTU_NGAY = varTU_NGAY & "_" & c1ddBO_PHAN.Value.ToString() & ""
            ElseIf GetValue(c1ddDT.Tag, 0) <> 0 Then
                varTU_NGAY = varTU_NGAY & "_" & ""
            End If
            If GetValue(c1ddDT.Tag, 0) <> 0 Then
                varTU_NGAY = varTU_NGAY & "_" & c1ddDT.Value.ToString() & ""
            End If
            Dim repInfo As New TELDARA.Report.Common.ReportsClass
            ' Both languages share one definition file, and Name picks the variant. If neither
            ' radio is checked, Name is not assigned here.
            repInfo.DefinitionFile = App.ReportFolder & "rptDanhSachNhanSuDenHanHopDong.rpt"
            If rdENGLISH.Checked Then
                repInfo.Name = "rptDanhSachNhanSuDenHanHopDong_EN"
            End If
            If rdTIENG_VIET.Checked Then
                repInfo.Name = "rptDanhSachNhanSuDenHanHopDong"
            End If
            repInfo.Title = txtTEN_BC.Text
            ' CDate throws if a date box holds no convertible value. The Catch block then restores
            ' the cursor and shows the message.
            repInfo.varTU_NGAY = CDate(C1dTU_NGAY.Value)
            repInfo.varDEN_NGAY = CDate(c1dDEN_NGAY.Value)
            repInfo.ReportSource = varTU_NGAY
            ' The cursor is reset before ShowPreview so the preview does not open under the wait
            ' cursor.
            Me.Cursor = Cursors.Default
            repInfo.ShowPreview(Me)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    Private Sub txtTEN_BC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTEN_BC.TextChanged
        ' Clearing the title refills the default text, so the Title handed to the report never
        ' comes from an emptied box.
        If txtTEN_BC.Text.Equals("") Then
            txtTEN_BC.Text = "Danh sách nhân viên đến hạn bảo hiểm"
        End If
    End Sub
End Class
