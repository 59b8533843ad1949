''' <summary>
''' Collects a date range and returns it through the dlgNgayThoiViec delegate, which the caller
''' assigns, before closing; the Boolean tells whether the user cancelled.
''' </summary>
Public Class DanhSachNghiViecReportForm
    Public Delegate Sub NgayThoiViec(ByVal dtTuNgay As Date, ByVal dtDenNgay As Date, ByVal bl As Boolean)

    ''' <summary>
    ''' Invoked without a Nothing check, so it must be set before any button is clicked.
    ''' </summary>
    Public dlgNgayThoiViec As NgayThoiViec
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' If only the end date is set, control falls to the start-date alert.
        If Not dtpTuNgay.ValueIsDbNull AndAlso Not dtpDenNgay.ValueIsDbNull Then
            dlgNgayThoiViec(CDate(dtpTuNgay.Value), CDate(dtpDenNgay.Value), False)
            Me.Close()
        ElseIf Not dtpTuNgay.ValueIsDbNull Then
            TELDARA.CoreLib.Fx.Alert("Chưa nhập ngày kết thúc", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        Else
            TELDARA.CoreLib.Fx.Alert("Chưa nhập ngày bắt đầu", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        dlgNgayThoiViec(Date.MinValue, Date.MinValue, True)
        Me.Close()
    End Sub
End Class
