' Fills a department grid when the form is shown and lets the user tick departments and pick a
' month range and a year. Print first validates through KiemTraBP, then joins the ticked
' department names into one string and opens frmBaoCao1 with it as the "CPL_Bo_phan" report. The
' Ma_Bp column holds each row's tick. Select-all, clear-all and the grid click handler all change
' that column, and the click handler also ticks and locks dependent rows.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Public Class frmChiPhiLuong_BP

    Private _dt As DataTable
    Private _biz1 As New BoPhanClass

    Private Sub frmChiPhiLuong_BP_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim row As C1.Win.C1FlexGrid.Row
        cmbTuThang.Text = "1"
        cmbDenthang.Text = "1"
        cmbNam.Text = ""
        _biz1 = New BoPhanClass
        _dt = _biz1.LoadTable()
        If _dt.Rows.Count > 0 Then
            ' The grid is sized to the table, so grid row i is filled from table row i, one to
            ' one.
            C1Bo_Phan.Rows.Count = _dt.Rows.Count
            For i As Integer = 0 To _dt.Rows.Count - 1
                row = C1Bo_Phan.Rows(i)
                row("Ten_Bp") = _dt.Rows(i)("Ten_Bp").ToString
                row("") = _dt.Rows(i)("").ToString
                If _dt.Rows(i)("") = 0 Then
                    row("") = _dt.Rows(i)("").ToString
                Else
                    row("") = "" & _dt.Rows(i)("").ToString
                End If
                row = Nothing
            Next i
        End If
    End Sub

    Private Sub frmChiPhiLuong_BP_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub
    Private Sub frmChiPhiLuong_BP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' F12 runs the same path as the print button and Escape closes the form. Any other key
            ' goes to Fx.HandleNextTAB for field navigation.
            Case Keys.F12
                BtnIn_Click(Me.BtnIn, e)
            Case Keys.Escape
                BtnDong_Click(Me.BtnDong, e)
            Case Else
                Fx.HandleNextTAB(CType(sender, Form), e)
        End Select
    End Sub

    Private Sub BtnDong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDong.Click
        Close()
    End Sub

    Private Sub BtnIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnIn.Click
        Dim dieukien As String
        Dim strQuery As String
        Dim strFilter As String
        Dim strTail As String
        dieukien = ""
        ''Kiem tra bo phan
        If KiemTraBP() = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        With C1Bo_Phan
            If .Rows.Count > 0 Then
                For i As Integer = 0 To .Rows.Count - 1
                    ' A row counts as chosen when its Ma_Bp cell compares equal to True. The
                    ' select buttons store 1 or 0 there.
                    If .Rows(i)("Ma_Bp") = True Then
                        ' Each name gets a "; " separator in front, so ticking A and B gives "; A;
                        ' B", with a leading separator.
                        dieukien = dieukien & "; " & .Rows(i)("Ten_Bp")
                    End If
                Next i
            End If
        End With
        strQuery = ""
        ' CInt then CStr normalises the month and year text, so "03" becomes "3". Non-numeric text
        ' would throw here, and KiemTraBP does not check for it.
        strFilter = "" & CStr(CInt(cmbDenthang.Text)) & "" & CStr(CInt(cmbTuThang.Text)) & "" & CStr(CInt(cmbNam.Text)) & "" & dieukien & ""
        strTail = ""
        With New frmBaoCao1
            .strDataSource = strQuery & strFilter & strTail
            .tuthang = cmbTuThang.Text
            .denthang = cmbDenthang.Text
            .nam = cmbNam.Text
            .Loai_bao_cao = "CPL_Bo_phan"
            ' Show is non-modal and returns at once, so the cursor is reset right after the report
            ' form opens.
            .Show()
        End With
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Btnkhong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btnkhong.Click
        If C1Bo_Phan.Rows.Count > 0 Then
            For i As Integer = 0 To C1Bo_Phan.Rows.Count - 1
                ' Clears every tick. Rows that were locked stay locked, because AllowEditing is
                ' not touched.
                C1Bo_Phan.Rows(i)("Ma_Bp") = 0
            Next
        End If
    End Sub

    Private Sub BtnChon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnChon.Click
        If C1Bo_Phan.Rows.Count > 0 Then
            For i As Integer = 0 To C1Bo_Phan.Rows.Count - 1
                C1Bo_Phan.Rows(i)("Ma_Bp") = 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Starts True and jumps to Err1 to return False as soon as any of the three combos is empty. A
    ''' runtime error instead goes to Err and only shows a message.
    ''' </summary>
    Private Function CheckCtrlFilter() As Boolean
        On Error GoTo Err
        CheckCtrlFilter = True
        If Me.cmbTuThang.Text = "" Then GoTo Err1
        If Me.cmbDenthang.Text = "" Then GoTo Err1
        If Me.cmbNam.Text = "" Then GoTo Err1
        Exit Function
Err1:
        CheckCtrlFilter = False
        Exit Function
Err:
        MsgBox("Loi kiem tra")
    End Function
    Private Function KiemTraBP() As Boolean
        Dim dem As Integer
        dem = 0
        ' The checks run in a fixed order: months, then year, then month order, then the
        ' department count. Only the first failure is reported, and it moves focus to the related
        ' combo.
        If cmbTuThang.Text = "" Or cmbDenthang.Text = "" Then
            Fx.ThongBao("Chưa chọn tháng lương.", MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, "", eDefaultButton.First)
            cmbTuThang.Focus()
            KiemTraBP = False
            Exit Function
        End If
        If cmbNam.Text = "" Then
            Fx.ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, "", eDefaultButton.First)
            cmbNam.Focus()
            KiemTraBP = False
            Exit Function
        End If
        If cmbTuThang.Text <> "" And cmbDenthang.Text <> "" Then
            ' The range is checked numerically, so from 5 to 3 is rejected, while 3 to 3 passes as
            ' a single month.
            If CInt(cmbTuThang.Text) > CInt(cmbDenthang.Text) Then
                Fx.ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, "", eDefaultButton.First)
                cmbTuThang.Focus()
                KiemTraBP = False
                Exit Function
            End If
        End If
        With C1Bo_Phan
            If .Rows.Count > 0 Then
                For i As Integer = 0 To .Rows.Count - 1
                    If .Rows(i)("Ma_Bp") = True Then
                        dem = dem + 1
                    End If
                Next
            End If
        End With
        ' At least one ticked row is needed, otherwise the report is not opened.
        If dem < 1 Then
            ''Chua chon bo phan nao
            Fx.ThongBao("Chưa chọn bộ phận để lấy dữ liệu.", MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, "", eDefaultButton.First)
            KiemTraBP = False
        Else
            KiemTraBP = True
        End If
    End Function

    Private Sub C1Bo_Phan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Bo_Phan.Click
        Dim rowIndex As Integer
        Dim currentRowIndex As Integer
        With C1Bo_Phan
            ' Works on the selected row after the click has changed its tick. Every later row
            ' whose unnamed column holds a positive value equal to that grid row index is treated
            ' as its dependent.
            If .RowSel >= 0 Then
                If .Rows(.RowSel)("Ma_Bp") = True Then
                    currentRowIndex = .RowSel
                    rowIndex = .RowSel
                    Do While rowIndex < .Rows.Count - 1
                        rowIndex = rowIndex + 1
                        ' For example, if row 2 is ticked and row 5 holds 2, then row 5 is ticked
                        ' and locked. The stored value must therefore match grid positions.
                        If CInt(.Rows(rowIndex)("")) > 0 And CInt(.Rows(rowIndex)("")) = currentRowIndex Then
                            .Rows(rowIndex)("Ma_Bp") = 1
                            .Rows(rowIndex).AllowEditing = False
                        End If
                    Loop
                Else
                    currentRowIndex = .RowSel
                    rowIndex = .RowSel
                    Do While rowIndex < .Rows.Count - 1
                        rowIndex = rowIndex + 1
                        If CInt(.Rows(rowIndex)("")) > 0 And CInt(.Rows(rowIndex)("")) = currentRowIndex Then
                            ' When the row is unticked, its dependents are only unlocked. Their
                            ' ticks stay as they were.
                            .Rows(rowIndex).AllowEditing = True
                        End If
                    Loop
                End If
            End If
        End With
    End Sub

End Class
