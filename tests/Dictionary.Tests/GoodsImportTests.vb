Imports System.IO
Imports NPOI.XSSF.UserModel

' Goods imported from Excel through the goods form's own button (NguonLucForm → importFromExcel → ImportDataForm).
Public Class GoodsImportTests

    Private Shared Function Ctl(Of T)(f As Object, name As String) As T
        Return CType(f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), T)
    End Function

    <Fact>
    Public Sub ImportedGoodsTakeTheShownGroupAndAreListed()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        SessionHelper.Load("admin", 1)
        Dim code = "T" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim xlsx = Path.Combine(Path.GetTempPath(), code & ".xlsx")
        ' The import form, once open, reads the file and imports; its message is answered, then it is closed.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim boxes = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().FullName.Contains("MessageBox")).ToList()
                               boxes.ForEach(Sub(m) m.DialogResult = DialogResult.OK)
                               Dim imp = Application.OpenForms.OfType(Of TELDARA.Importer.ImportDataForm)().FirstOrDefault()
                               If imp Is Nothing OrElse boxes.Count > 0 Then Return
                               If imp.Tag Is Nothing Then
                                   imp.Tag = 1
                                   imp.OpenWorkbook(xlsx)
                                   imp.BeginInvoke(New Action(AddressOf Ctl(Of Button)(imp, "btnImport").PerformClick))
                               Else
                                   t.Stop() : imp.Close()
                               End If
                           End Sub
        Try
            Using f As New NguonLucForm()
                f.Show()
                Application.DoEvents()
                Dim group = Ctl(Of TELDARA.Controls.ComboListControl)(f, "cmbID_NHOM_NL")
                group.SelectedIndex = 0
                ' A sheet of one item of the kind the list shows.
                Dim wb As New XSSFWorkbook()
                Dim sh = wb.CreateSheet("NL")
                sh.CreateRow(0).CreateCell(0).SetCellValue("MA_NL")
                sh.GetRow(0).CreateCell(1).SetCellValue("BIT_LOAI_NL")
                sh.CreateRow(1).CreateCell(0).SetCellValue(code)
                sh.GetRow(1).CreateCell(1).SetCellValue(f.m_BIT_LOAI_NL)
                Using fs As New FileStream(xlsx, FileMode.Create)
                    wb.Write(fs)
                End Using
                t.Start()
                Ctl(Of ToolStripButton)(f, "btnImport").PerformClick()
                Assert.Equal(group.SelectedValue, Db.ExecuteScalar("SELECT ID_NHOM_NL FROM bit1NguonLuc WHERE MA_NL = @M", New DbParameter("@M", code)))
                Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdNguonLucList")
                Assert.True(grid.FindRow(code, grid.Rows.Fixed, grid.Cols("MA_NL").Index, False) > 0)
            End Using
        Finally
            Db.Execute("DELETE FROM bit1NguonLuc WHERE MA_NL = @M", New DbParameter("@M", code))
            File.Delete(xlsx)
        End Try
    End Sub

End Class
