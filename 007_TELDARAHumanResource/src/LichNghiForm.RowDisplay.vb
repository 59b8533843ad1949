' When the grid's current row changes, the form resets its editor and copies that row's values
' into the text boxes, the repeat-mode radio buttons, the active checkbox and a color swatch
' parsed from a comma-separated string. The color button lets the user pick a new swatch color.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreLib


Partial Public Class LichNghiForm
   Inherits TELDARA.CoreLib.FormBase16

   Private Sub c1gLich_Nghi_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flx1.RowColChange
      Dim o As String
      Dim s As String()

      ' Reset is called before the row check, so it runs even when the grid holds one row and
      ' nothing else gets filled.
      Reset()

      If flx1.Rows.Count > 1 Then
         fOBJ.ID_LICHNGHI = CInt(IsNull(flx1(flx1.Row, "ID_LICHNGHI"), 0))
         txtMA_LICH_NGHI.Text = flx1(flx1.Row, "MA_LICHNGHI").ToString()
         txtTEN_LICH_NGHI.Text = flx1(flx1.Row, "TEN_LICHNGHI").ToString()
         C1dNGAY.Value = flx1(flx1.Row, "NGAY_NGHI")
         c1nHS_LUONG.Value = flx1(flx1.Row, "HESO_CONG")
         txtDIEN_GIAI.Text = CStr(flx1(flx1.Row, "DIEN_GIAI"))

         If flx1(flx1.Row, "LAP_NGAY") = True Then
            rdLAP_NGAY.Checked = True
         Else
            rdLAP_NGAY.Checked = False
         End If

         If flx1(flx1.Row, "LAP_THU") = True Then
            rdLAP_THU.Checked = True
         Else
            rdLAP_THU.Checked = False
         End If

         If flx1(flx1.Row, "LAP_THANG") = True Then
            rdLAP_THANG.Checked = True
         Else
            rdLAP_THANG.Checked = False
         End If

         If flx1(flx1.Row, "LAP_NAM") = True Then
            rdLAP_NAM.Checked = True
         Else
            rdLAP_NAM.Checked = False
         End If

         If flx1(flx1.Row, "AP_DUNG") = True Then
            chkAP_DUNG.Checked = True
         Else
            chkAP_DUNG.Checked = False
         End If

         o = flx1(flx1.Row, "RGB_COLOR").ToString()

         If o = "" Then
            lblColor.BackColor = Color.White
         Else
            ' "255,10,20,30" splits into four parts read as alpha, red, green, blue; "10,20,30"
            ' gives an opaque color; fewer parts give white.
            s = o.Split(New Char() {","c})
            If s.Length >= 4 Then
               lblColor.BackColor = Color.FromArgb(CInt(s(0)), CInt(s(1)), CInt(s(2)), CInt(s(3)))
            ElseIf s.Length >= 3 Then
               lblColor.BackColor = Color.FromArgb(CInt(s(0)), CInt(s(1)), CInt(s(2)))
            Else
               lblColor.BackColor = Color.White
            End If
         End If
      End If

      ' Grid editing and adding are switched off after every row change, whichever branch ran.
      flx1.AllowEditing = False
      flx1.AllowAddNew = False
   End Sub

   Private Sub btnColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnColor.Click
      If ColorDialog1.ShowDialog() = DialogResult.OK Then
         ' Cancelling the dialog leaves the previous swatch color.
         lblColor.BackColor = ColorDialog1.Color
      End If
   End Sub

End Class
