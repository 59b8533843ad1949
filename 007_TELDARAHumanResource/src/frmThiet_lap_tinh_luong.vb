' Lets the user choose a month and year for the period, prefilling both from today's date when the
' form is shown. Accepting refuses any period later than the current month and focuses the field
' at fault; otherwise it stores month and year in the shared OpsionGlobalVar instance and closes
' the form.
Imports TELDARA.CoreLib

Public Class frmThiet_lap_tinh_luong
    Private dt As DataTable

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub frmThiet_lap_tinh_luong_Shown(ByVal e As Object, ByVal i As System.EventArgs) Handles Me.Shown
        DomainThang.Text = Today.Month
        DomainNam.Text = Today.Year
    End Sub

    Private Sub frmThiet_lap_tinh_luong_Paint(ByVal e As Object, ByVal i As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub

    Private Sub frmThiet_lap_tinh_luong_KeyDown(ByVal e As Object, ByVal i As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F12 and Escape call the button handlers directly, passing the key event arguments as
        ' their EventArgs.
        Select Case i.KeyCode
            Case Keys.F12 : BtnChap_nhan_Click(BtnChap_nhan, i)
            Case Keys.Escape : BtnHuy_bo_Click(BtnHuy_bo, i)

        End Select
    End Sub

    Private Sub BtnChap_nhan_Click(ByVal e As Object, ByVal i As System.EventArgs) Handles BtnChap_nhan.Click
        If CInt(DomainNam.Text) <= Today.Year Then
            ' When today is in month 3, month 5 of the current year is refused here, while month 5
            ' of an earlier year passes.
            If CInt(DomainNam.Text) = Today.Year And CInt(DomainThang.Text) > Today.Month Then
                Fx.ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                DomainThang.Focus()
                Exit Sub
            End If
            ' The shared period is only written once both checks have passed.
            OpsionGlobalVar.Instance.CurrenPeriod_MM = CInt(DomainThang.Text)
            OpsionGlobalVar.Instance.CurrenPeriod_YYYY = CInt(DomainNam.Text)
        Else
            Fx.ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            DomainNam.Focus()
            Exit Sub
        End If
        ' A successful accept ends by reusing the cancel handler, which closes the form.
        BtnHuy_bo_Click(BtnHuy_bo, i)

    End Sub

    Private Sub BtnHuy_bo_Click(ByVal e As Object, ByVal i As System.EventArgs) Handles BtnHuy_bo.Click
        Me.Close()
    End Sub
End Class
