' 007's HR dictionaries (Danh mục nhân sự) through their own forms and classes, against the stand-in database.

Public Class DictionaryFormsTests
    Implements IDisposable

    Private ReadOnly Key As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 5)

    Public Sub New()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        SessionHelper.Load("admin", 1)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Db.Execute("DELETE FROM tblDMBIENCHE WHERE MA_BCHE LIKE @K", {New DbParameter("@K", Key & "%", False)}, False)
    End Sub

    Private Function AddBienChe(suffix As String) As bit1BienChe
        Dim b As New bit1BienChe(0, Key & suffix, "Biên chế " & suffix)
        Assert.True(b.Insert() > 0)
        b.ID_BCHE = CInt(Db.ExecuteScalar("SELECT ID_BCHE FROM tblDMBIENCHE WHERE MA_BCHE = @M", {New DbParameter("@M", Key & suffix, False)}, False))
        Return b
    End Function

    <Fact>
    Public Sub SecondStaffingCategoryIsAddedAndKeepsTheFirstOnesKey()
        Dim first = AddBienChe("A"), second = AddBienChe("B")
        Assert.NotEqual(first.ID_BCHE, second.ID_BCHE)
        second.Delete(second.ID_BCHE)
        Assert.False(second.Exist(second.MA_BCHE))
        Assert.True(first.Exist(first.MA_BCHE))
    End Sub

    <Fact>
    Public Sub DuplicateCodeIsAnotherRowsCodeNotTheRowsOwn()
        Dim first = AddBienChe("A"), second = AddBienChe("B")
        Assert.False(first.Exist(first.MA_BCHE, first.ID_BCHE))
        Assert.True(first.Exist(second.MA_BCHE, first.ID_BCHE))
    End Sub

    <Fact>
    Public Sub StaffingCategoryFormListsTheTablesRows()
        AddBienChe("A") : AddBienChe("B")
        Dim rows = CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM tblDMBIENCHE", False))
        Using f As New frmBCHE()
            f.Show()
            Application.DoEvents()
            Dim list = CType(f.Controls.Find("lsvList", True)(0), ListView)
            Assert.Equal(rows, list.Items.Count)
            Assert.Contains(list.Items.Cast(Of ListViewItem)(), Function(i) i.Text = Key & "B")
        End Using
    End Sub

    <Theory>
    <InlineData(GetType(frmTCHAT_HD), "Hru_TinhChatHopDong")>
    <InlineData(GetType(frmQHE), "dcQHGD")>
    Public Sub DictionaryFormListsItsTable(form As Type, table As String)
        Using f = CType(Activator.CreateInstance(form), Form)
            f.Show()
            Application.DoEvents()
            Assert.Equal(CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM " & table, False)), CType(f.Controls.Find("lsvList", True)(0), ListView).Items.Count)
        End Using
    End Sub
    ' The forms that share one layout (lsvList, a code and a name box, Add/Edit/Save/Delete buttons) driven as a user
    ' does: two rows added, the second renamed and deleted, a duplicate code refused with the code's message.
    Private Reply As DialogResult = DialogResult.OK
    Private ReadOnly Said As New List(Of String)

    Private Function Answer() As Timer
        Dim t As New Timer With {.Interval = 150}
        AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList().ForEach(
            Sub(x)
                Said.Add(String.Join("|", x.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                    .Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) CStr(fi.GetValue(x)))))
                x.DialogResult = Reply
            End Sub)
        t.Start()
        Return t
    End Function

    Private Shared Sub Click(f As Form, button As String)
        Ctl(Of ToolStripButton)(f, button).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function Texts(list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & If(i.SubItems.Count > 1, i.SubItems(1).Text, "")).ToArray()
    End Function

    ' As a click does: the row gets the focus and becomes the only one selected.
    Private Shared Sub Pick(list As ListView, code As String)
        Dim item = list.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(x) x.Text = code))
        list.SelectedItems.Clear()
        item.Focused = True
        item.Selected = True
        Application.DoEvents()
    End Sub

    ' The form's first text box whose name starts with the prefix (txtMA: the code, txtTEN: the name).
    Private Shared Function Box(f As Form, prefix As String) As TextBox
        Return CType(f.GetType().GetProperties(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).First(Function(p) p.PropertyType Is GetType(TextBox) AndAlso p.Name.StartsWith(prefix)).GetValue(f), TextBox)
    End Function

    Private Sub Enter(f As Form, code As String, name As String)
        Box(f, "txtMA").Text = code
        Box(f, "txtTEN").Text = name
        Click(f, "btnSave")
    End Sub

    <Theory>
    <InlineData(GetType(frmCMON))>
    <InlineData(GetType(frmBCHE))>
    <InlineData(GetType(frmCBAC))>
    <InlineData(GetType(frmCTRI))>
    <InlineData(GetType(frmCVU))>
    <InlineData(GetType(frmQHE))>
    <InlineData(GetType(frmTINH))>
    <InlineData(GetType(frmDTOC))>
    <InlineData(GetType(frmLHDT))>
    <InlineData(GetType(frmNNGU))>
    <InlineData(GetType(frmVHOA))>
    <InlineData(GetType(frmTDTAO))>
    <InlineData(GetType(frmTPGD))>
    <InlineData(GetType(frmTPBT))>
    <InlineData(GetType(frmHRM_Ngach))>
    <InlineData(GetType(frmTGIAO))>
    <InlineData(GetType(frmTHOC))>
    <InlineData(GetType(frmLST_HRM_BacLuong))>
    <InlineData(GetType(frmHDONG))>
    <InlineData(GetType(frmHRM_LoaiNP))>
    Public Sub DictionaryFormAddsEditsAndDeletesRows(form As Type)
        Using answering = Answer(), f = CType(Activator.CreateInstance(form), Form)
            f.Show()
            Application.DoEvents()
            Dim list = Ctl(Of ListView)(f, "lsvList")
            Dim before = list.Items.Count
            Click(f, "btnAdd") : Enter(f, Key & "1", "Một " & Key)
            Click(f, "btnAdd") : Enter(f, Key & "2", "Hai " & Key)
            Assert.Equal(before + 2, list.Items.Count)
            Assert.Contains(Key & "2|Hai " & Key, Texts(list))
            Dim n = Said.Count
            Click(f, "btnAdd") : Enter(f, Key & "1", "Ba")
            Click(f, "btnCancel")
            Assert.Equal({"Mã đã tồn tại!"}, Said.Skip(n).Select(Function(m) m.Split("|"c)(0)))
            Assert.Equal(before + 2, list.Items.Count)
            Pick(list, Key & "2")
            Click(f, "btnEdit") : Enter(f, Key & "2", "Hai sửa " & Key)
            Assert.Contains(Key & "2|Hai sửa " & Key, Texts(list))
            Pick(list, Key & "2")
            Reply = DialogResult.Yes
            Click(f, "btnDelete")
            Assert.Equal(before + 1, list.Items.Count)
            Assert.DoesNotContain(Key & "2", Texts(list).Select(Function(t) t.Split("|"c)(0)))
            ' Cleans up through the form as well.
            Pick(list, Key & "1")
            Click(f, "btnDelete")
        End Using
    End Sub

    ' frmLoaiDoiTuong is a grid of the table bit1LoaiDoiTuong: new rows are saved together, a row is deleted at once.
    <Fact>
    Public Sub StaffCategoryGridSavesNewRowsAndDeletesOne()
        Using answering = Answer(), f As New frmLoaiDoiTuong()
            f.Show()
            Application.DoEvents()
            Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1gList")
            Click(f, "btnAdd")
            Dim data = CType(grid.DataSource, DataTable)
            data.Rows.Add(data.NewRow()) : data.Rows(data.Rows.Count - 1)("MA_LOAI_DT") = Key & "1" : data.Rows(data.Rows.Count - 1)("TEN_LOAI_DT") = "Một"
            data.Rows.Add(data.NewRow()) : data.Rows(data.Rows.Count - 1)("MA_LOAI_DT") = Key & "2" : data.Rows(data.Rows.Count - 1)("TEN_LOAI_DT") = "Hai"
            Click(f, "btnSave")
            Dim saved = Db.LoadTable("SELECT ID_LOAI_DT FROM bit1LoaiDoiTuong WHERE MA_LOAI_DT LIKE @K ORDER BY MA_LOAI_DT", {New DbParameter("@K", Key & "%", False)}, False)
            Assert.Equal(2, saved.Rows.Count)
            grid.Row = grid.FindRow(Key & "2", grid.Rows.Fixed, grid.Cols("MA_LOAI_DT").Index, False)
            Reply = DialogResult.Yes
            Click(f, "btnDelete")
            Assert.Equal({Key & "1"}, Db.LoadTable("SELECT MA_LOAI_DT FROM bit1LoaiDoiTuong WHERE MA_LOAI_DT LIKE @K", {New DbParameter("@K", Key & "%", False)}, False).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
            Db.Execute("DELETE FROM bit1LoaiDoiTuong WHERE MA_LOAI_DT LIKE @K", {New DbParameter("@K", Key & "%", False)}, False)
        End Using
    End Sub

    ' Opens frmTy_Gia on the year (its rows read in), fills its grid (row = month, column 2 the rate, 3 the date) and accepts.
    Private Shared Sub SaveRates(year As Integer, fill As Action(Of C1.Win.C1FlexGrid.C1FlexGrid))
        Using f As New frmTy_Gia()
            f.Show()
            Application.DoEvents()
            Ctl(Of DomainUpDown)(f, "DomainNam").Text = CStr(year)
            RunHandler(f, "DomainNam_SelectedItemChanged")
            fill(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "C1ty_gia"))
            Ctl(Of Button)(f, "BtnChap_nhan").PerformClick()
        End Using
    End Sub

    ' frmTy_Gia keeps one rate a month of the chosen year: a month with a rate and a date is saved, the others are not.
    <Fact>
    Public Sub ExchangeRateFormSavesTheMonthsThatHaveARate()
        Dim year = 2090 + New Random().Next(9)
        Db.Execute("DELETE FROM LST_HRM_TyGiaTT WHERE NAM = @N", {New DbParameter("@N", year, False)}, False)
        SaveRates(year, Sub(grid)
                            grid(3, 2) = 24500.5 : grid(3, 3) = New Date(year, 3, 31)
                        End Sub)
        Dim rows = Db.LoadTable("SELECT THANG, TY_GIA FROM LST_HRM_TyGiaTT WHERE NAM = @N", {New DbParameter("@N", year, False)}, False)
        Db.Execute("DELETE FROM LST_HRM_TyGiaTT WHERE NAM = @N", {New DbParameter("@N", year, False)}, False)
        Assert.Equal({3}, rows.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
        Assert.Equal(24500.5D, CDec(rows.Rows(0)(1)))
    End Sub

    ' A month kept with a rate and no date (read back as DBNull) does not stop the year's later saves.
    <Fact>
    Public Sub ExchangeRateYearStillSavesAfterAMonthWithoutADate()
        Dim year = 2080 + New Random().Next(9)
        Dim n = {New DbParameter("@N", year, False)}
        Db.Execute("DELETE FROM LST_HRM_TyGiaTT WHERE NAM = @N", n, False)
        SaveRates(year, Sub(grid) grid(2, 2) = 100)
        SaveRates(year, Sub(grid)
                            grid(4, 2) = 200 : grid(4, 3) = New Date(year, 4, 30)
                        End Sub)
        Dim months = Db.LoadTable("SELECT THANG FROM LST_HRM_TyGiaTT WHERE NAM = @N ORDER BY THANG", n, False).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray()
        Db.Execute("DELETE FROM LST_HRM_TyGiaTT WHERE NAM = @N", n, False)
        Assert.Equal({2, 4}, months)
    End Sub

    ' frmPXA lists wards with their district (one stands there already, another district's ward too): picking the
    ' district lists only its ward; a ward is added under the chosen district, renamed, deleted, then added by its keys.
    <Fact>
    Public Sub WardIsAddedUnderTheChosenDistrictEditedAndDeleted()
        Db.Execute("INSERT INTO DMQUANHUYEN (MA_HUYEN, TEN_HUYEN, ID_TINH) VALUES (@M, @M, 0)", {New DbParameter("@M", Key, False)}, False)
        Dim district = CInt(Db.ExecuteScalar("SELECT ID_HUYEN FROM DMQUANHUYEN WHERE MA_HUYEN = @M", {New DbParameter("@M", Key, False)}, False))
        Db.Execute("INSERT INTO ListPXA_Master (MA_PXA, TEN_PXA, ID_HUYEN) VALUES (@M, @M, @H)", {New DbParameter("@M", Key & "0", False), New DbParameter("@H", district, False)}, False)
        Db.Execute("INSERT INTO ListPXA_Master (MA_PXA, TEN_PXA, ID_HUYEN) SELECT @M, @M, MIN(ID_HUYEN) FROM DMQUANHUYEN WHERE ID_HUYEN <> @H", {New DbParameter("@M", Key, False), New DbParameter("@H", district, False)}, False)
        Dim ward = "SELECT TEN_PXA FROM ListPXA_Master WHERE MA_PXA = @M AND ID_HUYEN = @H"
        Try
            Using answering = Answer(), f As New frmPXA()
                f.Show()
                Application.DoEvents()
                Dim combo = Ctl(Of ComboBox)(f, "cboSearchField")
                Dim list = Ctl(Of ListView)(f, "dgdMain")
                Pick(list, Key)    ' the other district's ward: the box shows its district
                combo.Focus() : Application.DoEvents()
                combo.SelectedIndex = Enumerable.Range(0, combo.Items.Count).First(Function(i) CInt(CType(combo.Items(i), DataRowView)("ID_HUYEN")) = district)
                Assert.Equal({Key & "0"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text))
                Assert.Equal(Key & "0", Ctl(Of TextBox)(f, "txtCode").Text)    ' its ward is the current record
                ' The buttons are laid out on the toolbar or in its overflow menu, none is hidden.
                Assert.All({"tstNew", "tstSave", "tstEdit", "tstDelete"}, Sub(b) Assert.NotEqual(ToolStripItemPlacement.None, Ctl(Of ToolStripButton)(f, b).Placement))
                Click(f, "tstNew")
                Ctl(Of TextBox)(f, "txtCode").Text = Key & "1" : Ctl(Of TextBox)(f, "txtName").Text = "Phường Một"
                Click(f, "tstSave")
                Dim args = {New DbParameter("@M", Key & "1", False), New DbParameter("@H", district, False)}
                Assert.Equal("Phường Một", CStr(Db.ExecuteScalar(ward, args, False)))
                Pick(list, Key & "1")
                Click(f, "tstEdit")
                Ctl(Of TextBox)(f, "txtName").Text = "Phường Hai"
                Click(f, "tstSave")
                Assert.Equal("Phường Hai", CStr(Db.ExecuteScalar(ward, args, False)))
                Reply = DialogResult.Yes
                Click(f, "tstDelete")
                Assert.Null(Db.ExecuteScalar(ward, args, False))
                ' The shortcut keys do the same: F4 in the list starts a new ward, F12 saves it.
                Press(f, Keys.F4)
                Ctl(Of TextBox)(f, "txtCode").Text = Key & "1" : Ctl(Of TextBox)(f, "txtName").Text = "Phường Ba"
                Press(f, Keys.F12)
                Assert.Equal("Phường Ba", CStr(Db.ExecuteScalar(ward, args, False)))
            End Using
        Finally
            Db.Execute("DELETE FROM ListPXA_Master WHERE ID_HUYEN = @H OR MA_PXA = @M", {New DbParameter("@H", district, False), New DbParameter("@M", Key, False)}, False)
            Db.Execute("DELETE FROM DMQUANHUYEN WHERE ID_HUYEN = @H", {New DbParameter("@H", district, False)}, False)
        End Try
    End Sub

    ' frmCongThucLuong_BoPhan opens on the first unit and lists that department's formula, shown through the formula list.
    <Fact>
    Public Sub DepartmentFormulaFormListsTheDepartmentsFormula()
        Db.Execute("INSERT INTO clsHRM_CongThuc_TinhLuong_Main (TEN_CT) VALUES (@K)", {New DbParameter("@K", Key, False)}, False)
        Dim ct = {New DbParameter("@C", Db.ExecuteScalar("SELECT ID_CT_Main FROM clsHRM_CongThuc_TinhLuong_Main WHERE TEN_CT = @K", {New DbParameter("@K", Key, False)}, False), False), New DbParameter("@K", Key, False)}
        Db.Execute("INSERT INTO LST_CongThucLuong_BoPhan (ID_BP, ID_CT, sTenCT) VALUES (1, @C, @K)", ct, False)
        Try
            Using f As New frmCongThucLuong_BoPhan()
                f.Show()
                Application.DoEvents()
                Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1gCongThuc_CT")
                Assert.Contains(Key, Enumerable.Range(grid.Rows.Fixed, grid.Rows.Count - grid.Rows.Fixed).Select(Function(r) grid.GetDataDisplay(r, "sTenCT")))
            End Using
        Finally
            Db.Execute("DELETE FROM LST_CongThucLuong_BoPhan WHERE ID_CT = @C", ct, False)
            Db.Execute("DELETE FROM clsHRM_CongThuc_TinhLuong_Main WHERE ID_CT_Main = @C", ct, False)
        End Try
    End Sub

    ' frmTCHAT_HD checks only for an empty code: such a row is not saved and the form stays in add mode.
    <Fact>
    Public Sub ContractKindWithoutACodeIsNotSaved()
        Dim rows = CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM Hru_TinhChatHopDong", False))
        Using f As New frmTCHAT_HD()
            f.Show()
            Application.DoEvents()
            Click(f, "btnAdd") : Enter(f, "  ", "Không mã " & Key)
            Assert.Equal(21, f.ActionState)
            Assert.True(Ctl(Of ToolStripButton)(f, "btnSave").Visible)
        End Using
        Assert.Equal(rows, CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM Hru_TinhChatHopDong", False)))
    End Sub

    ' The dictionary classes (bit1*), through the classes as the forms call them.

    ' bit1QuanHuyen.Load reads the district asked for, not the table's first row.
    <Fact>
    Public Sub DistrictLoadReadsTheRequestedDistrict()
        Db.Execute("INSERT INTO DMQUANHUYEN (MA_HUYEN, TEN_HUYEN, ID_TINH) VALUES (@M, @M, 0)", {P("@M", Key & "A")}, False)
        Db.Execute("INSERT INTO DMQUANHUYEN (MA_HUYEN, TEN_HUYEN, ID_TINH) VALUES (@M, @M, 0)", {P("@M", Key & "B")}, False)
        Try
            Dim district As New bit1QuanHuyen()
            district.Load(CInt(Db.ExecuteScalar("SELECT ID_HUYEN FROM DMQUANHUYEN WHERE MA_HUYEN = @M", {P("@M", Key & "B")}, False)))
            Assert.Equal(Key & "B", district.MA_HUYEN)
        Finally
            Db.Execute("DELETE FROM DMQUANHUYEN WHERE MA_HUYEN LIKE @K", {P("@K", Key & "%")}, False)
        End Try
    End Sub

    ' bit1QuanHuyen.Update writes the code, name and province into the district's own row.
    <Fact>
    Public Sub DistrictUpdateWritesItsOwnRow()
        Db.Execute("INSERT INTO DMQUANHUYEN (MA_HUYEN, TEN_HUYEN, ID_TINH) VALUES (@M, @M, 0)", {P("@M", Key)}, False)
        Dim id = CInt(Db.ExecuteScalar("SELECT ID_HUYEN FROM DMQUANHUYEN WHERE MA_HUYEN = @M", {P("@M", Key)}, False))
        Try
            Dim district As New bit1QuanHuyen(id, Key, "Quận sửa " & Key, 0)
            district.Update()
            Dim row = Db.LoadTable("SELECT MA_HUYEN, TEN_HUYEN, ID_TINH FROM DMQUANHUYEN WHERE ID_HUYEN = @H", {P("@H", id)}, False).Rows(0)
            Assert.Equal({Key, "Quận sửa " & Key, "0"}, {CStr(row(0)), CStr(row(1)), CStr(row(2))})
        Finally
            Db.Execute("DELETE FROM DMQUANHUYEN WHERE MA_HUYEN LIKE @K OR TEN_HUYEN LIKE @N", {P("@K", Key & "%"), P("@N", "%" & Key)}, False)
        End Try
    End Sub

    ' bit1TrDoVanHoa.Insert saves the row and takes its new ID.
    <Fact>
    Public Sub EducationLevelInsertTakesTheNewRowsId()
        Dim level As New bit1TrDoVanHoa(0, Key, "Văn hóa " & Key)
        Try
            Assert.True(level.Insert() > 0)
            Assert.Equal(CInt(Db.ExecuteScalar("SELECT ID_VHOA FROM bit1_TrDoVanHoa WHERE MA_VHOA = @M", {P("@M", Key)}, False)), level.ID_VHOA)
        Finally
            Db.Execute("DELETE FROM bit1_TrDoVanHoa WHERE MA_VHOA = @M", {P("@M", Key)}, False)
        End Try
    End Sub

    ' bit1TrDoQLNN_Class.ExistExID finds a stored row other than the one left out.
    <Fact>
    Public Sub StateManagementLevelExistExIdFindsAnotherRow()
        Db.Execute("INSERT INTO bit1TrDoQLNN (MA_QLNN, TEN_QLNN) VALUES (@M, @M)", {P("@M", Key)}, False)
        Dim id = CInt(Db.ExecuteScalar("SELECT ID_QLNN FROM bit1TrDoQLNN WHERE MA_QLNN = @M", {P("@M", Key)}, False))
        Try
            Dim level As New bit1TrDoQLNN_Class()
            Assert.True(level.ExistExID(id, id + 1))
            Assert.False(level.ExistExID(id, id))
        Finally
            Db.Execute("DELETE FROM bit1TrDoQLNN WHERE MA_QLNN = @M", {P("@M", Key)}, False)
        End Try
    End Sub

    ' The other HR dictionaries' ExistExID: a stored row is found unless it is the one left out; an ID not stored is not.
    <Fact>
    Public Sub DictionariesExistExIdFindARowUnlessItIsTheOneLeftOut()
        ExistExIdCase("bit1HeDaoTao", "ID_HDTAO", Function(i, x) New bit1HeDaoTao_Class().ExistExID(i, x), "MA_HDTAO")
        ExistExIdCase("bit1HocHam", "ID_HH", Function(i, x) New bit1HocHam().ExistExID(i, x), "MA_HH")
        ExistExIdCase("bit1LoaiDaoDuc", "ID_DDUC", Function(i, x) New bit1LoaiDaoDuc().ExistExID(i, x), "MA_DDUC")
        ExistExIdCase("bit1LoaiDoiTuong", "ID_LOAI_DT", Function(i, x) New bit1LoaiDoiTuong().ExistExID(i, x), "TEN_LOAI_DT")
        ExistExIdCase("tblHRM_NAMNGACHLUONG", "ID_NGACH", Function(i, x) New bit1NgachLuong().ExistExID(i, x), "MA_NGACH")
        ExistExIdCase("clsHRM_CongThuc_TinhLuong_Main", "ID_CT_Main", Function(i, x) New clsHRM_CongThuc_TinhLuong_Main().ExistExID(i, x), "TEN_CT")
        ExistExIdCase("HRM_CongThuc_TinhLuong_Sub", "ID_CT_Sub", Function(i, x) New clsHRM_CongThuc_TinhLuong_Sub().ExistExID(i, x), "KET_QUA")
        ExistExIdCase("HRM_DonGiaLuongMem", "ID_DGLM", Function(i, x) New clsHRM_DonGiaLuongMem().ExistExID(i, x), "NGAY_AP_DUNG, GHI_CHU", "'2001-02-03', @M")
    End Sub

    Private Sub ExistExIdCase(table As String, idColumn As String, check As Func(Of Integer, Integer, Boolean), columns As String, Optional values As String = "@M")
        Db.Execute("INSERT INTO " & table & " (" & columns & ") VALUES (" & values & ")", {P("@M", Key)}, False)
        Dim id = CInt(Db.ExecuteScalar("SELECT MAX(" & idColumn & ") FROM " & table, False))
        Try
            Assert.True(check(id, id + 1), table)
            Assert.False(check(id, id), table)
            Assert.False(check(id + 1, id + 2), table)
        Finally
            Db.Execute("DELETE FROM " & table & " WHERE " & idColumn & " = @I", {P("@I", id)}, False)
        End Try
    End Sub

    ' bit1CongThucTinhLuong_Class.Insert saves the formula and takes the stored row's ID.
    <Fact>
    Public Sub SalaryFormulaInsertTakesTheNewRowsId()
        Dim formula As New bit1CongThucTinhLuong_Class() With {.CONG_THUC = "[LCB]*2", .TEN_CONG_THUC = Key}
        Try
            Assert.True(formula.Insert() > 0)
            Assert.Equal(CInt(Db.ExecuteScalar("SELECT ID_CT FROM bit1CongThucTinhLuong WHERE TEN_CONG_THUC = @K", {P("@K", Key)}, False)), formula.ID_CT)
        Finally
            Db.Execute("DELETE FROM bit1CongThucTinhLuong WHERE TEN_CONG_THUC = @K", {P("@K", Key)}, False)
        End Try
    End Sub

    ' bit1HeDaoTao_Class.Insert saves the training system and takes the stored row's ID.
    <Fact>
    Public Sub TrainingSystemInsertTakesTheNewRowsId()
        Dim system As New bit1HeDaoTao_Class() With {.MA_HDTAO = Key, .TEN_HDTAO = Key}
        system.Insert()
        Assert.Equal(Key, CStr(Db.ExecuteScalar("SELECT MA_HDTAO FROM bit1HeDaoTao WHERE ID_HDTAO = @I", {P("@I", system.ID_HDTAO)}, False)))
    End Sub

    ' bit1TruongDaoTao.Load reads the school asked for; Delete by ID from a new object logs the ID deleted.
    <Fact>
    Public Sub SchoolIsLoadedByIdAndItsDeleteLogsThatId()
        Db.Execute("INSERT INTO HR_TRUONGDAOTAO (MA_TDTAO, TEN_TDTAO) VALUES (@M, @M)", {P("@M", Key)}, False)
        Dim id = CInt(Db.ExecuteScalar("SELECT ID_TDTAO FROM HR_TRUONGDAOTAO WHERE MA_TDTAO = @M", {P("@M", Key)}, False))
        Try
            Dim school As New bit1TruongDaoTao()
            school.Load(id)
            Assert.Equal(Key, school.MA_TDTAO)
            Dim fresh As New bit1TruongDaoTao()
            Assert.Equal(1, fresh.Delete(id))
            Assert.Equal("Delete TruongDaoTao; id=" & id, CStr(Db.ExecuteScalar("SELECT TOP 1 NOI_DUNG FROM sysLog WHERE ACTION_ID = 40 ORDER BY ID_LOG DESC", False)))
        Finally
            Db.Execute("DELETE FROM HR_TRUONGDAOTAO WHERE MA_TDTAO = @M", {P("@M", Key)}, False)
        End Try
    End Sub

    ' The same forms driven by their shortcut keys: F4 in the list starts a new row, F4 again while adding keeps the
    ' typed text, F12 saves the row.
    Private Shared Sub Press(f As Form, key As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(key)})
        Application.DoEvents()
    End Sub

    <Theory>
    <InlineData(GetType(frmCMON))>
    <InlineData(GetType(frmBCHE))>
    <InlineData(GetType(frmCBAC))>
    <InlineData(GetType(frmCTRI))>
    <InlineData(GetType(frmTINH))>
    <InlineData(GetType(frmDTOC))>
    <InlineData(GetType(frmLHDT))>
    <InlineData(GetType(frmNNGU))>
    <InlineData(GetType(frmVHOA))>
    <InlineData(GetType(frmTDTAO))>
    <InlineData(GetType(frmTPGD))>
    <InlineData(GetType(frmTPBT))>
    <InlineData(GetType(frmTGIAO))>
    <InlineData(GetType(frmTHOC))>
    <InlineData(GetType(frmHDONG))>
    Public Sub DictionaryFormAddsARowWithTheF4AndF12Keys(form As Type)
        Using answering = Answer(), f = CType(Activator.CreateInstance(form), Form)
            f.Show()
            Application.DoEvents()
            Dim list = Ctl(Of ListView)(f, "lsvList")
            Dim before = list.Items.Count
            Press(f, Keys.F4)
            Box(f, "txtMA").Text = Key & "1"
            Box(f, "txtTEN").Text = "Một " & Key
            Press(f, Keys.F4)
            Assert.Equal(Key & "1", Box(f, "txtMA").Text)
            Press(f, Keys.F12)
            Assert.Equal(before + 1, list.Items.Count)
            Assert.Contains(Key & "1|Một " & Key, Texts(list))
            Pick(list, Key & "1")
            Reply = DialogResult.Yes
            Click(f, "btnDelete")
            Assert.Equal(before, list.Items.Count)
        End Using
    End Sub
    ' F10 closes these forms from their list; while adding, the list forms stay open with the typed code.
    <Theory>
    <InlineData(GetType(frmHRM_LoaiNP), True)>
    <InlineData(GetType(frmHRM_Ngach), True)>
    <InlineData(GetType(frmLST_HRM_BacLuong), True)>
    <InlineData(GetType(frmLoaiDoiTuong), False)>
    <InlineData(GetType(frmHeSoLuong), False)>
    <InlineData(GetType(ThamSoTinhLuongForm), False)>
    Public Sub DictionaryFormClosesWithF10FromItsList(form As Type, adding As Boolean)
        Using f = CType(Activator.CreateInstance(form), Form)
            f.Show()
            Application.DoEvents()
            If adding Then
                Press(f, Keys.F4)
                Box(f, "txtMA").Text = Key & "1"
                Press(f, Keys.F10)
                Assert.False(f.IsDisposed)
                Assert.Equal(Key & "1", Box(f, "txtMA").Text)
                Press(f, Keys.Escape)
            End If
            Press(f, Keys.F10)
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    ' HeSoLuongForm: an edit cancelled on the list's first or last row shows that row's coefficient again.
    <Fact>
    Public Sub SalaryCoefficientEditCancelledOnTheFirstOrLastRowShowsThatRowAgain()
        Db.Execute("INSERT INTO BIT1_HE_SO_LUONG (ID_NGACH_LUONG, ID_BAC_LUONG, HE_SO_LUONG, MA_HE_SO_LUONG) VALUES (0, 0, 2.5, @K)", {P("@K", Key)}, False)
        Try
            Using answering = Answer(), f As New HeSoLuongForm()
                f.Show()
                Application.DoEvents()
                Dim g = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdDetail")
                For Each r In {g.Rows.Fixed, g.Rows.Count - 1}
                    g.Select(r, g.Cols.Fixed)
                    Click(f, "btnEdit")
                    Reply = DialogResult.Yes
                    Click(f, "btnCancel")
                    Dim shown = CType(f.GetType().GetField("HeSoLuong", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), bit1HeSoLuong)
                    Assert.Equal(CInt(g(r, "ID_HE_SO_LUONG")), shown.ID)
                Next
            End Using
        Finally
            Db.Execute("DELETE FROM BIT1_HE_SO_LUONG WHERE MA_HE_SO_LUONG = @K", {P("@K", Key)}, False)
        End Try
    End Sub

    ' frmVHOA: a new row refused for its code is saved once the code is changed.
    <Fact>
    Public Sub EducationLevelIsAddedOnceItsDuplicateCodeIsChanged()
        Try
            Using answering = Answer(), f As New frmVHOA()
                f.Show()
                Application.DoEvents()
                Dim list = Ctl(Of ListView)(f, "lsvList")
                Click(f, "btnAdd") : Enter(f, Key & "1", "Một " & Key)
                Dim before = list.Items.Count
                Click(f, "btnAdd") : Enter(f, Key & "1", "Hai " & Key)
                Assert.Equal(before, list.Items.Count)
                Box(f, "txtMA").Text = Key & "2"
                Click(f, "btnSave")
                Assert.Equal(before + 1, list.Items.Count)
                Assert.Contains(Key & "2|Hai " & Key, Texts(list))
            End Using
        Finally
            Db.Execute("DELETE FROM bit1_TrDoVanHoa WHERE MA_VHOA LIKE @K", {P("@K", Key & "%")}, False)
        End Try
    End Sub
End Class
