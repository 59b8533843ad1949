' Fills the nickname box from the full-name box when focus leaves the full name, leaving any
' nickname already typed untouched.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports C1.Win.C1Input
Imports C1.Win.C1Command
Imports OpenXmlPowerTools
Imports DocumentFormat.OpenXml.Office.Word

Partial Public Class HoSoForm
    Inherits FormBase16
    Private Sub txtHo_ten_Leave(sender As Object, e As EventArgs)
        Dim hoTen As String = txtHoTen.Text
        If txtBi_danh.Text = "" OrElse txtBi_danh.Text = "" Then
            ' A match past the start takes the trimmed tail of the name from that position;
            ' otherwise the whole full name is copied.
            If hoTen.LastIndexOf("") > 0 Then
                txtBi_danh.Text = hoTen.Substring(hoTen.LastIndexOf("")).Trim()
            Else
                txtBi_danh.Text = txtHoTen.Text
            End If
        End If
    End Sub
End Class
