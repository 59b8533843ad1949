Imports System.IO
Imports NPOI.XSSF.UserModel

' 003's jobs through its own classes, on postings of a test account dated 2099 (the stand-in database
' with database/*.sql loaded): January's posting makes February's opening balance.
Public Class PostingsFixture
    Implements IDisposable

    Public ReadOnly Account As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 6)
    Public ReadOnly FirstId As Integer = 700000000 + New Random().Next(1000000) * 10

    Public Sub New()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        SessionHelper.Load("admin", 1)
        ' ID_PS, date, voucher no, debit, credit, amount; the last leaves receivable 131 without its partner
        For Each p In {"0|2099-01-10|" & Account & "A|" & Account & "|411|500", "1|2099-02-05|" & Account & "B|" & Account & "|411|200",
                       "2|2099-02-20|" & Account & "C|642|" & Account & "|50", "3|2099-02-21|" & Account & "D|131|511|70"}
            Dim v = p.Split("|"c)
            Db.Execute("INSERT INTO BITvSoCai (ID_PS, ID_DV, NGAY_CT, SO_CT, DIEN_GIAI, MA_TK_NO, MA_TK_CO, TIEN) VALUES (@ID_PS, 1, @NGAY, @SO_CT, 'Thử', @NO, @CO, @TIEN)",
                {New DbParameter("@ID_PS", FirstId + CInt(v(0))), New DbParameter("@NGAY", CDate(v(1))), New DbParameter("@SO_CT", v(2)),
                 New DbParameter("@NO", v(3)), New DbParameter("@CO", v(4)), New DbParameter("@TIEN", CDec(v(5)))})
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Db.Execute("DELETE FROM BITvSoCai WHERE ID_PS BETWEEN @A AND @B", {New DbParameter("@A", FirstId), New DbParameter("@B", FirstId + 9)})
    End Sub
End Class

Public Class ReportCommonTests
    Implements IClassFixture(Of PostingsFixture)

    Private ReadOnly P As PostingsFixture

    Public Sub New(fixture As PostingsFixture)
        P = fixture
    End Sub

    ''' <summary>Closes the message boxes the code asks while a test runs (answers No/Cancel).</summary>
    Private Shared Function CloseDialogs() As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.Close())
        t.Start()
        Return t
    End Function

    Private Function Ledger(fromDate As Date, toDate As Date) As ReportsClass
        Dim rpt As New ReportsClass With {.ReportSource = "dbo.spSoChiTietTaiKhoan", .HasOpeningValue = True, .Accumulated = True,
            .LeftColumn = "PS_NO", .RightColumn = "PS_CO", .AccumulatedColumn = "DU_CUOI", .Name = "SoChiTietTaiKhoan"}
        rpt.ReportSourceParameterList = New List(Of DbParameter) From {New DbParameter("@TU_NGAY", fromDate), New DbParameter("@DEN_NGAY", toDate),
            New DbParameter("@MA_TK", P.Account), New DbParameter("@MA_TKDUs", ""), New DbParameter("@ID_DV", 1), New DbParameter("@ID_DT", 0),
            New DbParameter("@ID_SP", 0), New DbParameter("@ID_KM", 0), New DbParameter("@ID_VV", 0), New DbParameter("@ID_YTP", 0),
            New DbParameter("@ID_TT", 0), New DbParameter("@ID_NHOM_DT", 0), New DbParameter("@ID_NHOM_SP", 0)}
        rpt.ShowTableViewWithAction("NGAY_CT:Ngày;SO_CT:Số CT;PS_NO:Nợ;PS_CO:Có;DU_CUOI:Dư")
        Application.OpenForms.OfType(Of TablePreviewForm)().ToList().ForEach(Sub(f) f.Dispose())
        Return rpt
    End Function

    <Fact>
    Public Sub AccountLedgerOpensWithEarlierPostingsAndExportsToExcel()
        Dim rpt = Ledger(#2/1/2099#, #2/28/2099#)
        Assert.Equal(500D, rpt.OpeningValue)
        Dim rows = CType(rpt.ReportSourceSet, DataTable).Select("SO_CT LIKE '" & P.Account & "*'", "NGAY_CT")
        Assert.Equal({700D, 650D}, rows.Select(Function(r) CDec(r("DU_CUOI"))).ToArray())
        Dim file = Path.Combine(Path.GetTempPath(), P.Account & ".xlsx")
        Using CloseDialogs()
            rpt.SaveExcel(file, CType(rpt.ReportSourceSet, DataTable).DefaultView)
        End Using
        Using s = IO.File.OpenRead(file)
            Dim sheet = New XSSFWorkbook(s).GetSheetAt(0)
            Dim values = Enumerable.Range(0, sheet.LastRowNum + 1).Select(Function(i) sheet.GetRow(i)).Where(Function(r) r IsNot Nothing) _
                .SelectMany(Function(r) r.Cells).Where(Function(c) c.CellType = NPOI.SS.UserModel.CellType.Numeric).Select(Function(c) CDec(c.NumericCellValue)).ToList()
            Assert.Contains(650D, values)
            ' Below the opening and closing balance lines each value stands under its own header.
            Dim cells = Enumerable.Range(0, sheet.LastRowNum + 1).Select(Function(i) sheet.GetRow(i)).Where(Function(r) r IsNot Nothing).SelectMany(Function(r) r.Cells).ToList()
            Dim du = cells.First(Function(c) c.CellType = NPOI.SS.UserModel.CellType.String AndAlso c.StringCellValue = "Dư").ColumnIndex
            Dim rowC = cells.First(Function(c) c.CellType = NPOI.SS.UserModel.CellType.String AndAlso c.StringCellValue = P.Account & "C").Row
            Assert.Equal(650D, CDec(rowC.GetCell(du).NumericCellValue))
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub ExportOfAReportWithoutColumnListTakesTheCommonColumns()
        Dim rpt As New ReportsClass With {.ReportSource = "SELECT NGAY_CT, SO_CT, TIEN FROM BITvSoCai WHERE SO_CT = @SO_CT", .Name = P.Account}
        rpt.ReportSourceParameterList = New List(Of DbParameter) From {New DbParameter("@SO_CT", P.Account & "A")}
        Dim folder = LocaleFile.Folder
        LocaleFile.Folder = Path.Combine(Path.GetDirectoryName(GetType(ReportCommonTests).Assembly.Location), "Settings")
        Try
            rpt.LoadReportSourceSet()
            rpt.UpdateColumnInfo()
        Finally
            LocaleFile.Folder = folder
        End Try
        Dim file = Path.Combine(Path.GetTempPath(), P.Account & "C.xlsx")
        Using CloseDialogs()
            rpt.SaveExcel(file, CType(rpt.ReportSourceSet, DataTable).DefaultView)
        End Using
        Using s = IO.File.OpenRead(file)
            Dim sheet = New XSSFWorkbook(s).GetSheetAt(0)
            Dim texts = Enumerable.Range(0, sheet.LastRowNum + 1).Select(Function(i) sheet.GetRow(i)).Where(Function(r) r IsNot Nothing) _
                .SelectMany(Function(r) r.Cells).Where(Function(c) c.CellType = NPOI.SS.UserModel.CellType.String).Select(Function(c) c.StringCellValue).ToList()
            Assert.Contains("Số CT", texts)
            Assert.Contains(P.Account & "A", texts)
        End Using
        IO.File.Delete(file)
    End Sub

    ' A report file that does not load gives way to the automatic layout of the report's columns.
    <Fact>
    Public Sub ADamagedReportFileFallsBackToTheAutomaticLayout()
        Dim file = Path.Combine(Path.GetTempPath(), P.Account & ".xml")
        IO.File.WriteAllText(file, "<Reports><Report")
        Dim rpt As New ReportsClass With {.ReportSource = "SELECT NGAY_CT, SO_CT, TIEN FROM BITvSoCai WHERE SO_CT = @SO_CT", .Name = P.Account, .DefinitionFile = file}
        rpt.ReportSourceParameterList = New List(Of DbParameter) From {New DbParameter("@SO_CT", P.Account & "A")}
        Dim folder = LocaleFile.Folder
        LocaleFile.Folder = Path.Combine(Path.GetDirectoryName(GetType(ReportCommonTests).Assembly.Location), "Settings")
        Try
            rpt.LoadReportSourceSet()
            rpt.UpdateColumnInfo()
            Assert.Contains(rpt.LoadReportDefinition().Fields.OfType(Of C1.Win.FlexReport.Field)(), Function(f) f.Text = "Số CT")
        Finally
            LocaleFile.Folder = folder
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub OpeningBalanceIsTheDayBeforeThePeriod()
        ' From 6 February the 5 February posting is already in the opening balance.
        Assert.Equal(700D, Ledger(#2/6/2099#, #2/28/2099#).OpeningValue)
    End Sub

    <Fact>
    Public Sub ErrorCheckReportsOnlyTheTickedKinds()
        Using f As New KiemTraLoiForm
            f.ActionLoadSettings()
            f.TU_NGAY = #2/1/2099#
            f.DEN_NGAY = #2/28/2099#
            f.SearchError()
            Assert.Contains(f.DataSource.Rows.Cast(Of DataRow), Function(r) CStr(r("SO_CT")) = P.Account & "D" AndAlso CStr(r("DIEN_GIAI_LOI")).Contains("thiếu đối tượng"))
            CType(f.Controls.Find("chkBIT_DT", True)(0), CheckBox).Checked = False
            f.SearchError()
            Assert.DoesNotContain(f.DataSource.Rows.Cast(Of DataRow), Function(r) CStr(r("SO_CT")) = P.Account & "D")
        End Using
    End Sub

    <Fact>
    Public Sub VoucherSearchSumsOneRowPerVoucher()
        Using f As New TimKiemChungTuForm
            f.TU_NGAY = #1/1/2099#
            f.DEN_NGAY = #12/31/2099#
            f.SO_CT = P.Account & "B"
            CType(f.Controls.Find("optSummaryView", True)(0), RadioButton).Checked = True
            f.SearchBiLL()
            Assert.Equal(200D, CDec(f.DataSource.Rows.Cast(Of DataRow).Single()("TIEN")))
        End Using
    End Sub

    <Fact>
    Public Sub EditedPrintTemplateIsSavedNotDeleted()
        Dim tag As New DbParameter("@T", "ID_LOAI_CT=" & (P.FirstId Mod 100000 + 1))
        Db.Execute("INSERT INTO bit9Reports (ReportUI, ReportName, ReportTitle, ReportDescription, ReportFile, ReportSource, ReportSourceSub, ReportTag, ReportIndex, BranchID) " &
                   "VALUES ('btnThu', 'PhieuKeToan', 'Thử', 'Cũ', '', '', '', @T, 1, 0)", tag)
        ' A second template the user leaves alone keeps its modification date.
        Db.Execute("INSERT INTO bit9Reports (ReportUI, ReportName, ReportTitle, ReportDescription, ReportFile, ReportSource, ReportSourceSub, ReportTag, ReportIndex, BranchID, DateModified) " &
                   "VALUES ('btnThu2', 'PhieuKeToan', 'Thử', 'Cũ', '', '', '', @T, 1, 0, '2000-01-01')", tag)
        Try
            Using f As New MauInChungTuForm With {.ID_LOAI_CT = P.FirstId Mod 100000 + 1}
                f.Show()
                Dim run = Sub(name As String, args As Object()) f.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, args)
                run("SetFormState", {CInt(ActionStateEnum.Editing)})
                Dim grid As Object = f.Controls.Find("c1gList", True)(0)
                grid(grid.Rows.Fixed, "ReportDescription") = "Mới"
                run("btnSave_Click", {Nothing, EventArgs.Empty})
            End Using
            Assert.Equal("Mới", Db.ExecuteScalar("SELECT ReportDescription FROM bit9Reports WHERE ReportTag = @T AND ReportUI = 'btnThu'", tag))
            Assert.Equal(#1/1/2000#, CDate(Db.ExecuteScalar("SELECT DateModified FROM bit9Reports WHERE ReportTag = @T AND ReportUI = 'btnThu2'", tag)))
        Finally
            Db.Execute("DELETE FROM bit9Reports WHERE ReportTag = @T", tag)
        End Try
    End Sub

    <Fact>
    Public Sub NumbersAreSpelledInVietnamese()
        App.CultureInfo = CType(Globalization.CultureInfo.InvariantCulture.Clone(), Globalization.CultureInfo)
        Dim s As New NumberSpellingClass
        Assert.Equal("Một nghìn hai trăm ba mươi bốn đồng", s.SpellMoney(1234))
        Assert.Equal("Hai triệu không trăm mười lăm đồng", s.SpellMoney(2000015))
        Assert.Equal("Âm mười lăm đồng", s.SpellMoney(-15))
        Assert.Equal("Không đồng", s.SpellMoney(0))
        Assert.Equal("Một trăm đồng và năm sáu xu", s.SpellMoney("100.56"))
        Assert.Equal("Ba phẩy không năm", s.SpellNumber("3.05"))
        Assert.Equal("Không phẩy năm", s.SpellNumber("0.5"))
        Assert.Equal("Hai mươi mốt nghìn một trăm linh năm đồng", s.SpellMoney(21105))
        Assert.Equal("", s.SpellMoney("abc"))
    End Sub

    ' Dollars read their fraction as cents: one digit is tens of cents, and digits past the second are dropped.
    <Fact>
    Public Sub DollarFractionsAreReadAsCents()
        App.CultureInfo = CType(Globalization.CultureInfo.InvariantCulture.Clone(), Globalization.CultureInfo)
        Dim s As New NumberSpellingClass
        Assert.Equal("Mười đô la Mỹ và năm mươi sen", s.SpellMoneyUSD("10.5"))
        Assert.Equal("Mười đô la Mỹ và năm sen", s.SpellMoneyUSD("10.05"))
        Assert.Equal("Mười đô la Mỹ và năm mươi sen", s.SpellMoneyUSD("10.505"))
        Assert.Equal("Mười đô la Mỹ", s.SpellMoneyUSD("10.001"))
    End Sub
    ' A report text not stored yet is stored once with its default, however often it is read.
    <Fact>
    Public Sub AMissingReportTextIsStoredOnce()
        Dim name As New DbParameter("@N", P.Account)
        Try
            Dim v As New ReportVarsClass
            Assert.Equal("Ông A", v.GetVar(P.Account, "Ông A", ""))
            Assert.Equal("Ông A", v.GetVar(P.Account, "Ông A", ""))
            Assert.Equal(1, CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM bit9ReportVars WHERE VarName = @N", name)))
        Finally
            Db.Execute("DELETE FROM bit9ReportVars WHERE VarName = @N", name)
        End Try
    End Sub

    <Fact>
    Public Sub ConsolidationClosesTheTickedUnitsAccountBalances()
        Dim ngay = #2/28/2099#
        Dim t = CloseDialogs()
        Try
            Using f As New TongHopSoLieuForm
                f.Show()
                Application.DoEvents()
                CType(f.Controls.Find("c1dDEN_NGAY", True)(0), C1.Win.C1Input.C1DateEdit).Value = ngay
                CType(f.Controls.Find("CheckBox1", True)(0), CheckBox).Checked = False
                CType(f.Controls.Find("ToolStrip", True)(0), ToolStrip).Items("btnCalculate").PerformClick()
            End Using
            Dim args = {New DbParameter("@D", ngay), New DbParameter("@TK", P.Account)}
            Assert.Equal(650D, CDec(Db.ExecuteScalar("SELECT DU_NO FROM bit3CuoiKyTaiKhoan WHERE NGAY_PS = @D AND KIEU = 0 AND ID_DV = 1 AND MA_TK = @TK", args)))
            Db.Execute("DELETE FROM bit3CuoiKyTaiKhoan WHERE NGAY_PS = @D", args)
        Finally
            t.Stop()
        End Try
    End Sub

    ' The voucher search's condition boxes beside the wide ones (dates, accounts, unit, voucher no., amount, warehouse,
    ' lot…) are drawn wide enough for a date once the form is shown.
    <Fact>
    Public Sub VoucherSearchConditionBoxesShowTheirText()
        Using f As New TimKiemChungTuForm
            f.Show()
            Application.DoEvents()
            Dim need = TextRenderer.MeasureText("31/12/2099", f.Font).Width
            For Each n In "c1dTU_NGAY c1dDEN_NGAY cmbTaiKhoan cmbTaiKhoanDoiUng cmbDonVi txtSO_CT cmbNhomDoiTuong c1nTIEN_MIN drdNguonLuc cmbKho drdLoHang".Split(" "c)
                Assert.True(f.Controls.Find(n, True)(0).Width > need, n)
            Next
        End Using
    End Sub

    ' The voucher search and the error check close (Đóng) as soon as they are asked, without a pick list for
    ' a box the user never left ("Yếu tố" with no cost factor, "Đơn vị" showing its text "Chọn đơn vị"), and the
    ' voucher search also after every box was tabbed through with nothing typed (its optional boxes take an empty
    ' text, and an account typed after that, before its list was loaded, is no error); a pick list that opens all
    ' the same is closed unanswered, which keeps its form open.
    <Fact>
    Public Sub SearchFormsCloseWithoutOpeningAPickList()
        Using CloseDialogs()
            For Each f As FormBase16 In {New TimKiemChungTuForm, New KiemTraLoiForm}
                f.Show()
                Application.DoEvents()
                If TypeOf f Is TimKiemChungTuForm Then
                    For i = 1 To 40
                        f.SelectNextControl(f.ActiveControl, True, True, True, True)
                        Application.DoEvents()
                    Next
                    Dim account = f.Controls.Find("cmbTaiKhoan", True)(0)
                    account.Focus() : account.Text = "111"    ' typed after tabbing through, before its list was ever loaded
                End If
                CType(f.Controls.Find("ToolStrip", True)(0), ToolStrip).Items("btnClose").PerformClick()
                Assert.True(f.IsDisposed, f.Name)
            Next
        End Using
    End Sub

    ' The tree preview's Excel (Express) export writes the file picked in its save dialog, and its search button (F7)
    ' opens the voucher search.
    <Fact>
    Public Sub TreePreviewExportsToThePickedFile()
        Dim table As New DataTable
        table.Columns.Add("SO_CT") : table.Columns.Add("TIEN", GetType(Decimal))
        table.Rows.Add(P.Account & "A", 500D)
        Dim rpt As New ReportsClass With {.Name = P.Account, .ReportSourceSet = table, .ColumnInfo = Dialogs.GetColumnInfo("SO_CT:Số CT;TIEN:Tiền")}
        Dim file = Path.Combine(Path.GetTempPath(), P.Account & "T.xls")
        Try
            Using t = CloseDialogs(), f As New TreePreviewForm With {.ReportObject = rpt}
                f.GetType().GetMethod("ExportReportSource", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {file, "xls", True})
            End Using
            Assert.True(IO.File.Exists(file))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub TreePreviewSearchOpensTheVoucherSearch()
        Using f As New TreePreviewForm With {.ReportObject = New ReportsClass}
            f.GetType().GetMethod("btnSearch_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
            Dim search = Application.OpenForms.OfType(Of TimKiemChungTuForm)().Single()
            search.Dispose()
        End Using
    End Sub
End Class
