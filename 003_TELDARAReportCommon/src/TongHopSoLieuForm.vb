' Lets the user tick units and run period-end closing for them. When shown, the form takes its
' date range from the current report period and binds a units table with a tick column. The
' calculate button walks the ticked rows of that same table, then runs one stored procedure.
Imports TELDARA.CoreLib

Public Class TongHopSoLieuForm
    
#Region "Khai báo biến"
    ''' <summary>
    ''' Units table bound to c1gDonVi; its CHON column holds the user's ticks.
    ''' </summary>
    Private m_dtDV As DataTable
#End Region

    Sub loadDonVi()
        m_dtDV = _
          Db.LoadTable("SELECT CAST(1 As BIT) as CHON,* FROM bit1DonVi", False)
        c1gDonVi.DataSource = m_dtDV
        c1gDonVi.RestoreCaption(Nothing, AutoSizeModeEnum.Default)
    End Sub


    Private Sub frmTongHopSoLieu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        '1. Prepare data
        c1dTU_NGAY.Value = TELDARA.CoreSystem.KyBaoCao.TU_NGAY
        c1dDEN_NGAY.Value = TELDARA.CoreSystem.KyBaoCao.DEN_NGAY
        '2. Init form
        c1gDonVi.BackupCaption()
        loadDonVi()
        '3. Set busy to false
        IsBusy = False
    End Sub

    Private Sub frmTongHopSoLieu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ActionHelp()
            Exit Sub
        End If
        ' F2, F3 and F4 are ignored; F12 runs calculate only when its button is visible and
        ' enabled, Escape closes the form, and any other key goes to HandleNextTAB.
        If Not (e.KeyCode = Keys.F4 Or _
                e.KeyCode = Keys.F3 Or _
                e.KeyCode = Keys.F2) Then
            If e.KeyCode = Keys.F12 Then
                If (btnCalculate.Visible And btnCalculate.Enabled) Then
                    btnCalculate_Click(btnCalculate, e)
                End If
                Exit Sub
            End If
            '3 Thoat khoi form
            If e.KeyCode = Keys.Escape Then
                btnClose_Click(btnClose, e)
                Exit Sub
            End If
            Dialogs.HandleNextTAB(sender, e)
        End If
    End Sub

#Region "BUTTON"

    ''' <summary>
    ''' Closes the ticked units' account balances (Số dư tài khoản) and stock (Hàng tồn kho) at the
    ''' period's end, as the accounting-period form's closing does, then marks the periods whose end
    ''' now holds closing data.
    ''' </summary>
    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim kyKeToan As New TELDARA.Dictionary.KyKeToanClass
            For Each row As DataRow In m_dtDV.Select("CHON = 1")
                ' chkCheckAll gates the account closing and CheckBox1 the stock closing; with
                ' neither ticked, no unit is closed but the stored procedure still runs.
                If chkCheckAll.Checked Then kyKeToan.ChotCuoiKyTaiKhoan(c1dDEN_NGAY.Value, row("ID_DV"), "")
                If CheckBox1.Checked Then kyKeToan.ChotCuoiKyKho(c1dDEN_NGAY.Value, row("ID_DV"), 0, 0)
            Next
            Db.ExecuteSP("spKyKeToan___Update_DA_CHOT", False)
            Fx.Alert("Đã thực hiện lệnh.", , , System.Drawing.ContentAlignment.MiddleLeft)
        Catch ex As Exception
            ' An exception from any unit ends the loop there, so later units and the stored
            ' procedure are skipped.
            Fx.ThongBao(ex.Message, , , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

End Class
