Namespace CoreLib

    ''' <summary>
    ''' Backs up the program's database to a file the user picks (T-SQL BACKUP DATABASE on the
    ''' server of Db.ConnectionString). The file name defaults to the database name and the time.
    ''' </summary>
    Public Class BackupForm
        Inherits Form

        Private ReadOnly txtFile As New TextBox With {.Location = New Point(10, 32), .Width = 330}
        Private WithEvents btnBrowse As New Button With {.Text = "...", .Location = New Point(345, 30), .Width = 35}
        Private WithEvents btnOK As New Button With {.Text = "Sao lưu", .Location = New Point(215, 70)}
        Private ReadOnly btnCancel As New Button With {.Text = "Đóng", .Location = New Point(300, 70), .DialogResult = DialogResult.Cancel}

        Public Sub New()
            Text = "Sao lưu dữ liệu"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            ClientSize = New Size(390, 105)
            txtFile.Text = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments),
                                           String.Format("{0}_{1:yyyyMMdd_HHmm}.bak", Db.DB_DATABASE, DateTime.Now))
            Controls.AddRange(New Control() {New Label With {.Text = "Tập tin sao lưu:", .Location = New Point(10, 10), .AutoSize = True},
                                             txtFile, btnBrowse, btnOK, btnCancel})
            AcceptButton = btnOK
            CancelButton = btnCancel
        End Sub

        Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
            Using d As New SaveFileDialog With {.Filter = "Sao lưu (*.bak)|*.bak", .FileName = txtFile.Text}
                If d.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = d.FileName
            End Using
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            If txtFile.Text.Trim() = "" Then
                Fx.ThongBao("Xin Quý vị chọn tập tin sao lưu.")
                Return
            End If
            Try
                Cursor = Cursors.WaitCursor
                Db.Execute("BACKUP DATABASE [" & Db.DB_DATABASE.Replace("]", "]]") & "] TO DISK = @FILE WITH INIT", New DbParameter("@FILE", txtFile.Text.Trim()))
                Fx.Alert("Đã sao lưu dữ liệu vào " & txtFile.Text.Trim(), 5, MessageBoxIcon.Information)
                DialogResult = DialogResult.OK
            Catch ex As Exception
                TELDARA.LogManager.LogService.Error("BackupForm", ex)
                Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor = Cursors.Default
            End Try
        End Sub

    End Class

End Namespace
