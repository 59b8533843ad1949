' Builds an income summary over a month range of one year for the departments the user ticks in a
' grid. When the form is shown, it fills the department grid from hrmBo_Phan_DanhSach. The print
' button (or F12) checks the inputs with ValidForm, then calls the stored procedure chosen by
' fReport: once with an empty department code, and once for each ticked department, appending
' those rows into one table. That table, a title and a report type name go to a new frmBaoCao1.
' Callers set fReport and fTieude before showing the form, because Form_Shown and BtnIn_Click read
' them.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib

Public Class TongHopThuNhapNamReportForm
    ''' <summary>
    ''' Holds the department list after Form_Shown, then is overwritten by each per-department
    ''' result in BtnIn_Click; the grid keeps its rows because it was filled once from the first
    ''' load.
    ''' </summary>
    Dim _Datatable As System.Data.DataTable
    ''' <summary>
    ''' Value 1 selects hrmTongHopThuNhapNam and report type TongHopThuNhapNam, value 2 selects the
    ''' BoPhan variants, and any other value matches neither branch.
    ''' </summary>
    Public fReport As Integer = 1
    ''' <summary>
    ''' Copied into lbltieude when the form is shown.
    ''' </summary>
    Public fTieude As String = ""
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The default period is month 01 to 02 of year 06; each value is passed through CInt before it
    ''' is sent, so "06" reaches the procedure as 6.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        cmbtuthang.Text = "01"
        cmbdenthang.Text = "02"
        cmbNam.Text = "06"
        lbltieude.Text = fTieude
        _Datatable = Db.LoadTable("EXEC hrmBo_Phan_DanhSach", False)
        If _Datatable.Rows.Count > 0 Then
            ' The grid has no fixed rows, so grid row i is department row i.
            C1Bo_Phan.Rows.Count = _Datatable.Rows.Count
            For i As Integer = 0 To _Datatable.Rows.Count - 1
                With C1Bo_Phan.Rows(i)
                    .Item("STT") = _Datatable.Rows(i)("STT").ToString
                    .Item("Bo_Phan_Cha") = _Datatable.Rows(i)("Bo_Phan_Cha").ToString
                    .Item("Ma_Bo_Phan") = _Datatable.Rows(i)("Ma_Bo_Phan").ToString
                    ' Top-level departments (Cap 1) stay flush, and every other level gets the
                    ' same four-space indent, so depth below the second level does not show in the
                    ' grid.
                    If _Datatable.Rows(i)("Cap") = 1 Then
                        .Item("Ten_Bo_Phan") = _Datatable.Rows(i)("Ten_Bo_Phan").ToString
                    Else
                        .Item("Ten_Bo_Phan") = "    " & _Datatable.Rows(i)("Ten_Bo_Phan").ToString
                    End If
                End With
            Next
        End If
    End Sub
    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    End Sub
    ''' <summary>
    ''' F12 and Escape reuse the button handlers directly, and any other key is passed to
    ''' Fx.HandleNextTAB with the form as sender.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F12 Then
            BtnIn_Click(BtnIn, e)
        ElseIf e.KeyCode = Keys.Escape Then
            BtnDong_Click(BtnDong, e)
        Else
            Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub
    Private Sub BtnIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnIn.Click
        Dim tblBaoCao As New System.Data.DataTable
        Dim maBoPhan As String = ""
        Dim row As System.Data.DataRow
        Dim frm As frmBaoCao1
        If ValidForm() Then
            Me.Cursor = Cursors.WaitCursor
            If fReport = 1 Then
                ' The call with '' as the department code supplies the table that the
                ' per-department rows are added to below, and any rows it returns stay ahead of
                ' them; for months 01 to 03 of year 06 the command is EXEC hrmTongHopThuNhapNam
                ' 1,3,6,''.
                tblBaoCao = Db.LoadTable("EXEC hrmTongHopThuNhapNam " & CStr(CInt(cmbtuthang.Text)) & "," & CStr(CInt(cmbdenthang.Text)) & "," & CStr(CInt(cmbNam.Text)) & ",''", False)
            ElseIf fReport = 2 Then
                tblBaoCao = Db.LoadTable("EXEC hrmTongHopThuNhapNamBoPhan " & CStr(CInt(cmbtuthang.Text)) & "," & CStr(CInt(cmbdenthang.Text)) & "," & CStr(CInt(cmbNam.Text)) & ",''", False)
            End If
            ' Every grid row is checked, so the report follows grid order, and a department ticked
            ' as a child of another ticked one is queried separately.
            For i As Integer = 0 To C1Bo_Phan.Rows.Count - 1
                If C1Bo_Phan.Rows(i)("Chon") = True Then
                    ' Single quotes in the code are doubled before the value is wrapped in quotes,
                    ' so a code A'B is sent as 'A''B'.
                    maBoPhan = "'" & CStr(C1Bo_Phan.Rows(i)("Ma_Bo_Phan") & "").Replace("'", "''") & "'"
                    If fReport = 1 Then
                        _Datatable = Db.LoadTable("EXEC hrmTongHopThuNhapNam " & CStr(CInt(cmbtuthang.Text)) & "," & CStr(CInt(cmbdenthang.Text)) & "," & CStr(CInt(cmbNam.Text)) & "," & maBoPhan & " ", False)
                    ElseIf fReport = 2 Then
                        _Datatable = Db.LoadTable("EXEC hrmTongHopThuNhapNamBoPhan " & CStr(CInt(cmbtuthang.Text)) & "," & CStr(CInt(cmbdenthang.Text)) & "," & CStr(CInt(cmbNam.Text)) & "," & maBoPhan & " ", False)
                    End If
                    If _Datatable.Rows.Count > 0 Then
                        For j As Integer = 0 To _Datatable.Rows.Count - 1
                            With _Datatable.Rows(j)
                                ' Columns are copied by name, so both the procedure result and
                                ' tblBaoCao must have STT through Thang12, or the indexer throws.
                                row = tblBaoCao.NewRow
                                row("STT") = .Item("STT")
                                row("Ma_Bo_Phan") = .Item("Ma_Bo_Phan")
                                row("Ten_Bo_Phan") = .Item("Ten_Bo_Phan")
                                row("Ma_NV") = .Item("Ma_NV")
                                row("Ho_Ten") = .Item("Ho_Ten")
                                row("Chuc_Vu") = .Item("Chuc_Vu")
                                row("Thang1") = .Item("Thang1")
                                row("Thang2") = .Item("Thang2")
                                row("Thang3") = .Item("Thang3")
                                row("Thang4") = .Item("Thang4")
                                row("Thang5") = .Item("Thang5")
                                row("Thang6") = .Item("Thang6")
                                row("Thang7") = .Item("Thang7")
                                row("Thang8") = .Item("Thang8")
                                row("Thang9") = .Item("Thang9")
                                row("Thang10") = .Item("Thang10")
                                row("Thang11") = .Item("Thang11")
                                row("Thang12") = .Item("Thang12")
                                tblBaoCao.Rows.Add(row)
                            End With
                        Next
                    End If
                End If
            Next
            frm = New frmBaoCao1
            ' The report form gets a copy, so later changes to tblBaoCao do not reach it.
            frm.fdatatable = tblBaoCao.Copy
            frm.Tieude = "TỔNG HỢP THU NHẬP TỪ THÁNG " & cmbtuthang.Text & " ĐẾN THÁNG " & cmbdenthang.Text & " NĂM " & cmbNam.Text
            If fReport = 1 Then
                frm.Loai_bao_cao = "TongHopThuNhapNam"
            ElseIf fReport = 2 Then
                frm.Loai_bao_cao = "TongHopThuNhapNamBoPhan"
            End If
            ' Show is modeless, so the wait cursor is reset as soon as the report form opens;
            ' clearing frm only drops the local reference and leaves the form open.
            frm.Show()
            Me.Cursor = Cursors.Default
            frm = Nothing
        End If
    End Sub
    Private Sub BtnDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDong.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Ticks every row but leaves AllowEditing as it is, so rows locked by C1Bo_Phan_Click stay
    ''' locked.
    ''' </summary>
    Private Sub BtnChon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChon.Click
        If C1Bo_Phan.Rows.Count > 0 Then
            For i As Integer = 0 To C1Bo_Phan.Rows.Count - 1
                C1Bo_Phan.Rows(i)("Chon") = 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Clears every tick, but rows locked by C1Bo_Phan_Click stay non-editable until their parent
    ''' is clicked while unticked.
    ''' </summary>
    Private Sub Btnkhong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnkhong.Click
        If C1Bo_Phan.Rows.Count > 0 Then
            For i As Integer = 0 To C1Bo_Phan.Rows.Count - 1
                C1Bo_Phan.Rows(i)("Chon") = 0
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reads the current Chon of the selected row. If it is ticked, the direct children below it
    ''' are ticked and locked; if not, they are unlocked but keep their tick. Only rows after RowSel
    ''' are scanned, so a child listed above its parent is left unchanged.
    ''' </summary>
    Private Sub C1Bo_Phan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1Bo_Phan.Click
        Dim i As Integer
        Dim selRow As Integer
        With C1Bo_Phan
            If .RowSel < 0 Then Exit Sub
            If .Rows(.RowSel)("Chon") = True Then
                selRow = .RowSel
                i = .RowSel
                Do While i < .Rows.Count - 1
                    i += 1
                    ' Bo_Phan_Cha (the parent's code) is compared with the parent's Ma_Bo_Phan,
                    ' and "" means no parent. Only direct children are matched, not grandchildren.
                    If CStr(.Rows(i)("Bo_Phan_Cha")) <> "" And CStr(.Rows(i)("Bo_Phan_Cha")) = CStr(.Rows(selRow)("Ma_Bo_Phan")) Then
                        .Rows(i)("Chon") = 1
                        .Rows(i).AllowEditing = False
                    End If
                Loop
            Else
                selRow = .RowSel
                i = .RowSel
                Do While i < .Rows.Count - 1
                    i += 1
                    If CStr(.Rows(i)("Bo_Phan_Cha")) <> "" And CStr(.Rows(i)("Bo_Phan_Cha")) = CStr(.Rows(selRow)("Ma_Bo_Phan")) Then
                        .Rows(i).AllowEditing = True
                    End If
                Loop
            End If
        End With
    End Sub
    ''' <summary>
    ''' Checks the year, then both months, then the month order, then that at least one department
    ''' is ticked; the first failure shows a message, moves focus where relevant and returns False.
    ''' </summary>
    Private Function ValidForm() As Boolean
        Dim _count As Integer = 0
        If cmbNam.Text = "" Then
            Call Fx.ThongBao("Thông tin năm không có, thông báo đến người cập nhật !", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Me.cmbNam.Focus()
            Return False
        ElseIf cmbtuthang.Text = "" Or cmbdenthang.Text = "" Then
            Call Fx.ThongBao("Thông tin từ thánh đến tháng không có, thông báo đến người cập nhật !", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Me.cmbtuthang.Focus()
            Return False
        ElseIf cmbtuthang.Text <> "" And cmbdenthang.Text <> "" Then
            ' For example, 05 to 03 gives 5 > 3 and is rejected, while equal months pass; month
            ' text that CInt cannot convert raises an exception here instead of a message.
            If CInt(cmbtuthang.Text) > CInt(cmbdenthang.Text) Then
                Call Fx.ThongBao("Phạm vi tháng không hợp lệ. Yêu cầu kiểm lại", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Me.cmbdenthang.Focus()
                Return False
            End If
        End If
        With C1Bo_Phan
            If .Rows.Count > 0 Then
                For i As Integer = 0 To .Rows.Count - 1
                    If .Rows(i)("Chon") = True Then
                        _count += 1
                    End If
                Next
            End If
        End With
        ' One ticked row is enough; the count is not used for anything else.
        If _count >= 1 Then
            Return True
        Else
            Call Fx.ThongBao("Phải chọn đơn vị áp dụng báo cáo này !", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        End If
    End Function
End Class
