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

    ' A period locked after an add was started and cancelled is locked in the database, not only in the grid.
    <Fact>
    Public Sub AccountingPeriodLockedAfterACancelledAddIsLockedInTheDatabase()
        SessionHelper.Load("admin", 1)
        Dim year = 2100 + New Random().Next(800)
        Dim k As New KyKeToanClass With {.TU_NGAY = New Date(year, 1, 1), .DEN_NGAY = New Date(year, 12, 31), .ID_DV = 1}
        k.Insert()
        Dim t As Timer = Nothing
        Try
            Using f As New KyKeToanForm
                f.Show()
                Application.DoEvents()
                Dim grid = CType(Ctl(f, "grdList"), TELDARA.Controls.GridControl)
                grid.Row = grid.FindRow(year, grid.Rows.Fixed, grid.Cols("NAM_TC").Index, False)
                CType(Ctl(f, "btnAdd"), ToolStripButton).PerformClick()
                t = AnswerYes()
                CType(Ctl(f, "btnCancel"), ToolStripButton).PerformClick()
                t.Stop()
                t = New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       For Each w As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If w.GetType().Name = "InputForm" Then w.Controls.OfType(Of TextBox)().First().Text = "admin" : w.DialogResult = DialogResult.OK
                                       Next
                                   End Sub
                t.Start()
                CType(Ctl(f, "btnKhoaSo"), ToolStripButton).PerformClick()
            End Using
            Assert.True(CBool(Db.ExecuteScalar("SELECT DA_KHOA FROM bit1KyKeToan WHERE ID_KKT = @ID", New DbParameter("@ID", k.ID_KKT))))
        Finally
            If t IsNot Nothing Then t.Stop()
            k.Delete(k.ID_KKT)
        End Try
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

    ' A value set before the list is loaded stays chosen (and shown in the link box) when the list loads on first open.
    <Fact>
    Public Sub CurrencyAndAccountListsKeepTheChosenValueWhenTheyFirstLoad()
        Dim c = Code()
        Db.Execute("INSERT INTO bit1TienTe (MA_TT, TEN_TT, NOI_TE) VALUES (@M, @M, 0)", New DbParameter("@M", c))
        Try
            Dim id = CInt(Db.ExecuteScalar("SELECT ID_TT FROM bit1TienTe WHERE MA_TT = @M", New DbParameter("@M", c)))
            Dim acc = CInt(Db.ExecuteScalar("SELECT ID_TK FROM bit1TaiKhoan WHERE MA_TK = '112'"))
            Using f As New Form, tt As New TienTeComboList, tk As New TaiKhoanComboList, link As New TextBox
                f.Controls.AddRange({tt, tk, link})
                f.Show()
                tt.LinkControl = link
                tt.SelectedValue = id
                Assert.Equal(c, link.Text)
                tt.LoadDataSource()
                Assert.Equal(id, CInt(tt.SelectedValue))
                tk.SelectedValue = acc
                tk.LoadDataSource()
                Assert.Equal(acc, CInt(tk.SelectedValue))
            End Using
        Finally
            Db.Execute("DELETE FROM bit1TienTe WHERE MA_TT = @M", New DbParameter("@M", c))
        End Try
    End Sub

    ' Answers every message box with Yes until the returned timer is stopped.
    Private Shared Function AnswerYes() As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each w As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If w.GetType().FullName.Contains("MessageBox") Then w.DialogResult = DialogResult.Yes
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub CurrencyFormStaysOpenWhenTheSaveOnClosingIsRefused()
        Dim t As Timer = Nothing
        Try
            Using f As New TienTeForm
                f.Show()
                Application.DoEvents()
                ' Added with no code, then closed with Yes to saving: the save is refused, so the form stays open.
                CType(Ctl(f, "btnAdd"), ToolStripButton).PerformClick()
                t = AnswerYes()
                CType(Ctl(f, "btnClose"), ToolStripButton).PerformClick()
                Assert.False(f.IsDisposed)
            End Using
        Finally
            If t IsNot Nothing Then t.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ExchangeRateFormShowsTheRateAndKeepsARefusedEntry()
        Dim g As New TyGiaClass With {.ID_TT = 1, .NGAY_AD = New Date(1900, 1, 1).AddDays(New Random().Next(30000)), .TY_GIA = 23456.5D}
        g.Insert()
        Dim t As Timer = Nothing
        Try
            Using f As New TyGiaForm
                f.Show()
                Application.DoEvents()
                Dim first = CType(CType(Ctl(f, "ListTGTT"), ListView).Items(0), TELDARA.Controls.ListViewItemEx).RowInfo
                Assert.Equal(CDec(first("TY_GIA")), CDec(CType(Ctl(f, "txtTG"), Object).Value))
                ' Added with no currency, then closed with Yes to saving: the save is refused, so the form stays open.
                CType(Ctl(f, "btnAdd"), ToolStripButton).PerformClick()
                t = AnswerYes()
                CType(Ctl(f, "btnClose"), ToolStripButton).PerformClick()
                Assert.False(f.IsDisposed)
            End Using
        Finally
            If t IsNot Nothing Then t.Stop()
            g.Delete()
        End Try
    End Sub

    ' A department edited under its parent leaves the parent a group (CHI_TIET 0), as adding it did.
    <Fact>
    Public Sub DepartmentParentStaysAGroupWhenItsChildIsEdited()
        Dim parent As New BoPhanClass With {.ID_DV = 1, .MA_BP = Code(), .TEN_BP = "Phòng mẹ", .CHI_TIET = True}
        parent.Insert()
        Dim child As New BoPhanClass With {.ID_DV = 1, .ID_BP_ME = parent.ID_BP, .MA_BP = Code(), .TEN_BP = "Tổ con", .CHI_TIET = True}
        child.Insert()
        Try
            child.TEN_BP = "Tổ con 2"
            child.Update()
            Assert.False(CBool(Db.ExecuteScalar("SELECT CHI_TIET FROM bit1BoPhan WHERE ID_BP = @ID", New DbParameter("@ID", parent.ID_BP))))
        Finally
            child.Delete()
            parent.Delete()
        End Try
    End Sub

    ' The partner and unit drop-downs, with no data set loaded, show the row of each new ID or code.
    <Fact>
    Public Sub DropDownsFollowEachNewIdOrCode()
        Dim a = Code(), b = Code()
        Dim args = New DbParameter() {New DbParameter("@A", a), New DbParameter("@B", b)}
        Db.Execute("INSERT INTO bit1DoiTuong (MA_DT, TEN_DT) VALUES (@A, @A), (@B, @B)", args)
        Db.Execute("INSERT INTO bit1DonVi (MA_DV, TEN_DV) VALUES (@A, @A)", args)
        Try
            Dim idA = CInt(Db.ExecuteScalar("SELECT ID_DT FROM bit1DoiTuong WHERE MA_DT = @A", args))
            Dim dt As New DoiTuongDropDown
            dt.ID = idA
            dt.ID = CInt(Db.ExecuteScalar("SELECT ID_DT FROM bit1DoiTuong WHERE MA_DT = @B", args))
            Assert.Equal(b, dt.KeyValue)
            dt.KeyValue = a
            Assert.Equal(idA, dt.ID)
            Dim dv As New DonViDropDown
            dv.ID = 1
            dv.ID = CInt(Db.ExecuteScalar("SELECT ID_DV FROM bit1DonVi WHERE MA_DV = @A", args))
            Assert.Equal(a, dv.KeyValue)
        Finally
            Db.Execute("DELETE FROM bit1DoiTuong WHERE MA_DT IN (@A, @B)", args)
            Db.Execute("DELETE FROM bit1DonVi WHERE MA_DV = @A", args)
        End Try
    End Sub

    ' A unit set in the unit list before the list is loaded stays chosen when the list first opens.
    <Fact>
    Public Sub UnitChosenBeforeTheUnitListLoadsIsKept()
        SessionHelper.Load("admin", 1)
        Dim m = Code()
        Db.Execute("INSERT INTO bit1DonVi (MA_DV, TEN_DV) VALUES (@M, @M)", New DbParameter("@M", m))
        Try
            Dim id = CInt(Db.ExecuteScalar("SELECT ID_DV FROM bit1DonVi WHERE MA_DV = @M", New DbParameter("@M", m)))
            Using f As New Form, c As New DonViComboList
                f.Controls.Add(c)
                f.Show()
                c.SelectedValue = id
                c.LoadDataSource()
                Assert.Equal(id, c.SelectedValue)
            End Using
        Finally
            Db.Execute("DELETE FROM bit1DonVi WHERE MA_DV = @M", New DbParameter("@M", m))
        End Try
    End Sub

    ' The warehouse form: an edit keeps the stored pricing method; a new warehouse takes nothing of the row shown before.
    <Fact>
    Public Sub WarehouseEditKeepsPricingAndANewOneStartsEmpty()
        SessionHelper.Load("admin", 1)
        Dim b As New KhoClass With {.MA_KHO = Code(), .TEN_KHO = "Kho nhận", .ID_DV = 1}
        b.Insert()
        Dim a As New KhoClass With {.MA_KHO = Code(), .TEN_KHO = "Kho thử", .ID_DV = 1, .PP_TINH_GIA = 2, .ID_KHO_NHAN = b.ID_KHO}
        a.Insert()
        Dim c = Code()
        Try
            Using f As New KhoForm
                f.Show()
                Application.DoEvents()
                Dim grid = CType(Ctl(f, "grdList"), TELDARA.Controls.GridControl)
                grid.Row = grid.FindRow(a.MA_KHO, grid.Rows.Fixed, grid.Cols("MA_KHO").Index, False)
                CType(Ctl(f, "btnEdit"), ToolStripButton).PerformClick()
                CType(Ctl(f, "btnSave"), ToolStripButton).PerformClick()
                grid.Row = grid.FindRow(a.MA_KHO, grid.Rows.Fixed, grid.Cols("MA_KHO").Index, False)
                CType(Ctl(f, "btnAdd"), ToolStripButton).PerformClick()
                CType(Ctl(f, "txtMA_KHO"), TextBox).Text = c
                CType(Ctl(f, "txtTEN_KHO"), TextBox).Text = "Kho mới"
                CType(Ctl(f, "btnSave"), ToolStripButton).PerformClick()
            End Using
            Dim k As New KhoClass
            k.Load(a.ID_KHO)
            Assert.Equal(2, k.PP_TINH_GIA)
            Assert.Equal(b.ID_KHO, k.ID_KHO_NHAN)
            Assert.Equal(0, CInt(Db.ExecuteScalar("SELECT IFNULL(ID_KHO_NHAN, 0) FROM bit1Kho WHERE MA_KHO = @M", New DbParameter("@M", c))))
        Finally
            Db.Execute("DELETE FROM bit1Kho WHERE MA_KHO IN (@A, @B, @C)", New DbParameter() {New DbParameter("@A", a.MA_KHO), New DbParameter("@B", b.MA_KHO), New DbParameter("@C", c)})
        End Try
    End Sub

    ' A unit conversion added to an item and removed again before saving is not written.
    <Fact>
    Public Sub UnitConversionRemovedBeforeSavingIsNotWritten()
        SessionHelper.Load("admin", 1)
        Dim m = Code()
        Db.Execute("INSERT INTO bit1NguonLuc (MA_NL, TEN_NL, BIT_LOAI_NL) VALUES (@M, @M, 32)", New DbParameter("@M", m))
        Dim id = CInt(Db.ExecuteScalar("SELECT ID_NL FROM bit1NguonLuc WHERE MA_NL = @M", New DbParameter("@M", m)))
        Try
            Using f As New NguonLucForm()
                f.Show()
                Application.DoEvents()
                CType(Ctl(f, "c1tMain"), C1.Win.C1Command.C1DockingTab).SelectedTab = CType(Ctl(f, "tpgDonViTinhQuyDoi"), C1.Win.C1Command.C1DockingTabPage)
                f.loadChiTietNguonLuc(id)
                f.GetType().GetMethod("AddItemDVT", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {1})
                Dim grid = CType(Ctl(f, "grdDonViTinhQuyDoi"), TELDARA.Controls.GridControl)
                grid.Row = grid.Rows.Count - 1
                For Each h In {"btnRemoveItem_Click", "btnSaveItem_Click"}
                    f.GetType().GetMethod(h, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
                Next
            End Using
            Assert.Equal(0, CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM bit1NguonLucDVTQD WHERE ID_NL = @ID", New DbParameter("@ID", id))))
        Finally
            Db.Execute("DELETE FROM bit1NguonLucDVTQD WHERE ID_NL = @ID", New DbParameter("@ID", id))
            Db.Execute("DELETE FROM bit1NguonLuc WHERE ID_NL = @ID", New DbParameter("@ID", id))
        End Try
    End Sub

    ' Closing the unit-of-measure form while adding, answering Yes to saving with no code typed: the save is refused, the form stays open.
    <Fact>
    Public Sub UnitOfMeasureFormStaysOpenWhenTheSaveAskedOnClosingIsRefused()
        Using f As New DonViTinhForm
            f.Show()
            Application.DoEvents()
            CType(Ctl(f, "btnAdd"), ToolStripButton).PerformClick()
            Dim t As Timer = AnswerYes()
            CType(Ctl(f, "btnClose"), ToolStripButton).PerformClick()
            t.Stop()
            Assert.False(f.IsDisposed)
        End Using
    End Sub

    ' A department or warehouse set in its list before the list is loaded stays chosen when the list first opens.
    <Fact>
    Public Sub DepartmentAndWarehouseChosenBeforeTheirListsLoadAreKept()
        SessionHelper.Load("admin", 1)
        Dim bp As New BoPhanClass With {.ID_DV = 1, .MA_BP = Code(), .TEN_BP = "Phòng thử"}
        bp.Insert()
        Dim k As New KhoClass With {.MA_KHO = Code(), .TEN_KHO = "Kho thử", .ID_DV = 1}
        k.Insert()
        Try
            Using f As New Form, bl As New BoPhanComboList, kl As New KhoComboList
                f.Controls.AddRange({bl, kl})
                f.Show()
                bl.SelectedValue = bp.ID_BP
                bl.LoadDataSource()
                kl.SelectedValue = k.ID_KHO
                kl.LoadDataSource()
                Assert.Equal(bp.ID_BP, bl.SelectedValue)
                Assert.Equal(k.ID_KHO, kl.SelectedValue)
            End Using
        Finally
            bp.Delete()
            k.Delete(k.ID_KHO)
        End Try
    End Sub

    ' A goods group set in its list before the list is loaded is read from the group table and shown.
    <Fact>
    Public Sub GoodsGroupChosenBeforeItsListLoadsIsShown()
        Dim g As New NhomNguonLucClass With {.MA_NHOM_NL = Code(), .TEN_NHOM_NL = "Nhóm thử", .BIT_LOAI_NL = 32}
        g.Insert()
        Try
            Using f As New Form, c As New NhomNguonLucComboList
                f.Controls.Add(c)
                f.Show()
                c.SelectedValue = g.ID_NHOM_NL
                Assert.Equal(g.MA_NHOM_NL, c.Text)
                Assert.Equal(g.ID_NHOM_NL, c.SelectedValue)
            End Using
        Finally
            g.Delete(g.ID_NHOM_NL)
        End Try
    End Sub

    ' Opening and closing the account form writes nothing to the accounts.
    <Fact>
    Public Sub AccountFormClosedWithoutSavingWritesNothing()
        SessionHelper.Load("admin", 1)
        Dim m = Code()
        Db.Execute("INSERT INTO bit1TaiKhoan (MA_TK, TEN_TK) VALUES (@M, @M)", New DbParameter("@M", m))
        Try
            Using f As New TaiKhoanForm
                f.Show()
                Application.DoEvents()
                CType(Ctl(f, "btnClose"), ToolStripButton).PerformClick()
            End Using
            Assert.False(CBool(Db.ExecuteScalar("SELECT CT FROM bit1TaiKhoan WHERE MA_TK = @M", New DbParameter("@M", m))))
        Finally
            Db.Execute("DELETE FROM bit1TaiKhoan WHERE MA_TK = @M", New DbParameter("@M", m))
        End Try
    End Sub

    ' An account whose new code puts it under its own child is not moved in the tree; the parent list still offers every account.
    <Fact>
    Public Sub AccountTreeKeepsTheWholeParentListWhenAMoveIsRefused()
        SessionHelper.Load("admin", 1)
        Dim m = Code()
        Db.Execute("INSERT INTO bit1TaiKhoan (MA_TK, TEN_TK, CT) VALUES (@M, @M, 0)", New DbParameter("@M", m))
        Db.Execute("INSERT INTO bit1TaiKhoan (ID_TK_ME, MA_TK, TEN_TK, BAC_TK, CT) SELECT ID_TK, CONCAT(MA_TK, '1'), MA_TK, 2, 1 FROM bit1TaiKhoan WHERE MA_TK = @M", New DbParameter("@M", m))
        Dim id = CInt(Db.ExecuteScalar("SELECT ID_TK FROM bit1TaiKhoan WHERE MA_TK = @M", New DbParameter("@M", m)))
        Dim t As Timer = Nothing
        Try
            Using f As New TaiKhoanTreeForm
                f.Show()
                Application.DoEvents()
                Dim tree = CType(Ctl(f, "trvList"), TELDARA.Controls.TreeViewControl)
                tree.SelectedNode = tree.SearchNode(id, tree.Nodes, Nothing)
                CType(Ctl(f, "btnEdit"), ToolStripButton).PerformClick()
                CType(Ctl(f, "txtMa_tk"), TextBox).Text = m & "11"
                t = AnswerYes()
                CType(Ctl(f, "btnSave"), ToolStripButton).PerformClick()
                Dim parents = CType(Ctl(f, "cmbID_tk_me"), ComboBox)
                Assert.Equal(CType(parents.DataSource, DataTable).Rows.Count, parents.Items.Count)
            End Using
        Finally
            If t IsNot Nothing Then t.Stop()
            Db.Execute("DELETE FROM bit1TaiKhoan WHERE ID_TK = @ID OR ID_TK_ME = @ID", New DbParameter("@ID", id))
        End Try
    End Sub

    ' An account added under 111 in the tree, then moved to the top, stays a detail account and takes its level from the tree;
    ' 112, the node that the move selects, is left as it was.
    <Fact>
    Public Sub AccountAddedOrMovedInTheTreeStaysADetailAccountAndTakesItsLevel()
        SessionHelper.Load("admin", 1)
        Dim n = Code()
        Dim ctLevel = Function(c As String) Db.ExecuteScalar("SELECT CONCAT(CT, '/', BAC_TK) FROM bit1TaiKhoan WHERE MA_TK = @M", New DbParameter("@M", c)).ToString()
        Try
            Using f As New TaiKhoanTreeForm
                f.Show()
                Application.DoEvents()
                CType(Ctl(f, "btnAdd"), ToolStripButton).PerformClick()
                CType(Ctl(f, "txtMa_tk"), TextBox).Text = "111" & n
                CType(Ctl(f, "txtTen_tk"), TextBox).Text = n
                CType(Ctl(f, "btnSave"), ToolStripButton).PerformClick()
                Assert.Equal("1/2", ctLevel("111" & n))
                Dim tree = CType(Ctl(f, "trvList"), TELDARA.Controls.TreeViewControl)
                tree.SelectedNode = tree.SearchNode(CInt(Db.ExecuteScalar("SELECT ID_TK FROM bit1TaiKhoan WHERE MA_TK = @M", New DbParameter("@M", "111" & n))), tree.Nodes, Nothing)
                CType(Ctl(f, "btnEdit"), ToolStripButton).PerformClick()
                CType(Ctl(f, "txtMa_tk"), TextBox).Text = n
                CType(Ctl(f, "btnSave"), ToolStripButton).PerformClick()
            End Using
            Assert.Equal("1/1", ctLevel(n))
            Assert.Equal("1/1", ctLevel("112"))
        Finally
            Db.Execute("DELETE FROM bit1TaiKhoan WHERE MA_TK LIKE @M", New DbParameter("@M", "%" & n))
        End Try
    End Sub

    ' A sub-account deleted in the tree stays gone when another account is saved, and its parent is a detail account again.
    <Fact>
    Public Sub AccountDeletedInTheTreeStaysGoneAndItsParentIsADetailAccountAgain()
        SessionHelper.Load("admin", 1)
        Dim m = Code()
        Db.Execute("INSERT INTO bit1TaiKhoan (MA_TK, TEN_TK, CT) VALUES (@M, @M, 0)", New DbParameter("@M", m))
        Db.Execute("INSERT INTO bit1TaiKhoan (ID_TK_ME, MA_TK, TEN_TK, BAC_TK, CT) SELECT ID_TK, CONCAT(MA_TK, '1'), MA_TK, 2, 1 FROM bit1TaiKhoan WHERE MA_TK = @M", New DbParameter("@M", m))
        Dim t As Timer = AnswerYes()
        Try
            Using f As New TaiKhoanForm
                f.Show()
                Application.DoEvents()
                Dim grid = CType(Ctl(f, "c1gData"), TELDARA.Controls.GridControl)
                grid.Row = grid.FindRow(m & "1", grid.Rows.Fixed, grid.Cols("MA_TK").Index, False)
                CType(Ctl(f, "btnDelete"), ToolStripButton).PerformClick()
                grid.Row = grid.FindRow(m, grid.Rows.Fixed, grid.Cols("MA_TK").Index, False)
                CType(Ctl(f, "btnEdit"), ToolStripButton).PerformClick()
                CType(Ctl(f, "btnSave"), ToolStripButton).PerformClick()
                Assert.Equal(-1, grid.FindRow(m & "1", grid.Rows.Fixed, grid.Cols("MA_TK").Index, False))
            End Using
            Assert.True(CBool(Db.ExecuteScalar("SELECT CT FROM bit1TaiKhoan WHERE MA_TK = @M", New DbParameter("@M", m))))
        Finally
            t.Stop()
            Db.Execute("DELETE FROM bit1TaiKhoan WHERE MA_TK LIKE @M", New DbParameter("@M", m & "%"))
        End Try
    End Sub

End Class
