Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreLib


Partial Public Class LichNghiForm
   Inherits TELDARA.CoreLib.FormBase16

   Private Sub c1gLich_Nghi_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1gLich_Nghi.RowColChange
      Dim o As String
      Dim s As String()

      ' Reset runs first, so with no data rows the fields keep what Reset leaves, not the previous
      ' row's values.
      Reset()

      ' More than one row means there is at least one row past the first.
      If c1gLich_Nghi.Rows.Count > 1 Then
         fOBJ.ID = CInt(IsNull(c1gLich_Nghi(c1gLich_Nghi.Row, ""), 0))
         txtMA_LICH_NGHI.Text = c1gLich_Nghi(c1gLich_Nghi.Row, "").ToString()
         txtTEN_LICH_NGHI.Text = c1gLich_Nghi(c1gLich_Nghi.Row, "").ToString()
         C1dNGAY.Value = c1gLich_Nghi(c1gLich_Nghi.Row, "")
         c1nHS_LUONG.Value = c1gLich_Nghi(c1gLich_Nghi.Row, "")
         txtDIEN_GIAI.Text = CStr(c1gLich_Nghi(c1gLich_Nghi.Row, ""))

         If c1gLich_Nghi(c1gLich_Nghi.Row, "") = True Then
            rdLAP_NGAY.Checked = True
         Else
            rdLAP_NGAY.Checked = False
         End If

         If c1gLich_Nghi(c1gLich_Nghi.Row, "") = True Then
            rdLAP_THU.Checked = True
         Else
            rdLAP_THU.Checked = False
         End If

         If c1gLich_Nghi(c1gLich_Nghi.Row, "") = True Then
            rdLAP_THANG.Checked = True
         Else
            rdLAP_THANG.Checked = False
         End If

         If c1gLich_Nghi(c1gLich_Nghi.Row, "") = True Then
            rdLAP_NAM.Checked = True
         Else
            rdLAP_NAM.Checked = False
         End If

         If c1gLich_Nghi(c1gLich_Nghi.Row, "") = True Then
            chkAP_DUNG.Checked = True
         Else
            chkAP_DUNG.Checked = False
         End If

         o = c1gLich_Nghi(c1gLich_Nghi.Row, "").ToString()

         ' An empty colour string shows white.
         If o = "" Then
            lblColor.BackColor = Color.White
         Else
            ' Four parts are read as A,R,G,B and three as opaque R,G,B. For example, "255,0,128,0"
            ' gives opaque green. Parts past the fourth are ignored. A non-numeric part or a value
            ' outside 0–255 throws.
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

      ' The grid stays read-only after every row change.
      c1gLich_Nghi.AllowEditing = False
      c1gLich_Nghi.AllowAddNew = False
   End Sub

   Private Sub btnColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnColor.Click
      ' Cancelling keeps the current colour.
      If ColorDialog1.ShowDialog() = DialogResult.OK Then
         lblColor.BackColor = ColorDialog1.Color
      End If
   End Sub

End Class
