' Moves c1gPSCT_DT's selection back to the first non-fixed column of the current row when an
' editable cell is entered after loading, in Mode 21 or 31; reloads employees through LoadNhanVien
' when cmbBoPhan's row changes.
Partial Class frmChitietphieuSPNhanvien
    Inherits TELDARA.CoreLib.FormBase16


#Region " Code do Form Designer sinh ra "
#End Region

    Private mIsLoaded As Boolean

    Private Sub CheckCurrentCell(ByVal sender As Object, ByVal e As System.EventArgs)
        If mIsLoaded Then
            If Me.Mode = 21 Or Me.Mode = 31 Then
                ' Skips the reselection when the grid has only fixed rows.
                If c1gPSCT_DT.Rows.Count > c1gPSCT_DT.Rows.Fixed Then
                    If sender.Cols(sender.Col).AllowEditing Then
                        c1gPSCT_DT.Select(c1gPSCT_DT.Row, c1gPSCT_DT.Cols.Fixed)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub BoPhanChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.Mode <> 0 Then
            If cmbBoPhan.SelectedRow IsNot Nothing Then
                LoadNhanVien(cmbBoPhan.SelectedRow("").ToString())
            End If
        End If
    End Sub

End Class
