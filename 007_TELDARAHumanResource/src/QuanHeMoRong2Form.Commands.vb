' Handles the toolbar commands and grid keystrokes of a form that edits one employee's extended
' relationships. m_ID_DT holds the selected employee and guards delete and print. dtQHMR holds the
' edited rows. TinhTrang holds the form state that drives the toolbar. Add or Edit must switch the
' state before Save writes dtQHMR through cmdQuanHeMoRong2_Update, and Save then resets the state
' to 0.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports C1.Win.TreeView
Partial Public Class QuanHeMoRong2Form
    Inherits TELDARA.CoreLib.FormBase16

#Region "Khai bao bien private"

    ''' <summary>
    ''' Rows whose pending changes decide whether Save writes anything to the database.
    ''' </summary>
    Dim dtQHMR As DataTable
#End Region

#Region "Procedure xu ly ribbon bar"
    Private Sub btnDelete_Click(ByVal e As Object, ByVal i As EventArgs) Handles btnDelete.Click
        With Me
            ' Zero means no employee is chosen, so Delete_All is never called without a target.
            If .m_ID_DT = 0 Then
                Call ShowMsg("Bạn phải chọn nhân viên trước!", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If

            Dim str As String = "Bạn có chắc chắn muốn xóa mối quan hệ mở rộng [" & .strTenNhanVien & "] chứ?"

            If ShowMsg(str, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then Exit Sub

            ' Removes every extended relationship of the employee in one call, then reloads so the
            ' screen matches the database.
            Call .bit2NhanSuQHMR.Delete_All(Me.m_ID_DT)
            Call .LoadDuLieu()
        End With
    End Sub

    Private Sub btnAdd_Click(ByVal e As Object, ByVal i As EventArgs) Handles btnAdd.Click
        With Me
            ' Add and Edit both set state 31, and the toolbar is refreshed from TinhTrang so the
            ' buttons follow it.
            .SetTinhTrang(31)
            .SetTrangThaiToolbar(.TinhTrang)
        End With
    End Sub

    Private Sub btnEdit_Click(ByVal e As Object, ByVal i As EventArgs) Handles btnEdit.Click
        With Me
            Call LoadDMToC1(.c1gDanhSach)
            .SetTinhTrang(31)
            .SetTrangThaiToolbar(.TinhTrang)
        End With
    End Sub

    Private Sub btnSave_Click(ByVal e As Object, ByVal i As EventArgs) Handles btnSave.Click
        With Me
            Try
                ' Commits the cell still being edited and the current binding edit first;
                ' otherwise the last typed value would be missing from GetChanges.
                .c1gQHMR.FinishEditing(False)
                .BindingContext(.dtQHMR).EndCurrentEdit()

                ' GetChanges gives Nothing when no row was added, changed or deleted, so the state
                ' is kept and only the message is shown.
                If .dtQHMR.GetChanges() Is Nothing Then
                    Call GoiY("Không có dữ liệu nào được cập nhật!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    .SetTrangThaiToolbar(.TinhTrang)
                    Exit Sub
                End If

                If Not .KiemTraDuLieu() Then Exit Sub

                '---------------------------
                '- ghi du lieu vao CSDL
                '---------------------------
                If UpdateData("cmdQuanHeMoRong2_Update", .dtQHMR, Nothing) <= 0 Then
                    ' A result of zero or less counts as nothing saved, and only a positive result
                    ' reloads the data.
                    Call GoiY("Không có dữ liệu nào được cập nhật!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Else
                    Call GoiY("Cập nhật dữ liệu thành công!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    Call .LoadDuLieu()
                End If

                ' The state is reset after either outcome, but an exception skips this and leaves
                ' editing active.
                Call .SetTinhTrang(0)
                .SetTrangThaiToolbar(.TinhTrang)
            Catch ex1 As Exception
                Call GoiY("Có lỗi xảy ra: " & ex1.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                GhiLoi(System.Reflection.MethodBase.GetCurrentMethod().Name, ex1)
                ShowErrSystem()
            End Try
        End With
    End Sub

    Private Sub c1gQHMR_KeyDown(ByVal e As Object, ByVal i As KeyEventArgs) Handles c1gQHMR.KeyDown
        With Me
            Try
                ' Removal works only while c1gDanhSach is enabled and editable, and only for plain
                ' F8 or Delete with no Ctrl or Alt.
                If Not .c1gDanhSach.Enabled Then Exit Sub
                If Not .c1gDanhSach.AllowEditing Then Exit Sub
                If i.Control Then Exit Sub
                If i.Alt Then Exit Sub
                If Not (i.KeyCode = Keys.F8 Or i.KeyCode = Keys.Delete) Then Exit Sub

                ' Convert.ToString turns Nothing into an empty string, so a row without an ID_QH
                ' is dropped without asking.
                If String.IsNullOrEmpty(Convert.ToString(.c1gQHMR(.c1gQHMR.Row, "ID_QH"))) OrElse .c1gQHMR(.c1gQHMR.Row, "ID_QH") Is Nothing Then
                    .c1gQHMR.RemoveItem(.c1gQHMR.Row)
                    Exit Sub
                End If

                If ShowMsg(CStr("Bạn có chắc chắn muốn xóa mối quan hệ mở rộng của [" & .strTenNhanVien & "] - [" & .bsQHMR.Current("TenQuanHe") & "] chứ?"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                    ' On refusal the current cell is selected again and the row stays.
                    .c1gQHMR.Select(.c1gQHMR.Row, .c1gQHMR.Col)
                    Exit Sub
                End If

                ' Only the grid row is removed here, and nothing is written to the database until
                ' Save.
                .c1gQHMR.RemoveItem(.c1gQHMR.Row)
            Catch ex1 As Exception
                GhiLoi(System.Reflection.MethodBase.GetCurrentMethod().Name, ex1)
                ShowErrSystem()
            End Try
        End With
    End Sub

    Private Sub C1Command1_Click(ByVal e As Object, ByVal i As System.EventArgs)
        With Me
            ' A zero or negative ID means no employee is chosen, so no report is opened.
            If .m_ID_DT <= 0 Then Exit Sub

            .Cursor = Cursors.WaitCursor
            Dim frm As New frmBaoCao1
            With frm
                ' The employee ID is appended to the command text as the @ID_NV argument.
                .strDataSource = "cmdQuanHeGiaDinhB1_Main @ID_NV=" & m_ID_DT.ToString
                .Tieude = Me.strTenNhanVien
                .Loai_bao_cao = "MQH"
            End With
            Call HienThiReport1(frm)
            .Cursor = Cursors.Default
        End With
    End Sub

    Private Sub frmBase_FormClosed(ByVal e As Object, ByVal i As System.Windows.Forms.FormClosedEventArgs)
        ' Tree events are unloaded only when a tree control exists.
        If MainTreeControl_t1 IsNot Nothing Then
            Call TreeViewEvents_unloadEvents(MainTreeControl_t1)
        End If
    End Sub

#End Region

End Class
