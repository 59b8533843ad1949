' 007's staff lists as a user reads them: people in two departments with contracts, pay rises,
' retirement ages, leaving and advances that put some of them in each list and some out.
Public Class StaffListsTests

    Private Shared Function Codes(table As DataTable, column As String, key As String) As String()
        Return table.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(column))).Where(Function(c) c.StartsWith(key)).Distinct().OrderBy(Function(c) c).ToArray()
    End Function

    ' Two departments and four people: A and B in the first, C and D in the second.
    Private Shared Function Setup(key As String, births As Date()) As Integer()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        Dim ids As New List(Of Integer)
        For Each d In {"1", "2"}
            Db.Execute("INSERT INTO bit1BoPhan (ID_DV, MA_BP, TEN_BP) VALUES (1, @MA, @MA)", {P("@MA", key & d)}, False)
            ids.Add(CInt(Db.ExecuteScalar("SELECT ID_BP FROM bit1BoPhan WHERE MA_BP = @MA", {P("@MA", key & d)}, False)))
        Next
        For i = 0 To 3
            Dim code = key & "ABCD".Substring(i, 1)
            Db.Execute("INSERT INTO bit2NhanSuHoSo (ID_DV, ID_BP, MA_DT, TEN_DT, NGAY_SINH, GIOI_TINH) VALUES (1, @BP, @MA, @MA, @NS, @GT)",
                       {P("@BP", ids(i \ 2)), P("@MA", code), P("@NS", births(i)), P("@GT", If(i Mod 2 = 0, 1, 0))}, False)
            ids.Add(CInt(Db.ExecuteScalar("SELECT ID_DT FROM bit2NhanSuHoSo WHERE MA_DT = @MA", {P("@MA", code)}, False)))
        Next
        Return ids.ToArray() ' bp1, bp2, A, B, C, D
    End Function

    Private Shared Function Key() As String
        Return "L" & Guid.NewGuid().ToString("N").Substring(0, 6)
    End Function

    Private Shared ReadOnly Young As Date() = {#1/1/1990#, #1/1/1991#, #1/1/1992#, #1/1/1993#}

    Private Shared Sub Contract(idDt As Integer, starts As Date, ends As Date)
        Db.Execute("INSERT INTO bit2_QT_HDLD (ID_DT, NGAY_KY_HDLD, NGAY_BDHD, NGAY_KTHD) VALUES (@DT, @BD, @BD, @KT)", {P("@DT", idDt), P("@BD", starts), P("@KT", ends)}, False)
    End Sub

    <Fact>
    Public Sub ExpiringContracts_ListsContractsEndingWithinTheDatesAndThoseLapsedNotRenewed()
        Dim k = Key(), id = Setup(k, Young), t = Date.Today
        Contract(id(2), t.AddYears(-1), t.AddDays(-1))      ' A: ended two days ago
        Contract(id(3), t.AddYears(-1), t.AddDays(60))      ' B: runs on
        Contract(id(4), t.AddYears(-2), t.AddDays(-2))      ' C: ended, then renewed
        Contract(id(4), t.AddDays(-1), t.AddYears(1))
        Contract(id(5), t.AddYears(-3), t.AddDays(-200))    ' D: lapsed long ago, not renewed
        Dim f As New DanhSachHetHanHopDongForm()
        Try
            f.Show()
            Application.DoEvents()
            For Each w In {({-5, 0, 2}), ({30, 90, 3})}   ' past days: A, D; next days: B expiring as well
                Ctl(Of C1.Win.C1Input.C1DateEdit)(f, "c1d_BD").Value = t.AddDays(w(0))
                Ctl(Of C1.Win.C1Input.C1DateEdit)(f, "c1d_KT").Value = t.AddDays(w(1))
                Ctl(Of Button)(f, "btnFilter").PerformClick()
                Dim rows = CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdHSNS").DataSource, DataTable)
                Assert.Equal(If(w(2) = 2, {k & "A", k & "D"}, {k & "A", k & "B", k & "D"}), Codes(rows, "MaSoNV", k))
                Assert.Equal(w(2), rows.Select("MaSoNV LIKE '" & k & "%'").Length)
            Next
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DuePayRises_ListsRisesDatedWithinTheDates()
        Dim k = Key(), id = Setup(k, Young), t = Date.Today
        For Each r In {({id(2), 3}), ({id(3), 40}), ({id(4), 0}), ({id(5), -2})}
            Db.Execute("INSERT INTO QD_TANGLUONG (ID_DT, NGAY_TGL, HE_SO_LUONG, Huy) VALUES (@DT, @NG, 2.34, 0)", {P("@DT", r(0)), P("@NG", t.AddDays(r(1)))}, False)
        Next
        Dim f As New DanhSachSapTangLuongForm()
        Try
            f.Show()
            Application.DoEvents()
            Ctl(Of C1.Win.C1Input.C1DateEdit)(f, "txtDateFrom").Value = t
            Ctl(Of C1.Win.C1Input.C1DateEdit)(f, "txtDateTo").Value = t.AddDays(30)
            Ctl(Of Button)(f, "btnSearch").PerformClick()
            Dim rows = CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "GrList").DataSource, DataTable)
            Assert.Equal({k & "A", k & "C"}, Codes(rows, "MaSoNV", k))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Leavers_ListsTheChosenDepartmentsLeavers()
        Dim k = Key(), id = Setup(k, Young)
        For Each who In {({id(0), id(2)}), ({id(1), id(4)})}
            Dim nv As New bit2NhanSuNghiViec(who(0), who(1), "QD-" & k, Date.Today, Date.Today, 0, "")
            nv.Insert()
        Next
        Dim f As New DanhSachNghiViecForm(0, id(0), 1)
        Try
            f.Show()
            Application.DoEvents()
            Dim rows = CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdDanhSach").DataSource, DataTable)
            Assert.Equal({k & "A"}, Codes(rows, "MA_DT", k))
        Finally
            f.Close()
        End Try
    End Sub

    ' A leaver's cell emptied while the list is edited is refused with a message and keeps its value.
    <Fact>
    Public Sub Leavers_AnEmptiedCellIsRefusedAndKeepsItsValue()
        Dim k = Key(), id = Setup(k, Young)
        Dim nv As New bit2NhanSuNghiViec(id(0), id(2), "QD-" & k, Date.Today, Date.Today, 0, k)
        nv.Insert()
        Dim f As New DanhSachNghiViecForm(0, id(0), 1)
        Try
            f.Show()
            Application.DoEvents()
            RunHandler(f, "btnEdit_Click")
            Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdDanhSach")
            Dim r = grid.Rows.Fixed, c = grid.Cols("GHI_CHU").Index
            Assert.True(grid.StartEditing(r, c))
            grid.Editor.Text = ""
            Answer(DialogResult.OK)
            Assert.False(grid.FinishEditing())
            Assert.Equal(k, Convert.ToString(grid(r, c)))
            grid.FinishEditing(True)
            RunHandler(f, "btnHuy_Click")
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Retirement_ListsTheDepartmentsRetireesAndOffersThoseOfRetirementAge()
        Dim t = Date.Today, k = Key()
        Dim id = Setup(k, {t.AddYears(-60).AddDays(-10), t.AddYears(-40), t.AddYears(-61), t.AddYears(-56)})
        Db.Execute("INSERT INTO OBDANOR.hrm_nghi_huu (ID_DT, ID_BP, NGAY_NGHI) VALUES (@DT, @BP, @NG)", {P("@DT", id(5)), P("@BP", id(1)), P("@NG", t)}, False)
        Dim f As New DanhSachNghiHuuForm(0, id(1), 1)
        Try
            f.Show()
            Application.DoEvents()
            Dim rows = CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "m_Grid").DataSource, DataView).ToTable()
            Assert.Equal({k & "D"}, Codes(rows, "MA_DT", k))
        Finally
            f.Close()
        End Try
        Assert.Equal({k & "A"}, Codes(New bit2NhanSuNghiHuu().AddDS_Huu(id(0)), "MA_DT", k))
        ' with D already on the list, the pick leaves her out and still offers the department's other due person
        Assert.Equal({k & "C"}, Codes(New bit2NhanSuNghiHuu().AddDS_Huu(id(1), CStr(id(5))), "MA_DT", k))
        ' with no department chosen, the pick offers those of no department who are due
        Db.Execute("INSERT INTO bit2NhanSuHoSo (ID_DV, ID_BP, MA_DT, TEN_DT, NGAY_SINH, GIOI_TINH) VALUES (1, 0, @MA, @MA, @NS, 1)", {P("@MA", k & "E"), P("@NS", t.AddYears(-61))}, False)
        Assert.Equal({k & "E"}, Codes(New bit2NhanSuNghiHuu().AddDS_Huu(0), "MA_DT", k))
    End Sub

    <Fact>
    Public Sub Retirement_PickListShowsCodeAndName_AndThePickedJoinTheListWithThem_AndAreSavedOntoIt()
        Dim k = Key(), id = Setup(k, {Date.Today.AddYears(-61), #1/1/1991#, #1/1/1992#, #1/1/1993#}), shown As String() = Nothing
        Dim f As New DanhSachNghiHuuForm(0, id(0), 1), pick As New Timer With {.Interval = 200}
        AddHandler pick.Tick, Sub()
                                  For Each l In Application.OpenForms.OfType(Of TELDARA.CoreSystem.SelectCheckedListClass)().ToList()
                                      Dim box = l.Controls.OfType(Of CheckedListBox)().Single()
                                      shown = box.Items.Cast(Of String)().ToArray()
                                      box.SetItemChecked(0, True) : l.DialogResult = DialogResult.OK : pick.Stop()
                                  Next
                              End Sub
        Try
            f.Show()
            Application.DoEvents()
            pick.Start()
            Ctl(Of Button)(f, "btChonNV").PerformClick()
            Assert.Equal({k & "A - " & k & "A"}, shown)
            Dim row = CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "m_Grid").DataSource, DataView)(0)
            Assert.Equal(k & "A" & k & "A", String.Concat(row("MA_DT"), row("TEN_DT")))
            row("RetirementDocumentNo") = k : row("RetirementDeliverDate") = Date.Today   ' the decision typed, then saved
            RunHandler(f, "btnDongYTinhTrang_Click")
            Assert.Equal(id(0), CInt(Num("SELECT ID_BP FROM OBDANOR.hrm_nghi_huu WHERE ID_DT = @K", id(2))))
        Finally
            pick.Dispose()
            f.Close()
        End Try
    End Sub

    ' A user who is not an administrator picking another unit is put back to their own, whose departments stay listed.
    <Fact>
    Public Sub Retirement_AnOrdinaryUserIsKeptToTheirOwnUnit()
        Dim k = Key(), id = Setup(k, Young)
        Db.Execute("INSERT INTO bit1DonVi (MA_DV, TEN_DV) VALUES (@MA, @MA)", {P("@MA", k)}, False)
        Dim other = CInt(Db.ExecuteScalar("SELECT ID_DV FROM bit1DonVi WHERE MA_DV = @MA", {P("@MA", k)}, False))
        Dim admin = SessionHelper.IsAdmin, unit = SessionHelper.ID_DV
        SessionHelper.IsAdmin = False : SessionHelper.ID_DV = 1
        Dim f As New DanhSachNghiHuuForm(0, id(0), 1)
        Try
            f.Show()
            Application.DoEvents()
            Dim units = Ctl(Of TELDARA.Controls.BitsComboBox)(f, "cbxOrganization")
            units.SelectedValue = other
            Application.DoEvents()
            Assert.Equal(1, CInt(units.SelectedValue))
            Dim tv = Ctl(Of TELDARA.Controls.TreeViewControl)(f, "tvwDepartment")
            Assert.NotNull(tv.SearchNode(id(0), tv.Nodes))
        Finally
            f.Close()
            SessionHelper.IsAdmin = admin : SessionHelper.ID_DV = unit
            Db.Execute("DELETE FROM bit1DonVi WHERE ID_DV = @DV", {P("@DV", other)}, False)
        End Try
    End Sub

    ' The insurance adjustment list, and the sick-pay request list built on the same adjustments, show each
    ' change of an insured salary as they open; picking another row reads its staff id.
    <Theory>
    <InlineData(GetType(DanhSachDieuChinhBaoHiemForm))>
    <InlineData(GetType(DanhSachDeNghiHuongCheDoOmDauForm))>
    Public Sub InsuranceAdjustments_ListEachChangeOfAnInsuredSalary(form As Type)
        Dim k = Key(), id = Setup(k, Young)
        For Each s In {({#1/1/2024#, 5000000}), ({#1/1/2025#, 6000000})}
            Db.Execute("INSERT INTO QD_TANGLUONG (ID_DT, NGAY_TGL, MUC_LUONG, CO_BHXH, Huy) VALUES (@DT, @NG, @ML, 1, 0)", {P("@DT", id(2)), P("@NG", s(0)), P("@ML", s(1))}, False)
        Next
        Dim f = CType(Activator.CreateInstance(form), Form)
        Try
            f.Show()
            Application.DoEvents()
            Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1gDanhSach")
            Dim rows = CType(grid.DataSource, DataTable)
            Assert.Equal({k & "A"}, Codes(rows, "Ma_so", k))
            Assert.Equal(2, rows.Select("Ma_so = '" & k & "A'").Length)
            grid.Select(grid.Rows.Count - 1, grid.Cols.Fixed)
            grid.Select(grid.Rows.Fixed, grid.Cols.Fixed)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Recruitment_ListsThoseOnTheRecruitmentList()
        Dim k = Key(), id = Setup(k, Young)
        For Each who In {id(3), id(4)}
            Db.Execute("INSERT INTO bit2NhanSuTuyenDung (ID_DT, NGAY_TD) VALUES (@DT, @NG)", {P("@DT", who), P("@NG", Date.Today)}, False)
        Next
        Dim f As New DanhSachTuyenDungForm()
        Try
            f.Show()
            Application.DoEvents()
            Dim rows = CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdDanhSach").DataSource, DataView).ToTable()
            Assert.Equal({k & "B", k & "C"}, Codes(rows, "Ma_DSTrangThai", k))
        Finally
            f.Close()
        End Try
    End Sub

    ' An administrator picking another unit in the recruitment list keeps it, and its departments are listed.
    <Fact>
    Public Sub Recruitment_AnAdministratorKeepsAnotherUnitPicked()
        Dim k = Key()
        Setup(k, Young)
        Db.Execute("INSERT INTO bit1DonVi (MA_DV, TEN_DV) VALUES (@MA, @MA)", {P("@MA", k)}, False)
        Dim other = CInt(Db.ExecuteScalar("SELECT ID_DV FROM bit1DonVi WHERE MA_DV = @MA", {P("@MA", k)}, False))
        Db.Execute("INSERT INTO bit1BoPhan (ID_DV, MA_BP, TEN_BP) VALUES (@DV, @MA, @MA)", {P("@DV", other), P("@MA", k & "X")}, False)
        Dim bp = CInt(Db.ExecuteScalar("SELECT ID_BP FROM bit1BoPhan WHERE MA_BP = @MA", {P("@MA", k & "X")}, False))
        Dim admin = SessionHelper.IsAdmin, unit = SessionHelper.ID_DV
        SessionHelper.IsAdmin = True : SessionHelper.ID_DV = 1
        Dim f As New DanhSachTuyenDungForm()
        Try
            f.Show()
            Application.DoEvents()
            Dim units = Ctl(Of TELDARA.Controls.BitsComboBox)(f, "cboTimKiem")
            units.SelectedValue = other
            Application.DoEvents()
            Assert.Equal(other, CInt(units.SelectedValue))
            Dim tv = Ctl(Of TELDARA.Controls.TreeViewControl)(f, "trvDanhMuc")
            Assert.NotNull(tv.SearchNode(bp, tv.Nodes))
        Finally
            f.Close()
            SessionHelper.IsAdmin = admin : SessionHelper.ID_DV = unit
            Db.Execute("DELETE FROM bit1BoPhan WHERE ID_BP = @BP", {P("@BP", bp)}, False)
            Db.Execute("DELETE FROM bit1DonVi WHERE ID_DV = @DV", {P("@DV", other)}, False)
        End Try
    End Sub

    <Fact>
    Public Sub Advances_ListsTheMonthsAdvancesOfTheTickedDepartments()
        Dim k = Key(), id = Setup(k, Young)
        For Each a In {({id(2), #12/5/2024#}), ({id(3), #11/5/2024#}), ({id(4), #12/6/2024#})}
            Db.Execute("INSERT INTO DT_QTTAMUNG (ID_DT, NGAY_TU, TIEN_VN) VALUES (@DT, @NG, 1000000)", {P("@DT", a(0)), P("@NG", a(1))}, False)
        Next
        Dim f As New DanhSachTamUngReportForm()
        Try
            f.Show()
            Application.DoEvents()
            Ctl(Of ComboBox)(f, "cmbthang").Text = "12"
            Ctl(Of ComboBox)(f, "cmbNam").Text = "2024"
            Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "C1Bo_Phan")
            For i = 0 To grid.Rows.Count - 1
                grid.Rows(i)("Chon") = (CStr(grid.Rows(i)("Phong_ban")) = CStr(id(0)))
            Next
            Ctl(Of Button)(f, "BtnIn").PerformClick()
            Dim report = Application.OpenForms.OfType(Of frmBaoCao1)().Last()
            Assert.Equal({k & "A"}, Codes(report.fdatatable, "MA_DT", k))
            report.Close()
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Advances_TickingADepartmentTicksItsSubDepartments()
        Dim k = Key(), id = Setup(k, Young)
        Db.Execute("UPDATE bit1BoPhan SET ID_BP_ME = @ME WHERE ID_BP = @BP", {P("@ME", id(0)), P("@BP", id(1))}, False)
        For Each who In {id(2), id(4)}
            Db.Execute("INSERT INTO DT_QTTAMUNG (ID_DT, NGAY_TU, TIEN_VN) VALUES (@DT, @NG, 1000000)", {P("@DT", who), P("@NG", #12/5/2024#)}, False)
        Next
        Dim f As New DanhSachTamUngReportForm()
        Try
            f.Show()
            Application.DoEvents()
            Ctl(Of ComboBox)(f, "cmbthang").Text = "12"
            Ctl(Of ComboBox)(f, "cmbNam").Text = "2024"
            Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "C1Bo_Phan")
            Dim r = Enumerable.Range(0, grid.Rows.Count).First(Function(i) CStr(grid.Rows(i)("Phong_ban")) = CStr(id(0)))
            grid.Rows(r)("Chon") = True : grid.Select(r, 0)
            RunHandler(f, "C1Bo_Phan_Click")
            Ctl(Of Button)(f, "BtnIn").PerformClick()
            Dim report = Application.OpenForms.OfType(Of frmBaoCao1)().Last()
            Assert.Equal({k & "A", k & "C"}, Codes(report.fdatatable, "MA_DT", k))
            report.Close()
        Finally
            f.Close()
        End Try
    End Sub
End Class
