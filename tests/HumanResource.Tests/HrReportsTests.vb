' 007's salary reports as a user runs them: a department, staff with a salary decision and payroll sheets
' computed by HR_BANG_LUONG_TINH_LUONG, then the report form's boxes filled and its print button clicked.
Public Class HrReportsTests

    Private Shared Function P(name As String, value As Object) As DbParameter
        Return New DbParameter(name, value, False)
    End Function

    Private Shared Function Click(f As Form, button As String) As Form()
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        CType(f.GetType().GetProperty(button, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Button).PerformClick()
        Return Application.OpenForms.Cast(Of Form)().Where(Function(x) Not before.Contains(x)).ToArray()
    End Function

    <Fact>
    Public Sub TongHopThuNhapNam_ListsTheTickedDepartmentsStaffWithEachMonthsIncome()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        Dim key As String = "R" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Db.Execute("INSERT INTO bit1BoPhan (MA_BP, TEN_BP) VALUES (@MA, @MA)", {P("@MA", key)}, False)
        Dim idBp As Integer = CInt(Db.ExecuteScalar("SELECT ID_BP FROM bit1BoPhan WHERE MA_BP = @MA", {P("@MA", key)}, False))
        Db.Execute("INSERT INTO bit2NhanSuHoSo (MA_DT, TEN_DT, ID_BP) VALUES (@MA, @MA, @BP)", {P("@MA", key & "A"), P("@BP", idBp)}, False)
        Dim idDt As Integer = CInt(Db.ExecuteScalar("SELECT ID_DT FROM bit2NhanSuHoSo WHERE MA_DT = @MA", {P("@MA", key & "A")}, False))
        Db.Execute("INSERT INTO QD_TANGLUONG (ID_DT, NGAY_TGL, MUC_LUONG) VALUES (@DT, '2005-01-01', 8000000)", {P("@DT", idDt)}, False)
        Dim sheets As New List(Of Integer)
        For m As Integer = 1 To 3
            Db.Execute("INSERT INTO bit2NhanSuBangLuong (MA_BANG_LUONG, NAM, THANG, TU_NGAY, DEN_NGAY, ID_BP) VALUES (@MA, 2006, @T, @TU, @DEN, @BP)",
                       {P("@MA", key & m), P("@T", m), P("@TU", New Date(2006, m, 1)), P("@DEN", New Date(2006, m, 28)), P("@BP", idBp)}, False)
            sheets.Add(CInt(Db.ExecuteScalar("SELECT ID_BANG_LUONG FROM bit2NhanSuBangLuong WHERE MA_BANG_LUONG = @MA", {P("@MA", key & m)}, False)))
            Db.Execute("CALL HR_BANG_LUONG_TINH_LUONG(@ID)", {P("@ID", sheets.Last())}, False)
        Next
        Dim f As New TongHopThuNhapNamReportForm With {.fTieude = "Tổng hợp thu nhập năm"}
        Try
            f.Show()
            Application.DoEvents()
            Dim grid = CType(f.Controls.Find("C1Bo_Phan", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            For i As Integer = 0 To grid.Rows.Count - 1
                If CStr(grid.Rows(i)("Ma_Bo_Phan")) = key Then grid.Rows(i)("Chon") = True
            Next
            ' Months 01..02 of year 06 (the form's defaults): March's sheet stays out.
            Dim opened = Click(f, "BtnIn").OfType(Of frmBaoCao1)().Single()
            Dim rows = opened.fdatatable.Rows.Cast(Of DataRow)().ToArray()
            Assert.Equal({key & "A"}, rows.Select(Function(r) CStr(r("Ma_NV"))).ToArray())
            Assert.Equal(8000000D, CDec(rows(0)("Thang1")))
            Assert.Equal(8000000D, CDec(rows(0)("Thang2")))
            Assert.Equal(0D, CDec(rows(0)("Thang3")))
            opened.Close()
            ' A range running backwards is refused before anything is read.
            CType(f.Controls.Find("cmbtuthang", True)(0), Control).Text = "03"
            Dim closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList().ForEach(Sub(x) x.Close())
            closer.Start()
            Assert.Empty(Click(f, "BtnIn").OfType(Of frmBaoCao1)())
            closer.Stop()
        Finally
            f.Close()
            For Each s In sheets
                Db.Execute("DELETE FROM bit2NhanSuBangLuongChiTiet WHERE ID_BANG_LUONG = @ID", {P("@ID", s)}, False)
                Db.Execute("DELETE FROM bit2NhanSuBangLuong WHERE ID_BANG_LUONG = @ID", {P("@ID", s)}, False)
            Next
            Db.Execute("DELETE FROM QD_TANGLUONG WHERE ID_DT = @DT", {P("@DT", idDt)}, False)
            Db.Execute("DELETE FROM bit2NhanSuHoSo WHERE ID_DT = @DT", {P("@DT", idDt)}, False)
            Db.Execute("DELETE FROM bit1BoPhan WHERE ID_BP = @BP", {P("@BP", idBp)}, False)
        End Try
    End Sub

    <Fact>
    Public Sub ReportOptions_KeepOnlyTheLastTickedOptionAndSaveIt()
        Dim f As New frmReport_Options()
        Try
            f.Show()
            Application.DoEvents()
            Dim grid = CType(f.Controls.Find("C1hienthi", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            ' Ticking option 3, then option 2 (a boolean cell's edit toggles it).
            grid.StartEditing(3, grid.Cols("IsUsed").Index)
            grid.StartEditing(2, grid.Cols("IsUsed").Index)
            CType(f.Controls.Find("btnnhan", True)(0), Button).PerformClick()
        Finally
            f.Close()
        End Try
        Dim saved = frmReport_Options.TableConfig().Select("IsUsed = True")
        Assert.Equal({2L}, saved.Select(Function(r) CLng(r("ID"))).ToArray())
        Assert.Equal(frmReport_Options.Options_Print.ID_BP, frmReport_Options.TuyChonIn)
    End Sub

    <Fact>
    Public Sub ReportOptions_CancelKeepsTheOptionChosenBefore()
        frmReport_Options.TuyChonIn = frmReport_Options.Options_Print.ID_BP
        Dim f As New frmReport_Options()
        Try
            f.Show()
            Application.DoEvents()
            Dim grid = CType(f.Controls.Find("C1hienthi", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            ' Ticking option 4, then cancelling.
            grid.StartEditing(4, grid.Cols("IsUsed").Index)
            CType(f.Controls.Find("btnHuy", True)(0), Button).PerformClick()
        Finally
            f.Close()
        End Try
        Assert.Equal(frmReport_Options.Options_Print.ID_BP, frmReport_Options.TuyChonIn)
    End Sub

    <Fact>
    Public Sub ReportViewer_WritesAPhoneNumberOrDateCharacterByCharacterLikeOtherText()
        Using f As New frmReportMain()
            Assert.Equal(f.TextToAsc("T") & f.TextToAsc("0912345678"), f.TextToAsc("T0912345678"))
            Assert.Equal(f.TextToAsc("T") & f.TextToAsc("01/02/2006"), f.TextToAsc("T01/02/2006"))
        End Using
    End Sub

    <Fact>
    Public Sub ReportDictionary_FirstOpenedListsEachFieldOnce()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        Dim key As String = "D" & Guid.NewGuid().ToString("N").Substring(0, 6)
        For i As Integer = 1 To 3
            Db.Execute("INSERT INTO tblDictionary (DictName, Value) VALUES (@N, '')", {P("@N", key & i)}, False)
        Next
        ' The program's folder holds no dictionary file yet.
        Dim folder As String = Application.StartupPath & "\TemplateReports\DictionaryThao.xml"
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        Dim f As New Form2()
        Try
            f.Show()
            Application.DoEvents()
            Dim grid = CType(f.Controls.Find("C1hienthi", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            Assert.Equal(3, CType(grid.DataSource, DataTable).Select("DictName LIKE '" & key & "%'").Length)
        Finally
            f.Close()
            Db.Execute("DELETE FROM tblDictionary WHERE DictName LIKE @N", {P("@N", key & "%")}, False)
            If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub Payslips_WithoutAStaffMember_SayCodesOwnMessageAndShowNoReport()
        Dim f As New BangKeLuongReportForm()
        Try
            f.Show()
            Application.DoEvents()
            Dim before = Application.OpenForms.Cast(Of Form)().ToList()
            CType(f.GetType().GetProperty("btnOK", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripButton).PerformClick()
            Dim opened = Application.OpenForms.Cast(Of Form)().Where(Function(x) Not before.Contains(x)).ToList()
            Assert.Equal({"Bạn chưa chọn nhân viên!"}, opened.Select(Function(x) x.Controls(0).Text).ToArray())
            opened.ForEach(Sub(x) x.Close())
        Finally
            f.Close()
        End Try
    End Sub

    ' The caption's middle falls within the box's height.
    Private Shared Function Beside(f As Form, caption As String, box As String) As Boolean
        Dim c = f.Controls.Find(caption, True)(0), b = f.Controls.Find(box, True)(0)
        Return b.Top <= c.Top + c.Height \ 2 AndAlso c.Top + c.Height \ 2 <= b.Bottom
    End Function

    ' The insurance and the home-affairs salary reports' dialogs: each box sits on the line of its own caption.
    <Fact>
    Public Sub InsuranceAndHomeAffairsSalaryReports_EachBoxSitsBesideItsCaption()
        Using f As New frm_BHXH_BHYT()
            Assert.True(Beside(f, "Label1", "cmbID_BP"))   ' Bộ phận
            Assert.True(Beside(f, "Label2", "cmbID_DT"))   ' Diện quản lý
            Assert.True(Beside(f, "Label3", "dtmTuNgay"))  ' Từ ngày
        End Using
        Using f As New frmBC_LuongNoiVu()
            Assert.True(Beside(f, "Label1", "cmbID_BP"))   ' Bộ phận
            Assert.True(Beside(f, "Label2", "dtmTuNgay"))  ' Từ ngày
            Assert.True(Beside(f, "Label3", "cmbID_DT"))   ' Đối tượng
        End Using
    End Sub

End Class
