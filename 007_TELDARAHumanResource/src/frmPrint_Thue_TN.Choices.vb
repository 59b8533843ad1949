' Drives the choices on a print form: a department grid whose "Chon" column marks the chosen rows,
' and check boxes that each store a print type code in loaiIn. The department handlers tick or
' clear every row. When a row's choice is committed, its child rows (those whose ParentRow equals
' its index) follow it and are locked or unlocked.
Imports TELDARA.Controls
Imports TELDARA.Extensions
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid

Partial Public Class frmPrint_Thue_TN
    Inherits CoreLib.FormBase16

    ''' <summary>
    ''' Print type code from 1 to 7. The most recently checked box sets it, unchecking leaves it as
    ''' it is, and it stays 0 until a box is checked.
    ''' </summary>
    Private loaiIn As Integer

#Region "Chon phong ban"
    ''' <summary>
    ''' Clears "Chon" on every row and does nothing on an empty grid.
    ''' </summary>
    Private Sub DongPhongBan(sender As Object, e As EventArgs)
        If C1Bo_Phan.Rows.Count > 0 Then
            For i = 0 To C1Bo_Phan.Rows.Count - 1
                C1Bo_Phan.Rows(i)("Chon") = 0
            Next
        End If
    End Sub

    Private Sub MoPhongBan(sender As Object, e As EventArgs)
        If C1Bo_Phan.Rows.Count > 0 Then
            For i = 0 To C1Bo_Phan.Rows.Count - 1
                C1Bo_Phan.Rows(i)("Chon") = 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Scans only the rows below the current row and matches direct children only, so grandchildren
    ''' are not reached through their parent.
    ''' </summary>
    Private Sub HoanThanhChon(sender As Object, e As EventArgs)
        Dim s, o As Integer
        With C1Bo_Phan
            If .Row < 0 Then Exit Sub
            If .Rows(.Row)("Chon") = True Then
                s = .Row
                o = .Row
                Do While o < .Rows.Count - 1
                    o = o + 1
                    ' A ParentRow of 0 counts as no parent, so row 0 never passes its choice down.
                    ' For example, checking row 3 ticks and locks each later row whose ParentRow
                    ' is 3.
                    If CInt(.Rows(o)("ParentRow")) > 0 And CInt(.Rows(o)("ParentRow")) = s Then
                        .Rows(o)("Chon") = 1
                        .Rows(o).AllowEditing = False
                    End If
                Loop
            Else
                ' Unchecking makes the children editable again but keeps their ticks.
                s = .Row
                o = .Row
                Do While o < .Rows.Count - 1
                    o = o + 1
                    If CInt(.Rows(o)("ParentRow")) > 0 And CInt(.Rows(o)("ParentRow")) = s Then
                        .Rows(o).AllowEditing = True
                    End If
                Loop
            End If
        End With
    End Sub
#End Region

#Region "Huong lam"
    Private Sub chkThue_CheckedChanged(sender As Object, e As EventArgs) Handles chkThue.CheckedChanged
        If chkThue.Checked Then loaiIn = 1
    End Sub

    Private Sub ChkLuong_CheckedChanged(sender As Object, e As EventArgs) Handles ChkLuong.CheckedChanged
        If ChkLuong.Checked Then loaiIn = 2
    End Sub

    Private Sub ChkPhep_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPhep.CheckedChanged
        If ChkPhep.Checked Then loaiIn = 3
    End Sub

    Private Sub ChkChitiet_CheckedChanged(sender As Object, e As EventArgs) Handles ChkChitiet.CheckedChanged
        If ChkChitiet.Checked Then loaiIn = 4
    End Sub

    Private Sub ChkTonghop_CheckedChanged(sender As Object, e As EventArgs) Handles ChkTonghop.CheckedChanged
        If ChkTonghop.Checked Then loaiIn = 5
    End Sub

    Private Sub ChkLCB_CheckedChanged(sender As Object, e As EventArgs) Handles ChkLCB.CheckedChanged
        If ChkLCB.Checked Then loaiIn = 6
    End Sub

    Private Sub ChkTong_hop_chi_phi_CheckedChanged(sender As Object, e As EventArgs) Handles ChkTong_hop_chi_phi.CheckedChanged
        If ChkTong_hop_chi_phi.Checked Then loaiIn = 7
    End Sub
#End Region
End Class
