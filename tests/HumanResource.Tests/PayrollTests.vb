' 007's payroll forms as a user runs them: fields set, the form's own buttons clicked, the result read
' back from the database (or the program-wide payroll period). Run under xvfb-run against the stand-in.

Public Class PayrollTests

    Public Sub New()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        SessionHelper.Load("admin", 1)
    End Sub

    <Fact>
    Public Sub PayrollPeriodIsSetFromTheChosenMonthAndYear()
        Dim f As New frmThiet_lap_tinh_luong
        f.Show() : Application.DoEvents()
        Ctl(Of DomainUpDown)(f, "DomainThang").Text = "1"
        Ctl(Of DomainUpDown)(f, "DomainNam").Text = CStr(Today.Year - 1)
        RunHandler(f, "BtnChap_nhan_Click")
        Assert.Equal(1, OpsionGlobalVar.Instance.CurrenPeriod_MM)
        Assert.Equal(Today.Year - 1, OpsionGlobalVar.Instance.CurrenPeriod_YYYY)
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub SalaryParameterValueIsSaved()
        Dim bo As New bit1ThamSoTinhLuong
        Dim row = bo.LoadTable().Select("MA_TS = 'GIAM_TRU_PHU_THUOC'")(0)
        Dim old As Decimal = CDec(row("GIA_TRI"))
        Dim f As New ThamSoTinhLuongForm
        f.Show() : Application.DoEvents()
        Dim lsv = Ctl(Of TELDARA.Controls.ListViewControl)(f, "lsvList")
        Dim item = lsv.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "GIAM_TRU_PHU_THUOC")
        item.Focused = True : item.Selected = True : Application.DoEvents()
        RunHandler(f, "btnEdit_Click")
        Ctl(Of C1.Win.C1Input.C1NumericEdit)(f, "c1nGia_Tri").Value = 4500000D
        RunHandler(f, "btnSave_Click")
        Try
            Assert.Equal(4500000D, CDec(Db.ExecuteScalar("SELECT GIA_TRI FROM LST_ThamSoHT_TinhLuong WHERE MA_TS = 'GIAM_TRU_PHU_THUOC'", False)))
        Finally
            Db.Execute("UPDATE LST_ThamSoHT_TinhLuong SET GIA_TRI = @V WHERE MA_TS = 'GIAM_TRU_PHU_THUOC'", {New DbParameter("@V", old, False)}, False)
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TaxBracketAddedInTheGridIsSaved()
        Dim code As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim f As New DinhMucThueThuNhapForm
        f.Show() : Application.DoEvents()
        Dim grd = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1nPTR_TTN")
        Assert.True(grd.Rows.Count > 7)
        ' the columns the form reads by position (2, 4, 5, 6) and by name are the ones shown
        Assert.Equal({"MA_DM", "TEN_DM", "TIEN_MIN", "TIEN_MAX", "PTR_TTN"}, grd.Cols.Cast(Of C1.Win.C1FlexGrid.Column)().Where(Function(c) c.Visible AndAlso c.Index > 1).Select(Function(c) c.Name))
        RunHandler(f, "btnEdit_Click")
        Dim r As Integer = grd.Rows.Count - 1
        grd(r, "TIEN_MIN") = 80000000 : grd(r, "TIEN_MAX") = 90000000 : grd(r, "PTR_TTN") = 35
        ' Saved with the code left out: the form says so and keeps the typed row.
        Answer(DialogResult.OK) : RunHandler(f, "btnSave_Click")
        Assert.Equal(35D, CDec(grd(r, "PTR_TTN")))
        grd(r, "MA_DM") = code : grd(r, "TEN_DM") = "Bậc thử"
        RunHandler(f, "btnSave_Click")
        Try
            Assert.Equal(35D, CDec(Db.ExecuteScalar("SELECT PTR_TTN FROM bit1DinhMucThueThuNhap WHERE MA_DM = '" & code & "'", False)))
        Finally
            Db.Execute("DELETE FROM bit1DinhMucThueThuNhap WHERE MA_DM = '" & code & "'", False)
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FieldsToCopyFromThePreviousMonthAreKeptInTheProgramFolder()
        Dim file As String = IO.Path.Combine(Application.StartupPath, "XML", "Copy_PreviousMonth.xml")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Dim f As New frmCopy_PreviousMonth
        f.Show() : Application.DoEvents()
        RunHandler(f, "btnSave_Click")
        f.Close()
        Dim ds As New DataSet
        ds.ReadXml(file)
        Assert.True(ds.Tables(0).Columns.Contains("CHK"))
    End Sub

    <Fact>
    Public Sub FieldsToCopyFromThePreviousMonthAreListedOnceAfterCancel()
        Dim key As String = "F" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Db.Execute("INSERT INTO HR_REF_Field_MonthData (FieldCode, FieldName) VALUES (@A, @A), (@B, @B)", {P("@A", key & "A"), P("@B", key & "B")}, False)
        Dim file As String = IO.Path.Combine(Application.StartupPath, "XML", "Copy_PreviousMonth.xml")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Dim f As New frmCopy_PreviousMonth
        Try
            f.Show() : Application.DoEvents()
            Dim grd = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1gField_Copy")
            Dim listed = Function() Enumerable.Range(grd.Rows.Fixed, grd.Rows.Count - grd.Rows.Fixed).Count(Function(r) CStr(grd(r, "FieldCode")).StartsWith(key))
            Assert.Equal(2, listed())
            ' Cancel reloads from the database, then, once saved, from the file.
            RunHandler(f, "btnCancel_Click")
            Assert.Equal(2, listed())
            RunHandler(f, "btnSave_Click")
            RunHandler(f, "btnCancel_Click")
            Assert.Equal(2, listed())
        Finally
            f.Close()
            Db.Execute("DELETE FROM HR_REF_Field_MonthData WHERE FieldCode LIKE @K", {P("@K", key & "%")}, False)
            If IO.File.Exists(file) Then IO.File.Delete(file)
        End Try
    End Sub

    ' Three people of a new department with salary records, a timesheet and a payroll sheet on it;
    ' the sheet is computed when first loaded. By hand (26 standard days; insurance 8 / 1.5 / 1 %,
    ' BHXH/BHYT on at most 46.8M; deductions 11M + 4.4M a dependant; PIT by the brackets):
    '   A 20M, 26 days, meal 730k: gross 20.73M, insurance 2.1M, taxable 7.63M, PIT 513k, net 18.117M
    '   B 13M, 24 days + 2 overtime days at 150 %, 1 dependant: gross 12M + 1.5M, insurance 1.365M,
    '     taxable below 0, no PIT, net 12.135M
    '   C 60M, 26 days: insurance 3.744M + 702k + 600k, taxable 43.954M, PIT 7.7385M, net 47.2155M
    <Fact>
    Public Sub PayrollOfThreePeopleIsComputedFromTheirSalaryRecordsAndTimesheet()
        Dim key As String = "L" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Db.Execute("INSERT INTO bit1BoPhan (ID_DV, MA_BP, TEN_BP) VALUES (1, @MA, @MA)", {New DbParameter("@MA", key, False)}, False)
        Dim bp As Integer = CInt(Db.ExecuteScalar("SELECT ID_BP FROM bit1BoPhan WHERE MA_BP = @MA", {New DbParameter("@MA", key, False)}, False))
        Dim people = {("A", 20000000D, 730000D, 0, 26D, 0D), ("B", 13000000D, 0D, 1, 24D, 2D), ("C", 60000000D, 0D, 0, 26D, 0D)}
        Dim bc As New bit2NhanSuBangCong With {.MA_BANG_CONG = key, .ID_DV = 1, .ID_BP = bp, .NAM = 2026, .THANG = 11,
            .TU_NGAY = #11/1/2026#, .DEN_NGAY = #11/30/2026#, .CONG_CHUAN = 26, .NGAY_TAO = Now, .NGAY_SUA = Now}
        bc.Insert()
        Dim ids As New Dictionary(Of String, Integer)
        For Each x In people
            Dim pars = {New DbParameter("@BP", bp, False), New DbParameter("@MA", key & x.Item1, False), New DbParameter("@ML", x.Item2, False),
                        New DbParameter("@AN", x.Item3, False), New DbParameter("@PT", x.Item4, False)}
            Db.Execute("INSERT INTO bit2NhanSuHoSo (ID_DV, ID_BP, MA_DT, TEN_DT) VALUES (1, @BP, @MA, @MA)", pars, False)
            ids(x.Item1) = CInt(Db.ExecuteScalar("SELECT ID_DT FROM bit2NhanSuHoSo WHERE MA_DT = @MA", pars, False))
            pars(0) = New DbParameter("@BP", ids(x.Item1), False)
            Db.Execute("INSERT INTO QD_TANGLUONG (ID_DT, NGAY_TGL, MUC_LUONG, PC_TIEN_AN, CO_BHXH, CO_BHYT, CO_BHTN, CO_THUE_TN, THUETN_SO_NGUOI_PHU_THUOC) " &
                       "VALUES (@BP, '2026-01-01', @ML, @AN, 1, 1, 1, 1, @PT)", pars, False)
            Dim line As New bit2NhanSuBangCongChiTiet With {.ID_DT = ids(x.Item1), .ID_BANG_CONG = bc.ID_BANG_CONG, .CONG_CHUAN = 26,
                .CONG_TINH_LUONG = x.Item5, .CONG_LAM_THEM1 = x.Item6, .CONG_LAM_THEM = x.Item6}
            line.Insert()
        Next
        Dim sheet As New bit2NhanSuBangLuong With {.MA_BANG_LUONG = key, .NAM = 2026, .THANG = 11, .TU_NGAY = #11/1/2026#,
            .DEN_NGAY = #11/30/2026#, .ID_DV = 1, .ID_BP = bp, .ID_BANG_CONG = bc.ID_BANG_CONG}
        sheet.Insert()
        Dim rows = sheet.LoadBangLuong(sheet.ID_BANG_LUONG, 0, 0).Rows.Cast(Of DataRow)().ToDictionary(Function(r) CInt(r("ID_DT")))
        Dim fig = Function(p As String, c As String) CDec(rows(ids(p))(c))
        Dim insurance = Function(p As String) fig(p, "TIEN_BHXH") + fig(p, "TIEN_BHYT") + fig(p, "TIEN_BHTN")
        Assert.Equal({20730000D, 2100000D, 513000D, 18117000D}, {fig("A", "TONG_THU_NHAP"), insurance("A"), fig("A", "THUETN_TIEN_THUE"), fig("A", "TIEN_THUC_LINH")})
        Assert.Equal({13500000D, 1365000D, 0D, 12135000D}, {fig("B", "TONG_THU_NHAP"), insurance("B"), fig("B", "THUETN_TIEN_THUE"), fig("B", "TIEN_THUC_LINH")})
        Assert.Equal({60000000D, 5046000D, 7738500D, 47215500D}, {fig("C", "TONG_THU_NHAP"), insurance("C"), fig("C", "THUETN_TIEN_THUE"), fig("C", "TIEN_THUC_LINH")})
        ' the program's own bracket walk gives the same tax on the same taxable income
        Assert.Equal(7738500D, New bit2NhanSuBangTinhThueThuNhap().TinhThueThuNhap(fig("C", "THUETN_TIEN_TINH_THUE")))
    End Sub

    ' The price goes under a stage that database/007 seeds (no form in the build adds one); a second price added
    ' and saved in the same opening adds one row, not the first again; a price added and then cancelled is not
    ' saved by the next save; a save with nothing changed is no error.
    <Fact>
    Public Sub PiecePriceAddedUnderAStageIsSavedAndListedUnderIt()
        Dim stage As New bit1CongDoan With {.ID_CD = CInt(Db.ExecuteScalar("SELECT ID_CD FROM bit1CongDoan WHERE MA_CD = 'CD01'", False))}
        Dim f As New frmDonGiaLuong_BP
        f.Show() : Application.DoEvents()
        Try
            Dim tree = Ctl(Of TELDARA.Controls.TreeViewControl)(f, "trvCD")
            tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Chuẩn bị" AndAlso CInt(CType(n, TELDARA.Controls.TreeNodeEx).RowInfo("ID_CD")) = stage.ID_CD)
            Application.DoEvents()
            Dim grd = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1Danhsach")
            Dim addPrice = Sub(note As String, button As String)   ' a price added, then saved or cancelled
                               RunHandler(f, "btnAdd_Click")
                               Assert.True(grd.Enabled)
                               ' it is typed into the grid's empty new row
                               Dim newRow = grd.Rows.Count - 1
                               grd(newRow, "GIA1") = 1500 : grd(newRow, "GIA2") = 1800 : grd(newRow, "GHI_CHU") = note
                               grd.StartEditing(newRow, grd.Cols("MA_NL").Index) : grd.Editor.Text = "THEP01" : grd.FinishEditing()   ' the product by its catalogue code
                               If button = "btnSave_Click" Then grd.Row = grd.Rows.Count - 1    ' the cursor moves on to the next empty row: the price is ended (Cancel is clicked in its row)
                               RunHandler(f, button)
                           End Sub
            addPrice("Sợi 30", "btnSave_Click") : addPrice("Sợi 31", "btnSave_Click")   ' two prices, one after the other in this opening
            Assert.Equal({"1500.0000 Thép tấm 5mm Sợi 30", "1500.0000 Thép tấm 5mm Sợi 31"}, Db.LoadTable("SELECT CONCAT(g.GIA1, ' ', n.TEN_NL, ' ', g.GHI_CHU) FROM bit1DongiaCongdoan g JOIN bit1NguonLuc n ON n.ID_NL = g.ID_NL WHERE g.ID_CD = @CD AND g.GHI_CHU LIKE 'Sợi 3_' ORDER BY 1", {New DbParameter("@CD", stage.ID_CD, False)}, False).Rows.Cast(Of DataRow)().Select(Function(x) CStr(x(0))).ToArray())
            tree.SelectedNode = Nothing : tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().First(Function(n) CInt(CType(n, TELDARA.Controls.TreeNodeEx).RowInfo("ID_CD")) = stage.ID_CD)
            Application.DoEvents()
            Assert.Equal({"Sợi 30", "Sợi 31"}, CType(grd.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(x) CStr(x("GHI_CHU"))).OrderBy(Function(x) x).ToArray())   ' same stage and product: their order isn't set
            ' the second price picked in the read-only list and deleted; a third one added and saved after it
            Assert.True(grd.Enabled)
            grd.Row = grd.FindRow("Sợi 31", grd.Rows.Fixed, grd.Cols("GHI_CHU").Index, False)
            Answer(DialogResult.Yes) : RunHandler(f, "btnDelete_Click")
            addPrice("Sợi 39", "btnCancel_Click") : addPrice("Sợi 32", "btnSave_Click")
            Assert.Equal({"Sợi 30", "Sợi 32"}, Db.LoadTable("SELECT GHI_CHU FROM bit1DongiaCongdoan WHERE ID_CD = @CD AND GHI_CHU LIKE 'Sợi 3_' ORDER BY 1", {New DbParameter("@CD", stage.ID_CD, False)}, False).Rows.Cast(Of DataRow)().Select(Function(x) CStr(x(0))).ToArray())
            RunHandler(f, "btnEdit_Click") : RunHandler(f, "btnSave_Click")   ' a save with nothing changed is told so, not that a price could not be deleted
            Assert.DoesNotContain("Đơn giá không xóa được vì không đủ quyền hạn bạn xóa dữ liệu", Application.OpenForms.OfType(Of Form)().Where(Function(a) a.GetType().Name = "AlertForm").Select(Function(a) a.Controls(0).Text))
        Finally
            f.Close()
            Db.Execute("DELETE FROM bit1DongiaCongdoan WHERE ID_CD = @CD AND GHI_CHU LIKE 'Sợi 3_'", {New DbParameter("@CD", stage.ID_CD, False)}, False)
        End Try
    End Sub

    <Fact>
    Public Sub SalaryFormulaEditedOnItsRowIsSaved()
        Dim code As String = "F" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim id As Integer = CInt(Db.ExecuteScalar("SELECT IFNULL(MAX(ID_CT), 0) + 1 FROM Sys_Thamso_TinhLuong", False))
        Db.Execute("INSERT INTO Sys_Thamso_TinhLuong (ID_CT, MA_CT, TEN_CT, CONG_THUC) VALUES (@ID, @MA, 'Lương thời gian', '')",
                   {New DbParameter("@ID", id, False), New DbParameter("@MA", code, False)}, False)
        Dim f As New CongThucTinhLuongForm
        f.Show() : Application.DoEvents()
        Try
            ' The first unit's department formulas saved with none marked, and a delete answered No, first: the save
            ' still reaches the database (read on a connection of its own).
            Db.Execute("INSERT INTO LST_CongThucLuong_BoPhan (ID_BP, ID_CT) VALUES (1, @ID)", {New DbParameter("@ID", id, False)}, False)
            Using d As New frmCongThucLuong_BoPhan
                d.Show() : Application.DoEvents() : RunHandler(d, "btnEdit_Click") : RunHandler(d, "btnSave_Click")
            End Using
            Dim grd = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1gThamSo_CongThuc")
            grd.Select(grd.FindRow(code, grd.Rows.Fixed, grd.Cols("MA_CT").Index, False), grd.Cols.Fixed)
            Application.DoEvents()
            Answer(DialogResult.No) : RunHandler(f, "btnDelete_Click")
            RunHandler(f, "btnEdit_Click")
            Ctl(Of TextBox)(f, "txtCong_Thuc").Text = "[MUC_LUONG]*[CONG_TINH_LUONG]/[CONG_CHUAN]"
            RunHandler(f, "btnSave_Click")
            Using c As New System.Data.SqlClient.SqlConnection(Db.ConnectionString)
                c.Open()
                Dim cmd As New System.Data.SqlClient.SqlCommand("SELECT CONG_THUC FROM Sys_Thamso_TinhLuong WHERE ID_CT = @ID", c)
                cmd.Parameters.AddWithValue("@ID", id)
                Assert.Equal("[MUC_LUONG]*[CONG_TINH_LUONG]/[CONG_CHUAN]", CStr(cmd.ExecuteScalar()))
            End Using
        Finally
            f.Close()
            Db.RollBack()
            Db.Execute("DELETE FROM LST_CongThucLuong_BoPhan WHERE ID_CT = @ID", {New DbParameter("@ID", id, False)}, False)
        End Try
    End Sub

    ' Loading a timesheet from Excel: the sheet's rows fill the grid, Apply keeps the chosen staff-code
    ' and days columns, and the next load offers them again.
    <Fact>
    Public Sub TimesheetLoadedFromExcelKeepsTheChosenColumnsForTheNextLoad()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "bangcong_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim book As New C1.C1Excel.C1XLBook
        Dim sheet = book.Sheets(0)
        sheet(0, 0).Value = "MA_NV" : sheet(0, 1).Value = "HO_TEN" : sheet(0, 2).Value = "SO_CONG"
        For i As Integer = 1 To 3
            sheet(i, 0).Value = "NV0" & i : sheet(i, 1).Value = "Người " & i : sheet(i, 2).Value = 20 + i
        Next
        book.Save(file)
        Dim load = Function() As LoadBangCongForm
                       Dim f As New LoadBangCongForm
                       f.Show() : Application.DoEvents()
                       Ctl(Of Control)(f, "c1ddFilePath").Text = file
                       RunHandler(f, "btnLoadData_Click")
                       Return f
                   End Function
        Dim first = load()
        Assert.Equal(3, CType(first.DataGrid, C1.Win.C1FlexGrid.C1FlexGrid).Rows.Count - CType(first.DataGrid, C1.Win.C1FlexGrid.C1FlexGrid).Rows.Fixed)
        first.LookupField = "MA_NV" : first.ValueField = "SO_CONG"
        RunHandler(first, "btnApply_Click")
        Assert.Equal(DialogResult.OK, first.DialogResult)
        Dim second = load()
        Try
            Assert.Equal({"MA_NV", "SO_CONG"}, {second.LookupField, second.ValueField})
        Finally
            second.Close()
        End Try
    End Sub

    ' Working out one income's tax leaves the loaded brackets' limits as they are, so
    ' the next amount still falls in its own bracket (8M in bracket 2, above 5M up to 10M).
    <Fact>
    Public Sub TaxWorkedOutForOneIncomeLeavesTheBracketOfTheNextAmount()
        Dim tax As New bit2NhanSuBangTinhThueThuNhap
        Assert.Equal(2, CInt(tax.GetDinhMucTinhThue(8000000D)("TT")))
        Assert.Equal(513000D, tax.TinhThueThuNhap(7630000D))
        Assert.Equal(2, CInt(tax.GetDinhMucTinhThue(8000000D)("TT")))
    End Sub

    ' The salary parameter's value is locked like the other fields outside editing.
    <Fact>
    Public Sub SalaryParameterValueIsLockedLikeTheOtherFieldsOutsideEditing()
        Dim f As New ThamSoTinhLuongForm
        f.Show() : Application.DoEvents()
        Try
            Dim value = Ctl(Of C1.Win.C1Input.C1NumericEdit)(f, "c1nGia_Tri")
            Assert.True(Ctl(Of TextBox)(f, "txtMA_TS").ReadOnly)
            Assert.True(value.ReadOnly)
            RunHandler(f, "btnEdit_Click")
            Assert.False(value.ReadOnly)
            RunHandler(f, "btnCancel_Click")
            Assert.True(value.ReadOnly)
        Finally
            f.Close()
        End Try
    End Sub

    ' The detail lines of a production slip are read for that slip.
    <Fact>
    Public Sub ProductionSlipDetailLinesAreReadForTheirSlip()
        Dim slip = CInt(Db.ExecuteScalar("SELECT IFNULL(MAX(ID_PS), 0) + 1000 FROM bit2PSSanXuatSP_DT_Chitiet", False))
        Db.Execute("INSERT INTO bit2PSSanXuatSP_DT_Chitiet (ID_PS, SO_LUONG) VALUES (@P, 3), (@P, 4), (@P + 1, 5)", {New DbParameter("@P", slip, False)}, False)
        Dim lines = New bit2PSSanXuatSP_DT_Chitiet_Class().LoadTable(slip)
        Assert.Equal({3D, 4D}, lines.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("SO_LUONG"))).OrderBy(Function(x) x).ToArray())
    End Sub
End Class
