' Holds the menu and button handlers of the payroll form, which share its private fields. One
' opens the salary formula dialog. The other builds a salary report for the chosen period range.
' The report handler uses intSoDong as its gate and replaces oCongThuc each time it runs.
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports C1.Win.C1Command
Imports C1.Win.C1Report
Imports TELDARA.Dictionary
Imports TELDARA.OpenXML
Partial Public Class frmBangLuong : Inherits FormBase16
    Private oTyGia As bit1TyGia
    Private oBoPhan As TELDARA.Dictionary.BoPhanClass
    Private oCongThuc As bit1CongThucTinhLuong_Class
    Private dtData As DataTable
    Private intSoDong As Integer
    Private blnLoaded As Boolean

    Private Sub mnuCongthucluong_Click(ByVal e As Object, ByVal i As EventArgs)
        Dim obj As New frmCONG_THUC_LUONG
        ' The dialog gets a reference back to this form through frmActiv, which is set before the
        ' dialog is shown so it is already available while the dialog runs.
        CType(obj, frmCONG_THUC_LUONG).frmActiv = Me
        ShowFormDiaLog(obj)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnXemBang_eRequest_Click(sender As System.Object, e As System.EventArgs)
        ' The report opens only when intSoDong is above zero. At zero or below, the click does
        ' nothing and shows no message.
        If intSoDong > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Dim frm1 As New frmBaoCao1
            ' Each click creates a new formula object in oCongThuc, and the data it loads becomes
            ' the report's source.
            oCongThuc = New bit1CongThucTinhLuong_Class
            frm1.strDataSource = oCongThuc.LoadData_tinhluong(0, 0, 0)
            ' The report title joins the values of the start and end period pickers.
            frm1.Tieude = "Bảng Lương Từ Tháng " & Me.dtPeriod0.Value & " Đến Tháng " & Me.dtPeriod1.Value
            frm1.Loai_bao_cao = ""
            frm1.Show()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub frmBangLuong_KeyPress(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    End Sub

    Private Sub frmBangLuong_Paint(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    End Sub
End Class
