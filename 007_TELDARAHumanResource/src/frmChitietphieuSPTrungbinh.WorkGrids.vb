' Handles events on two C1FlexGrid grids, GridWo and fGridWoCu. Edits on fGridWoCu recompute that
' row's DonGia, ThanhTien, DonGiaTB and ThanhTienTB through clsBitDonGiaCongDoan, then call
' TinhTong so the totals follow each row change. Ticking Chon in GridWo flags the row through
' IsRecieveRow. On both grids Ctrl+F8 deletes the current row after a Yes/No prompt whose default
' button is No. Rows with a RecID are hidden and marked Link -1, and a blank row is appended; rows
' without one are cleared in place.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Report
Imports TELDARA.CoreSystem.ControlExt
Partial Public Class frmChitietphieuSPTrungbinh
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Price lookup used by fGridWoCu_AfterEdit; it must be assigned before any product, step or
    ''' grade edit, since those calls go through it without a check.
    ''' </summary>
    Private clsBitDonGiaCongDoan As Bit1DongiaCongdoan_Class
    ''' <summary>
    ''' Gates the cursor reset in fGridWoCu_Enter.
    ''' </summary>
    Private isChange As Boolean


    Private Sub fGridWoCu_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The cursor moves to the first non-fixed column of the current row only when isChange is
        ' set, DrawMode is 21 or 31, the grid has data rows and the current row is visible.
        If isChange Then
            If Me.DrawMode = 21 Or Me.DrawMode = 31 Then
                If fGridWoCu.Rows.Count > fGridWoCu.Rows.Fixed Then
                    If sender.Rows(sender.Row).Visible Then
                        fGridWoCu.Select(fGridWoCu.Row, fGridWoCu.Cols.Fixed)
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub GridWo_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        Dim colName As String
        colName = sender.Cols(e.Col).Name.ToString()
        If colName = "Chon" Then
            ' Only ever sets the flag: a null or 0 IsRecieveRow becomes 1, and unticking Chon
            ' later leaves it at 1.
            If Nz(GridWo(e.Row, "IsRecieveRow"), 0) = 0 Then
                GridWo(e.Row, "IsRecieveRow") = 1
            End If
        End If
    End Sub
    Private Sub fGridWoCu_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        Dim colName As String
        colName = sender.Cols(e.Col).Name.ToString()
        Select Case colName
            Case "SanPham", "CongDoan", "Bac"
                ' Both SanPham and CongDoan must be filled before pricing. The lookups then read
                ' the codes from MaSanPham and MaCongDoan, and Bac falls back to 0.
                If Nz(fGridWoCu(e.Row, "SanPham"), "").ToString() = "" Then Exit Sub
                If Nz(fGridWoCu(e.Row, "CongDoan"), "").ToString() = "" Then Exit Sub
                fGridWoCu(e.Row, "DonGia") = clsBitDonGiaCongDoan.GetDonGia(fGridWoCu(e.Row, "MaSanPham"), fGridWoCu(e.Row, "MaCongDoan"), Nz(fGridWoCu(e.Row, "Bac"), 0))
                ' Math.Round with zero digits rounds halves to even: Soluong 3 at DonGia 2.5 gives
                ' 7.5, stored as 8, while 1 at 2.5 is stored as 2.
                fGridWoCu(e.Row, "ThanhTien") = Math.Round(Nz(fGridWoCu(e.Row, "Soluong"), 0) * Nz(fGridWoCu(e.Row, "DonGia"), 0), 0)
                fGridWoCu(e.Row, "DonGiaTB") = clsBitDonGiaCongDoan.GetDonGiaTB(fGridWoCu(e.Row, "MaSanPham"), fGridWoCu(e.Row, "MaCongDoan"))
                fGridWoCu(e.Row, "ThanhTienTB") = Math.Round(Nz(fGridWoCu(e.Row, "Soluong"), 0) * Nz(fGridWoCu(e.Row, "DonGiaTB"), 0), 0)
                TinhTong()
            ' Both amounts are recomputed here, although a DonGia edit alone changes only
            ' ThanhTien.
            Case "Soluong", "DonGia"
                fGridWoCu(e.Row, "ThanhTien") = Math.Round(Nz(fGridWoCu(e.Row, "Soluong"), 0) * Nz(fGridWoCu(e.Row, "DonGia"), 0), 0)
                fGridWoCu(e.Row, "ThanhTienTB") = Math.Round(Nz(fGridWoCu(e.Row, "Soluong"), 0) * Nz(fGridWoCu(e.Row, "DonGiaTB"), 0), 0)
                TinhTong()
            ' An average-price edit touches only ThanhTienTB before the totals are refreshed.
            Case "DonGiaTB"
                fGridWoCu(e.Row, "ThanhTienTB") = Math.Round(Nz(fGridWoCu(e.Row, "Soluong"), 0) * Nz(fGridWoCu(e.Row, "DonGiaTB"), 0), 0)
                TinhTong()
        End Select
    End Sub
    Private Sub GridWo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If GridWo.Rows.Count > GridWo.Rows.Fixed Then
            If IsCheckRowEdit() Then
                If e.Control Then
                    If e.KeyCode = Keys.F8 Then
                        If MsgBoxEx("Bạn có muốn xóa dòng này không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Thông báo", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            ' A row with a RecID is hidden and tagged Link -1 instead of being
                            ' removed. A blank row with Link 0 is appended and selected at the
                            ' second non-fixed column, so the number of visible rows stays the
                            ' same.
                            If Nz(GridWo(GridWo.Row, "RecID"), 0) <> 0 Then
                                GridWo(GridWo.Row, "Link") = -1
                                GridWo.Rows(GridWo.Row).Visible = False
                                GridWo.Rows.Add()
                                GridWo(GridWo.Rows.Count - 1, "Link") = 0
                                GridWo.Select(GridWo.Rows.Count - 1, GridWo.Cols.Fixed + 1)
                            Else
                                ' A row without a RecID has its data and style wiped, and it is
                                ' reset to Link 0 in its place.
                                GridWo.Rows(GridWo.Row).Clear(ClearFlags.All)
                                GridWo(GridWo.Row, "Link") = 0
                                GridWo.Select(GridWo.Row, GridWo.Cols.Fixed + 1)
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same Ctrl+F8 deletion as GridWo_KeyDown, applied to fGridWoCu.
    ''' </summary>
    Private Sub fGridWoCu_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If fGridWoCu.Rows.Count > fGridWoCu.Rows.Fixed Then
            If IsCheckRowEdit() Then
                If e.Control Then
                    If e.KeyCode = Keys.F8 Then
                        If MsgBoxEx("Bạn có muốn xóa dòng này không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Thông báo", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            If Nz(fGridWoCu(fGridWoCu.Row, "RecID"), 0) <> 0 Then
                                fGridWoCu(fGridWoCu.Row, "Link") = -1
                                fGridWoCu.Rows(fGridWoCu.Row).Visible = False
                                fGridWoCu.Rows.Add()
                                fGridWoCu(fGridWoCu.Rows.Count - 1, "Link") = 0
                                fGridWoCu.Select(fGridWoCu.Rows.Count - 1, fGridWoCu.Cols.Fixed + 1)
                            Else
                                fGridWoCu.Rows(fGridWoCu.Row).Clear(ClearFlags.All)
                                fGridWoCu(fGridWoCu.Row, "Link") = 0
                                fGridWoCu.Select(fGridWoCu.Row, fGridWoCu.Cols.Fixed + 1)
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
