Imports System.IO
Imports NPOI.XSSF.UserModel

' The dictionaries' own classes against the seeded stand-in database (database/000 and 002).
' One class, so the shared connection is never used by two tests at once.
Public Class DictionaryTests

    Public Sub New()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
    End Sub

    Private Shared Function Code() As String
        Return "T" & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    <Fact>
    Public Sub CountryCodeIsUniqueExceptForItsOwnRow()
        Dim qg As New QuocGiaClass With {.MA_QGIA = Code(), .TEN_QGIA = "Nước thử"}
        qg.Insert()
        Try
            Assert.True(qg.ID_QGIA > 0)
            Assert.True(New QuocGiaClass().Exist(qg.MA_QGIA))
            Assert.False(New QuocGiaClass().Exist(qg.MA_QGIA, qg.ID_QGIA))
            Assert.True(New QuocGiaClass().Exist(qg.MA_QGIA, 0))
        Finally
            qg.Delete(qg.ID_QGIA)
        End Try
        Assert.False(New QuocGiaClass().Exist(qg.MA_QGIA))
    End Sub

    <Fact>
    Public Sub VatGroupRoundTripsRateAndDirection()
        Dim g As New NhomVATClass With {.MA_NHOM_VAT = Code(), .TEN_NHOM_VAT = "VAT 8%", .TY_LE = 8D, .IsBANRA = True}
        Assert.Equal(1, g.Insert())
        Try
            Dim r As New NhomVATClass
            r.Load(g.ID_NHOM_VAT)
            Assert.Equal(8D, r.TY_LE)
            Assert.True(r.IsBANRA)
            Assert.True(r.Exist(g.MA_NHOM_VAT, 0))
            Assert.False(r.Exist(g.MA_NHOM_VAT, g.ID_NHOM_VAT))
        Finally
            g.Delete()
        End Try
    End Sub

    <Fact>
    Public Sub KindBitsAgreeBetweenCheckboxesAndCodes()
        Assert.Equal(17, DictionaryModule.CalculateBIT_LOAI_NL(True, False, False, False, True, False, False, False, False, False))
        Assert.Equal(17, New NguonLucClass().ConvertBIT_LOAI_NL("LA_VT;LA_SP"))
        Assert.Equal(New NguonLucClass().ConvertBIT_LOAI_NL("LA_HMCT"), DictionaryModule.CalculateBIT_LOAI_NL(False, False, False, False, False, False, False, False, False, True))
    End Sub

    <Fact>
    Public Sub PickListTakesAnExactCodeWithoutAsking()
        Dim t As New DataTable
        t.Columns.Add("ID_YTP", GetType(Integer))
        t.Columns.Add("MA_YTP", GetType(String))
        t.Rows.Add(1, "CP01")
        t.Rows.Add(2, "CP011")
        Dim key As Object = "cp011"
        Dim row = New YeuToPhiClass().SelectList(Nothing, Nothing, t, "ID_YTP;MA_YTP", "MA_YTP", key)
        Assert.Equal(2, row("ID_YTP"))
        Assert.Equal("CP011", key)
    End Sub

    <Fact>
    Public Sub ExcelImportAddsNewCodesAndUpdatesKnownOnes()
        Dim a = Code(), b = Code()
        Dim xlsx = Path.Combine(Path.GetTempPath(), a & ".xlsx")
        Dim wb As New XSSFWorkbook()
        Dim sh = wb.CreateSheet("DM")
        Dim rows = {New String() {"MA_YTP", "TEN_YTP", "KHONG_CO"}, New String() {a, "Yếu tố A", "x"}, New String() {b, "Yếu tố B", "y"}}
        For i = 0 To rows.Length - 1
            Dim r = sh.CreateRow(i)
            For j = 0 To 2
                r.CreateCell(j).SetCellValue(rows(i)(j))
            Next
        Next
        Using fs As New FileStream(xlsx, FileMode.Create)
            wb.Write(fs)
        End Using
        Try
            Using frm As New TELDARA.Importer.ImportDataForm With {.m_TableName = "bit1YeuToPhi", .m_IdColumnName = "ID_YTP", .m_UniqueColumnName = "MA_YTP", .m_AddNewOption = True}
                frm.Show()
                Dim data = TELDARA.Importer.ImportDataForm.ReadSheet(New XSSFWorkbook(xlsx).GetSheetAt(0))
                Assert.Equal({2, 0, 0}, frm.ImportRows(data))
                data.Rows(0)("TEN_YTP") = "Yếu tố A2"
                Assert.Equal({0, 2, 0}, frm.ImportRows(data))
            End Using
            Assert.Equal("Yếu tố A2", Db.ExecuteScalar("SELECT TEN_YTP FROM bit1YeuToPhi WHERE MA_YTP = @M", New DbParameter("@M", a)))
        Finally
            Db.Execute("DELETE FROM bit1YeuToPhi WHERE MA_YTP IN (@A, @B)", New DbParameter() {New DbParameter("@A", a), New DbParameter("@B", b)})
            File.Delete(xlsx)
        End Try
    End Sub

    <Fact>
    Public Sub ProvinceCodeIsUniqueExceptForItsOwnRow()
        Dim t As New TinhThanhPhoClass With {.MA_TINH = Code(), .TEN_TINH = "Tỉnh thử"}
        t.Insert()
        Try
            Assert.True(New TinhThanhPhoClass().Exist(t.MA_TINH))
            Assert.False(New TinhThanhPhoClass().Exist(t.MA_TINH, t.ID_TINH))
        Finally
            t.Delete(t.ID_TINH)
        End Try
        Assert.False(New TinhThanhPhoClass().Exist(t.MA_TINH))
    End Sub

    <Fact>
    Public Sub UnitOfMeasureCodeIsUniqueExceptForItsOwnRow()
        Dim u As New DonViTinhClass With {.MA_DVT = Code(), .TEN_DVT = "Thùng"}
        u.Insert()
        Try
            Assert.True(New DonViTinhClass().Exist(u.MA_DVT))
            Assert.False(New DonViTinhClass().Exist(u.MA_DVT, u.ID_DVT))
        Finally
            u.Delete()
        End Try
        Assert.False(New DonViTinhClass().Exist(u.MA_DVT))
    End Sub

    <Fact>
    Public Sub CurrencyAddedToTheListTableIsSavedAndDeleted()
        ' the currency form adds a row with code, name and kind only and saves the whole table
        Dim c = Code()
        Dim tt As New TienTeClass
        Dim dt = tt.LoadTable().Copy()
        Dim r = dt.NewRow()
        r("MA_TT") = c : r("TEN_TT") = "Tiền thử" : r("NOI_TE") = False
        dt.Rows.Add(r)
        tt.EntryUpdate(dt)
        Assert.True(tt.Exist(c))
        Assert.True(tt.Delete(CInt(Db.ExecuteScalar("SELECT ID_TT FROM bit1TienTe WHERE MA_TT = @M", New DbParameter("@M", c)))))
        Assert.False(tt.Exist(c))
    End Sub

    <Fact>
    Public Sub ExchangeRateDateIsUniquePerCurrency()
        Dim d As New Date(2001, 2, 3)
        Dim g As New TyGiaClass With {.ID_TT = 1, .NGAY_AD = d, .TY_GIA = 1D}
        g.Insert()
        Try
            Assert.True(g.ExistDate(d, 1))
            Assert.False(g.ExistDate(g.ID_TG, d, 1))
            Assert.False(g.ExistDate(d.AddDays(1), 1))
        Finally
            g.Delete()
        End Try
        Assert.False(g.ExistDate(d, 1))
    End Sub

    <Fact>
    Public Sub WarehouseIsAddedAndDeleted()
        Dim k As New KhoClass With {.MA_KHO = Code(), .TEN_KHO = "Kho thử", .ID_DV = 1}
        Assert.True(k.Insert() > 0)
        Assert.True(New KhoClass().Exist(k.MA_KHO))
        Assert.False(New KhoClass().Exist(k.MA_KHO, k.ID_KHO))
        Assert.True(k.Delete(k.ID_KHO))
        Assert.False(New KhoClass().Exist(k.MA_KHO))
    End Sub

    <Fact>
    Public Sub AccountingPeriodEndDateIsUniquePerUnit()
        Dim k As New KyKeToanClass With {.TU_NGAY = New Date(2001, 1, 1), .DEN_NGAY = New Date(2001, 12, 31), .ID_DV = 1}
        k.Insert()
        Try
            Assert.True(k.Exist(New Date(2001, 12, 31), 0, 1))
            Assert.False(k.Exist(New Date(2001, 12, 31), k.ID_KKT, 1))
        Finally
            k.Delete(k.ID_KKT)
        End Try
        Assert.False(k.Exist(New Date(2001, 12, 31), 0, 1))
    End Sub

    <Fact>
    Public Sub AccountTreeNamesNodesByCodeAndName()
        Dim t = New TaiKhoanClass().LoadTable("")
        Assert.Equal("111 - Tiền mặt", t.Select("MA_TK = '111'")(0)("MA_TEN_TK"))
    End Sub

    <Fact>
    Public Sub GoodsGroupsListByKindAndUnitConversionsByItem()
        Dim g As New NhomNguonLucClass With {.MA_NHOM_NL = Code(), .TEN_NHOM_NL = "Nhóm thử", .BIT_LOAI_NL = 32}
        g.Insert()
        Dim q As New NguonLucDVTQDClass With {.ID_NL = -7, .ID_DVT = 1, .TY_LE = 12D}
        q.Insert()
        Try
            Assert.Single(New NhomNguonLucClass().LoadTable(CType(32, eLoaiNguonLuc)).Select("ID_NHOM_NL = " & g.ID_NHOM_NL))
            Assert.Empty(New NhomNguonLucClass().LoadTable(CType(1, eLoaiNguonLuc)).Select("ID_NHOM_NL = " & g.ID_NHOM_NL))
            Dim rows = New NguonLucClass().LoadNguonLucDonViTinhQuyDoi(-7)
            Assert.Equal(12D, CDec(rows.Rows(0)("TY_LE")))
        Finally
            g.Delete(g.ID_NHOM_NL)
            q.Delete(q.ID)
        End Try
    End Sub

    ' The forms as the start opens them: a control of the form by its name, a key pressed on the form.
    Private Shared Function Ctl(f As Form, name As String) As Object
        Return f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Sub Press(f As Form, key As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(key)})
    End Sub

    <Fact>
    Public Sub ExchangeRateTypedWithDecimalsIsSavedWithThem()
        Dim d = New Date(1900, 1, 1).AddDays(New Random().Next(30000))
        Using f As New TyGiaForm
            f.Show()
            Application.DoEvents()
            CType(Ctl(f, "btnAdd"), ToolStripButton).PerformClick()
            CType(Ctl(f, "cmbTEN_TT"), Object).SelectedValue = 1
            CType(Ctl(f, "cmbDateTime"), DateTimePicker).Value = d
            CType(Ctl(f, "txtTG"), Object).Value = 24800.5D
            CType(Ctl(f, "btnSave"), ToolStripButton).PerformClick()
        End Using
        Try
            Assert.Equal(24800.5D, CDec(Db.ExecuteScalar("SELECT TY_GIA FROM bit1TyGia WHERE ID_TT = 1 AND NGAY_AD = @D", New DbParameter("@D", d))))
        Finally
            Db.Execute("DELETE FROM bit1TyGia WHERE ID_TT = 1 AND NGAY_AD = @D", New DbParameter("@D", d))
        End Try
    End Sub

    <Fact>
    Public Sub EscapeWhileAddingACostFactorCancelsAndKeepsTheFormOpen()
        Using f As New YeuToPhiForm
            f.Show()
            Application.DoEvents()
            CType(Ctl(f, "btnAdd"), ToolStripButton).PerformClick()
            Press(f, Keys.Escape)
            Assert.False(f.IsDisposed)
            Assert.True(CType(Ctl(f, "btnAdd"), ToolStripButton).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AccountingPeriodSavedIsListedAndItsLockIsReadAtOnce()
        SessionHelper.Load("admin", 1)
        Dim year = 2100 + New Random().Next(800)
        Using f As New KyKeToanForm
            f.Show()
            Application.DoEvents()
            CType(Ctl(f, "btnAdd"), ToolStripButton).PerformClick()
            CType(Ctl(f, "dtmTU_NGAY"), Object).Value = New Date(year, 1, 1)
            CType(Ctl(f, "dtmDEN_NGAY"), Object).Value = New Date(year, 12, 31)
            CType(Ctl(f, "btnSave"), ToolStripButton).PerformClick()
            Try
                Dim grid = CType(Ctl(f, "grdList"), TELDARA.Controls.GridControl)
                Dim row = grid.FindRow(year, grid.Rows.Fixed, grid.Cols("NAM_TC").Index, False)
                Assert.True(row > 0)
                grid.Row = row
                Dim t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       For Each w As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If w.GetType().Name = "InputForm" Then w.Controls.OfType(Of TextBox)().First().Text = "admin" : w.DialogResult = DialogResult.OK : t.Stop()
                                       Next
                                   End Sub
                t.Start()
                CType(Ctl(f, "btnKhoaSo"), ToolStripButton).PerformClick()
                Assert.True(f.SelectedKyKeToan.DA_KHOA)
            Finally
                Db.Execute("DELETE FROM bit1KyKeToan WHERE NAM_TC = @Y AND ID_DV = 1", New DbParameter("@Y", year))
            End Try
        End Using
    End Sub

    ' Goods imported from Excel through the goods form's own button (NguonLucForm → importFromExcel → ImportDataForm).
    <Fact>
    Public Sub ImportedGoodsTakeTheShownGroupAndAreListed()
        SessionHelper.Load("admin", 1)
        Dim item = Code()
        Dim xlsx = Path.Combine(Path.GetTempPath(), item & ".xlsx")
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
                                   imp.BeginInvoke(New Action(AddressOf CType(Ctl(imp, "btnImport"), Button).PerformClick))
                               Else
                                   t.Stop() : imp.Close()
                               End If
                           End Sub
        Try
            Using f As New NguonLucForm()
                f.Show()
                Application.DoEvents()
                Dim group = CType(Ctl(f, "cmbID_NHOM_NL"), TELDARA.Controls.ComboListControl)
                group.SelectedIndex = 0
                ' A sheet of one item of the kind the list shows.
                Dim wb As New XSSFWorkbook()
                Dim sh = wb.CreateSheet("NL")
                sh.CreateRow(0).CreateCell(0).SetCellValue("MA_NL")
                sh.GetRow(0).CreateCell(1).SetCellValue("BIT_LOAI_NL")
                sh.CreateRow(1).CreateCell(0).SetCellValue(item)
                sh.GetRow(1).CreateCell(1).SetCellValue(f.m_BIT_LOAI_NL)
                Using fs As New FileStream(xlsx, FileMode.Create)
                    wb.Write(fs)
                End Using
                t.Start()
                CType(Ctl(f, "btnImport"), ToolStripButton).PerformClick()
                Assert.Equal(group.SelectedValue, Db.ExecuteScalar("SELECT ID_NHOM_NL FROM bit1NguonLuc WHERE MA_NL = @M", New DbParameter("@M", item)))
                Dim grid = CType(Ctl(f, "grdNguonLucList"), C1.Win.C1FlexGrid.C1FlexGrid)
                Assert.True(grid.FindRow(item, grid.Rows.Fixed, grid.Cols("MA_NL").Index, False) > 0)
            End Using
        Finally
            Db.Execute("DELETE FROM bit1NguonLuc WHERE MA_NL = @M", New DbParameter("@M", item))
            File.Delete(xlsx)
        End Try
    End Sub

End Class
