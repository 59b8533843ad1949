' 007's transfer, work and contract histories as a user keeps them (steps of FormSteps).
Public Class HistoryContractWorkTests
    Private Shared Function Sql(text As String, ParamArray args As Object()) As Object
        Dim ps = args.Select(Function(a, i) P("@" & i, a)).ToArray()
        Return Db.ExecuteScalar(text, ps, False)
    End Function

    <Fact>
    Public Sub Transfer_AddedEditedAndDeletedThroughQuaTrinhThuyenChuyenForm_NotToTheSameDepartment()
        Dim key As String = "C" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim ids = NewPerson(key)
        Dim other = NewPerson(key & "O")
        Sql("INSERT INTO bit2_QT_HDLD (ID_DT) VALUES (@0)", ids(1))
        Sql("INSERT INTO DT_QTTHUYENCHUYEN (ID_DT, ID_BP_CU, ID_BP_MOI) VALUES (@0, @1, @1)", other(1), other(0))
        Const ROW As String = "SELECT IFNULL(MAX(CONCAT(ID_BP_MOI, '/', IFNULL(SO_QD, ''))), '-') FROM DT_QTTHUYENCHUYEN WHERE ID_DT = @0"
        Dim f = Open(Of QuaTrinhThuyenChuyenForm)(ids, "TreeView")
        Try
            Dim g = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdQuaTrinhThuyenChuyen")
            Click(f, "btAdd")
            Dim r = g.Rows.Count - 1
            g(r, "NGAY_QUYET_DINH") = #3/2/2026# : g(r, "NGAY_HIEU_LUC") = #4/1/2026#
            For Each target In {ids(0), other(0)}
                g(r, "ID_DON_VI_CU") = ids(0) : g(r, "ID_DON_VI_MOI") = target
                If target = ids(0) Then Answer(DialogResult.OK)
                Click(f, "btSave")
                Assert.Equal(If(target = ids(0), "-", other(0) & "/"), CStr(Sql(ROW, ids(1))))
            Next
            Click(f, "btEdit")
            g(g.Rows.Count - 2, "SO_QUYET_DINH") = key
            Click(f, "btSave")
            Assert.Equal(other(0) & "/" & key, CStr(Sql(ROW, ids(1))))
            Answer(DialogResult.Yes)
            Click(f, "btDelete")
            Assert.Equal("-", CStr(Sql(ROW, ids(1))))
            Assert.Equal(other(0) & "/", CStr(Sql(ROW, other(1))))
        Finally
            Click(f, "btCancel")
            f.Close()
        End Try
    End Sub

    ' The person's rows of the table are listed; the form's delete asks, keeps them on No and deletes only them on Yes.
    Private Shared Sub ListedAndDeletedOnlyWhenConfirmed(Of T As Form)(table As String, tree As String, grid As String, delete As String)
        Dim key As String = "W" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim ids = NewPerson(key), other = NewPerson(key & "O")
        For Each id In {ids(1), other(1)}
            Sql("INSERT INTO " & table & " (ID_DT) VALUES (@0)", id)
        Next
        Dim count = "SELECT COUNT(*) FROM " & table & " WHERE ID_DT = @0"
        Dim f = Open(Of T)(ids, tree)
        Try
            Assert.Equal(1, CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, grid).DataSource, DataTable).Rows.Count)
            For Each reply In {DialogResult.No, DialogResult.Yes}
                Answer(reply)
                Click(f, delete)
                Assert.Equal(If(reply = DialogResult.No, 1, 0), CInt(Sql(count, ids(1))))
            Next
            Assert.Equal(1, CInt(Sql(count, other(1))))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WorkHistory_ListedAndDeletedOnlyWhenConfirmedThroughQuaTrinhCongTacForm()
        ListedAndDeletedOnlyWhenConfirmed(Of QuaTrinhCongTacForm)("tbl_bit2HS_QTrCongTac", "TreeView_Grid", "SGrid_Grid", "ToolStripButton_Delete")
    End Sub

    <Fact>
    Public Sub Contracts_ListedAndDeletedOnlyWhenConfirmedThroughQuaTrinhHopDongForm()
        ListedAndDeletedOnlyWhenConfirmed(Of QuaTrinhHopDongForm)("bit2_QT_HDLD", "trvBP", "c1gQTHDLD", "btnDelete")
    End Sub

    ' A user who is no administrator, working in unit 1 and allowed a second one, keeps to unit 1 in a history
    ' form: the second unit picked in its unit combo is refused and unit 1 comes back, shown, with its departments.
    Private Shared Sub AnotherUnitRefusedToAUserWhoIsNoAdministrator(Of T As Form)(tree As String, unitCombo As String)
        Dim key As String = "V" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim ids = NewPerson(key)
        Sql("INSERT INTO bit1DonVi (MA_DV, TEN_DV) VALUES (@0, @0)", key)
        Dim unit = CInt(Sql("SELECT ID_DV FROM bit1DonVi WHERE MA_DV = @0", key))
        Sql("INSERT INTO sysUser (USER_NAME, FULL_NAME, PASSWORD, IS_ADMIN) VALUES (@0, @0, 'x', 0)", key)
        Dim user = CInt(Sql("SELECT USER_ID FROM sysUser WHERE USER_NAME = @0", key))
        Sql("INSERT INTO sysUserDonVi (USER_ID, ID_DV) VALUES (@0, 1), (@0, @1)", user, unit)
        SessionHelper.Load(key, 1)
        Dim f = Open(Of T)(ids, tree)
        Try
            Dim combo = Ctl(Of TELDARA.Controls.BitsComboBox)(f, unitCombo)
            combo.SelectedValue = unit
            Application.DoEvents()
            Assert.Equal(1, CInt(combo.SelectedValue))
            Assert.NotEqual("", combo.Text)
            Dim tv = Ctl(Of TELDARA.Controls.TreeViewControl)(f, tree)
            Assert.NotNull(tv.SearchNode(ids(0), tv.Nodes))
        Finally
            f.Close()
            SessionHelper.Load("admin", 1)
            For Each t In {"sysUserDonVi", "sysUser"}
                Sql("DELETE FROM " & t & " WHERE USER_ID = @0", user)
            Next
            Sql("DELETE FROM bit1DonVi WHERE ID_DV = @0", unit)
        End Try
    End Sub

    <Fact>
    Public Sub Contracts_AnotherUnitIsRefusedToAUserWhoIsNoAdministratorByQuaTrinhHopDongForm()
        AnotherUnitRefusedToAUserWhoIsNoAdministrator(Of QuaTrinhHopDongForm)("trvBP", "cmbID_DV")
    End Sub

    <Fact>
    Public Sub Discipline_AnotherUnitIsRefusedToAUserWhoIsNoAdministratorByQuaTrinhKyLuatForm()
        AnotherUnitRefusedToAUserWhoIsNoAdministrator(Of QuaTrinhKyLuatForm)("trvBP", "cboDonVi")
    End Sub

    <Fact>
    Public Sub InsuranceBook_AnotherUnitIsRefusedToAUserWhoIsNoAdministratorByQuaTrinhBHXHForm()
        AnotherUnitRefusedToAUserWhoIsNoAdministrator(Of QuaTrinhBHXHForm)("BoPhanMainControl", "cboDonVi")
    End Sub

    <Fact>
    Public Sub Training_AnotherUnitIsRefusedToAUserWhoIsNoAdministratorByQuaTrinhDaoTaoForm()
        AnotherUnitRefusedToAUserWhoIsNoAdministrator(Of QuaTrinhDaoTaoForm)("ctrBoPhan", "ctrDonVi")
    End Sub

    <Fact>
    Public Sub Awards_AnotherUnitIsRefusedToAUserWhoIsNoAdministratorByQuaTrinhKhenThuongForm()
        AnotherUnitRefusedToAUserWhoIsNoAdministrator(Of QuaTrinhKhenThuongForm)("tvBoPhan", "luDonVi")
    End Sub

    <Fact>
    Public Sub Maternity_AnotherUnitIsRefusedToAUserWhoIsNoAdministratorByQuaTrinhThaiSanForm()
        AnotherUnitRefusedToAUserWhoIsNoAdministrator(Of QuaTrinhThaiSanForm)("TreeDataEntry", "obbDonVi")
    End Sub

    ' A work-history record added through its class takes the new row's key, and a record loaded by its key is that
    ' row, not the table's first.
    <Fact>
    Public Sub WorkHistory_AddedThroughItsClassTakesItsKeyAndIsTheOneLoadedBack()
        Dim ids = NewPerson("W" & Guid.NewGuid().ToString("N").Substring(0, 7))
        Dim keys As New List(Of Integer)
        For Each place In {"Hà Nội", "Huế"}
            Dim work As New bit2QTrCongTac With {.ID_DT = ids(1), .NOI_LAM_VIEC = place, .TU_NGAY = #1/1/2020#, .DEN_NGAY = #1/1/2021#}
            work.Insert()
            Assert.Equal(place, CStr(Sql("SELECT NOI_LAM_VIEC FROM tbl_bit2HS_QTrCongTac WHERE ID_QTCT = @0", work.ID_QTCT)))
            keys.Add(work.ID_QTCT)
        Next
        Dim loaded As New bit2QTrCongTac
        loaded.Load(keys(1))
        Assert.Equal("Huế", loaded.NOI_LAM_VIEC)
    End Sub

    ' A transfer deleted through its class by its key is that row alone.
    <Fact>
    Public Sub Transfer_DeletedThroughItsClassByItsKeyOnly()
        Dim ids = NewPerson("D" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Sql("INSERT INTO DT_QTTHUYENCHUYEN (ID_DT, ID_BP_CU, ID_BP_MOI) VALUES (@0, @1, @1), (@0, @1, @1)", ids(1), ids(0))
        Call New bit2QTrThuyenChuyen().Delete(CInt(Sql("SELECT MIN(ID_QTTCHUYEN) FROM DT_QTTHUYENCHUYEN WHERE ID_DT = @0", ids(1))))
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM DT_QTTHUYENCHUYEN WHERE ID_DT = @0", ids(1))))
    End Sub

    ' A person's contracts give their first start and their last end through the contract class.
    <Fact>
    Public Sub Contracts_FirstStartAndLastEndReadThroughItsClass()
        Dim ids = NewPerson("E" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Sql("INSERT INTO bit2_QT_HDLD (ID_DT, NGAY_BDHD, NGAY_KTHD) VALUES (@0, '2020-01-01', '2021-12-31'), (@0, '2022-01-01', '2023-06-30')", ids(1))
        Assert.Equal(#1/1/2020#, New bit2QTrHDLD().MinNGAY_BDHD(ids(1)))
        Assert.Equal(#6/30/2023#, New bit2QTrHDLD().MaxNGAY_KTHD(ids(1)))
    End Sub
End Class
