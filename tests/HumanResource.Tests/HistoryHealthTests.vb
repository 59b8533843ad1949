' The holiday calendar, maternity and health-check histories kept through their own forms: rows added,
' changed and deleted with each form's toolbar, and the checks the forms make before saving or editing.
Public Class HistoryHealthTests

    Public Sub New()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
    End Sub

    ' The query's one value for @K, as text.
    Private Shared Function Value(sql As String, k As Object) As String
        Return CStr(Db.ExecuteScalar(sql, {New DbParameter("@K", k, False)}, False))
    End Function

    ' A woman in a department of her own, under a new code that starts with the letter; returns (ID_BP, ID_DT).
    Private Shared Function Woman(letter As String) As Integer()
        Dim ids = NewPerson(letter & Guid.NewGuid().ToString("N").Substring(0, 7))
        Db.Execute("UPDATE bit2NhanSuHoSo SET GIOI_TINH = 0 WHERE ID_DT = @K", {P("@K", ids(1))}, False)
        Return ids
    End Function

    ' Shows the form, takes the steps and closes it.
    Private Shared Sub Use(f As Form, steps As Action)
        f.Show()
        Application.DoEvents()
        Try
            steps()
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Holiday_AddedEditedAndDeletedThroughLichNghiForm_OneWithoutACountIsNotSaved()
        Dim code = "H" & Guid.NewGuid().ToString("N").Substring(0, 7)
        Const ROW As String = "SELECT IFNULL(MAX(CONCAT(TEN_LICHNGHI, ' ', CAST(HESO_CONG AS SIGNED))), '-') FROM bit1LichNghi WHERE MA_LICHNGHI = @K"
        ' Another entry stands beside it, with every field the form writes.
        Db.Execute("INSERT INTO bit1LichNghi (MA_LICHNGHI, TEN_LICHNGHI, DIEN_GIAI, LAP_THU, LAP_NGAY, LAP_THANG, LAP_NAM) VALUES (@K, @K, '', 0, 0, 0, 0)", {New DbParameter("@K", "x" & code, False)}, False)
        Dim f As New LichNghiForm()
        Use(f, Sub()
            Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "flx1")
            Dim count = Ctl(Of C1.Win.C1Input.C1NumericEdit)(f, "c1nHS_LUONG")
            Click(f, "btnAdd")
            Ctl(Of TextBox)(f, "txtMA_LICH_NGHI").Text = code
            Ctl(Of TextBox)(f, "txtTEN_LICH_NGHI").Text = "Tết"
            For Each days In {0, 2}
                count.Value = days
                If days = 0 Then Answer(DialogResult.OK)
                Click(f, "btnSave")
                Assert.Equal(If(days = 0, "-", "Tết 2"), Value(ROW, code))
            Next
            For Each button In {"btnEdit", "btnDelete"}
                grid.Select(grid.FindRow(code, grid.Rows.Fixed, grid.Cols("MA_LICHNGHI").Index, False), 1)
                If button = "btnDelete" Then Answer(DialogResult.Yes)
                Click(f, button)
                If button = "btnEdit" Then
                    Ctl(Of TextBox)(f, "txtTEN_LICH_NGHI").Text = "Tết Dương lịch"
                    Click(f, "btnSave")
                End If
                Assert.Equal(If(button = "btnEdit", "Tết Dương lịch 2", "-"), Value(ROW, code))
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub Maternity_AddedEditedAndDeletedThroughQuaTrinhThaiSanForm_ARowWithoutItsKindIsNotSaved()
        Dim ids = Woman("M")
        Const TOTAL As String = "SELECT IFNULL(SUM(SO_NGAY_NGHI), -1) FROM bit2QtrThaiSan WHERE ID_DT = @K"
        Dim f As New QuaTrinhThaiSanForm()
        Use(f, Sub()
            ' Opened from the menu: the user picks her department, then her in the staff list.
            Dim tree = Ctl(Of TELDARA.Controls.TreeViewControl)(f, "TreeDataEntry")
            tree.SelectedNode = tree.SearchNode(ids(0), tree.Nodes)
            Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1gDanhSach").Select(1, 1)
            Dim list = Function() CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdLuoi").DataSource, DataTable)
            Click(f, "btnAdd")
            Dim r = list().NewRow()
            r("SO_NGAY_NGHI") = 30
            list().Rows.Add(r)
            Answer(DialogResult.OK)
            Click(f, "btnSave")
            Assert.Equal(-1D, CDec(Value(TOTAL, ids(1))))
            r("ID_LOAI_NGHI_THAISAN") = 1 : r("PHAN_TRAM") = "100"
            Click(f, "btnSave")
            Assert.Equal(30D, CDec(Value(TOTAL, ids(1))))
            ' Rows are changed and deleted in the same adding state, which opens the whole list for editing.
            For Each days In {60D, -1D}
                Click(f, "btnAdd")
                If days > 0 Then list().Rows(0)("SO_NGAY_NGHI") = days Else list().Rows(0).Delete()
                Click(f, "btnSave")
                Assert.Equal(days, CDec(Value(TOTAL, ids(1))))
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub HealthChecks_EditedOnlyWithALabourContract_DeletedThroughQuaTrinhKhamSucKhoeForm()
        Dim ids = Woman("K")
        Const CHECKS As String = "SELECT COUNT(*) FROM DT_QTTTSK WHERE ID_DT = @K"
        For Each d In {#3/1/2025#, #3/1/2026#}
            Db.Execute("INSERT INTO DT_QTTTSK (ID_DT, NGAY_KHAM, TTSK) VALUES (@K, @D, 'Loại 1')", {New DbParameter("@K", ids(1), False), New DbParameter("@D", d, False)}, False)
        Next
        Dim f As New QuaTrinhKhamSucKhoeForm(ids(1), ids(0), 1)
        Use(f, Sub()
            Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "GridChiTiet")
            Assert.Equal(2, CType(grid.DataSource, DataTable).Rows.Count)
            For Each contract In {False, True}
                If contract Then Db.Execute("INSERT INTO bit2_QT_HDLD (ID_DT) VALUES (@K)", {New DbParameter("@K", ids(1), False)}, False)
                Click(f, "ToolStripButton5")
                ' Editing shows the save button.
                Assert.Equal(contract, Ctl(Of ToolStripItem)(f, "ToolStripButton3").Visible)
            Next
            Click(f, "ToolStripButton2")
            Answer(DialogResult.Yes)
            Click(f, "ToolStripButton4")
            Assert.Equal("0", Value(CHECKS, ids(1)))
        End Sub)
    End Sub

    ' A holiday deleted through its form leaves the list without it, with the rows after it.
    <Fact>
    Public Sub Holiday_DeletedThroughLichNghiForm_LeavesTheListWithoutItAndWithTheRowsAfterIt()
        Dim code = "H" & Guid.NewGuid().ToString("N").Substring(0, 7)
        Const INS As String = "INSERT INTO bit1LichNghi (MA_LICHNGHI, TEN_LICHNGHI, DIEN_GIAI, LAP_THU, LAP_NGAY, LAP_THANG, LAP_NAM, HESO_CONG) VALUES (@K, @K, '', 0, 0, 0, 0, 1)"
        ' The entry to delete, and another added after it, so the deleted one is not the list's last.
        Db.Execute(INS, {New DbParameter("@K", code, False)}, False)
        Db.Execute(INS, {New DbParameter("@K", "z" & code, False)}, False)
        Dim f As New LichNghiForm()
        Try
            Use(f, Sub()
                Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "flx1")
                Dim find = Function(k As String) grid.FindRow(k, grid.Rows.Fixed, grid.Cols("MA_LICHNGHI").Index, False)
                grid.Select(find(code), 1)
                Answer(DialogResult.Yes)
                Click(f, "btnDelete")
                Assert.Equal("-", Value("SELECT IFNULL(MAX(TEN_LICHNGHI), '-') FROM bit1LichNghi WHERE MA_LICHNGHI = @K", code))
                ' The list shows what the table holds: the deleted entry is gone, the one after it stays.
                Assert.Equal(-1, find(code))
                Assert.True(find("z" & code) >= grid.Rows.Fixed)
            End Sub)
        Finally
            Db.Execute("DELETE FROM bit1LichNghi WHERE MA_LICHNGHI = @K", {New DbParameter("@K", "z" & code, False)}, False)
        End Try
    End Sub

    ' A health check is loaded and found by its own key: another person's check is not read in its place, and a key
    ' with no check is not found.
    <Fact>
    Public Sub HealthChecks_LoadedAndFoundByTheirOwnKey()
        Dim ids = Woman("S")
        Dim keys As New List(Of Integer)
        For Each state In {"Loại 1", "Loại 2"}
            Dim check As New bit2QtrKhamSucKhoe With {.ID_DT = ids(1), .NGAY_KHAM = #4/1/2026#, .TTSK = state, .GHICHU = ""}
            check.Insert()
            keys.Add(CInt(Value("SELECT MAX(ID_QTTTSK) FROM DT_QTTTSK WHERE ID_DT = @K", ids(1))))
        Next
        Dim loaded As New bit2QtrKhamSucKhoe
        loaded.Load(keys(1))
        Assert.Equal("Loại 2", loaded.TTSK)
        Assert.True(loaded.Exist(keys(1)))
        Assert.False(loaded.Exist(keys(1) + 1000))
    End Sub

    ' A maternity record other than the one left out is found; the record itself, left out, is not.
    <Fact>
    Public Sub Maternity_FoundByExistExIDUnlessItIsTheOneLeftOut()
        Dim ids = Woman("E")
        Db.Execute("INSERT INTO bit2QtrThaiSan (ID_DT, SO_NGAY_NGHI) VALUES (@K, 30)", {P("@K", ids(1))}, False)
        Dim id = CInt(Value("SELECT MAX(ID_QTTS) FROM bit2QtrThaiSan WHERE ID_DT = @K", ids(1)))
        Dim maternity As New bit2QtrThaiSan
        Assert.True(maternity.ExistExID(id, id + 1))
        Assert.False(maternity.ExistExID(id, id))
    End Sub

    ' What the maternity form shows after a department with nobody in it is picked.
    <Fact>
    Public Sub Maternity_InsuranceNumberNotCarriedToADepartmentWithNobodyByQuaTrinhThaiSanForm()
        Dim ids = Woman("I")
        Dim book = "S" & Guid.NewGuid().ToString("N").Substring(0, 7)
        Db.Execute("INSERT INTO bit2NhanSuBHXH (ID_DT, MA_BHXH) VALUES (@K, @B)", {New DbParameter("@K", ids(1), False), New DbParameter("@B", book, False)}, False)
        Dim empty = EmptyDepartment(book & "E")
        Dim f As New QuaTrinhThaiSanForm()
        Use(f, Sub()
            Dim tree = Ctl(Of TELDARA.Controls.TreeViewControl)(f, "TreeDataEntry")
            tree.SelectedNode = tree.SearchNode(ids(0), tree.Nodes)
            Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1gDanhSach").Select(1, 1)
            Assert.Equal(book, Ctl(Of Label)(f, "lblSoBHXH").Text)
            tree.SelectedNode = tree.SearchNode(empty, tree.Nodes)
            Application.DoEvents()
            Assert.Equal("", Ctl(Of Label)(f, "lblSoBHXH").Text)
        End Sub)
    End Sub

    ' A leave type the dictionary adds is the one it renames next, and its code counts as taken.
    <Fact>
    Public Sub LeaveType_AddedIsTheOneItsObjectRenames()
        Dim code = "N" & Guid.NewGuid().ToString("N").Substring(0, 7)
        Dim t As New bit1LoaiNghiPhep With {.MA_LOAI_NP = code, .TEN_LOAI_NP = "Nghỉ thử", .GHI_CHU = ""}
        t.Insert()
        Assert.True(New bit1LoaiNghiPhep().Exist_LoaiNP(code))
        t.TEN_LOAI_NP = "Nghỉ bù"
        t.Update()
        Assert.Equal("Nghỉ bù", Value("SELECT TEN_LOAI_NP FROM LST_HRM_LOAINGHIPHEP WHERE MA_LOAI_NP = @K", code))
    End Sub
End Class
