Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.ExcelHelper
Imports TELDARA.Report.Common
Imports C1.Win.C1Report
Imports TELDARA.Extensions

Partial Public Class frmBangLuong
    Inherits TELDARA.CoreLib.FormBase16

    Private Sub BtnIn_Click(sender As Object, e As EventArgs) Handles BtnIn.Click

    End Sub

    ''' <summary>
    ''' Close raises FormClosing, where a handler may still cancel it; a form opened with Show is
    ''' also disposed, so it must not be reused afterwards.
    ''' </summary>
    Private Sub BtnThoat_Click(sender As Object, e As EventArgs) Handles BtnThoat.Click
        Me.Close()
    End Sub

    Private Sub BtnTinh_BP_Click(sender As Object, e As EventArgs) Handles BtnTinh_BP.Click

    End Sub

#Region "Event_Net"

    Private Sub BindingClick_btnNet()

    End Sub

#End Region


#Region "Initialization component"

    Private Sub khoitaoBtn()


    End Sub

    ''' <summary>
    ''' Styles only the status label, so it has to run after lblTrangThai has been assigned; called
    ''' while that field is still Nothing, the property access throws a NullReferenceException.
    ''' </summary>
    Private Sub khoitaoLbl()
        ' The red colour stays until some later code sets ForeColor again, because the last
        ' assignment wins.
        Me.lblTrangThai.ForeColor = Color.Red
    End Sub

#End Region

    Private Sub InitializeComponent()
        '
        'frmBangLuong
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1890, 1022)
        Me.Controls.Add(Me.C1SplitContainer_GiaoNhan)
        Me.Controls.Add(Me.C1SplitContainer_BoMon)
        Me.Controls.Add(Me.C1SplitContainer_ND)
        Me.Controls.Add(Me.C1SplitContainer_NV)
        Me.Controls.Add(Me.TabPanelTopControl)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "frmBangLuong"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bảng lương"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
