' 007's salary histories as a user keeps them: a person of a new department, salary changes added,
' changed and deleted through the form's own toolbar, and the date check it makes.
Public Class HistorySalaryTests

    ' A department and one person in it (with the row the statement adds, @DT the person), opened in the form.
    Private Shared Function Open(Of T As Form)(key As String, ByRef idDT As Integer, Optional row As String = Nothing) As T
        Dim ids = NewPerson(key)
        idDT = ids(1)
        If row IsNot Nothing Then Db.Execute(row, {P("@DT", idDT)}, False)
        Dim f = CType(Activator.CreateInstance(GetType(T), idDT, ids(0), 1), T)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub SalaryChange_AddedEditedAndDeletedThroughQuaTrinhLuongForm()
        Dim id As Integer
        Dim f = Open(Of QuaTrinhLuongForm)("L" & Guid.NewGuid().ToString("N").Substring(0, 6), id)
        Const ROW As String = "SELECT IFNULL(SUM(HE_SO_LUONG * 100 + MONTH(NGAY_TGL)), -1) FROM QD_TANGLUONG WHERE ID_DT = @K"
        Try
            Dim g = Ctl(Of TELDARA.Controls.GridControl)(f, "_GridMain")
            For Each button In {"btnThem", "btnSua"}
                Click(f, button)
                ' Adding types into the grid's empty last line; editing changes the saved row above it.
                Dim r = g.Rows.Count - If(button = "btnThem", 1, 2)
                For Each cell In {"Ngayhl", "HE_SO_LUONG"}
                    g.StartEditing(r, g.Cols(cell).Index)
                    g.Editor.Text = If(cell = "HE_SO_LUONG", If(button = "btnThem", 2.34D, 2.67D).ToString(), If(button = "btnThem", "2026-03-01", "2026-04-01"))
                    g.FinishEditing(False)
                Next
                Click(f, "tsSave")
                Assert.Equal(If(button = "btnThem", 237D, 271D), Num(ROW, id))
            Next
            Answer(DialogResult.Yes)
            Click(f, "btnDelete")
            Assert.Equal(-1D, Num(ROW, id))
        Finally
            Click(f, "btnCancel")
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SalaryChange_DatedBeforeTheContractIsNotSavedByQuaTrinhLuongForm()
        Dim id As Integer
        Dim f = Open(Of QuaTrinhLuongForm)("C" & Guid.NewGuid().ToString("N").Substring(0, 6), id)
        Try
            Db.Execute("INSERT INTO bit2_QT_HDLD (ID_DT, NGAY_HIEU_LUC) VALUES (@DT, @NGAY)", {P("@DT", id), P("@NGAY", #1/1/2026#)}, False)
            Dim dt = CType(Ctl(Of TELDARA.Controls.GridControl)(f, "_GridMain").DataSource, DataTable)
            Click(f, "btnThem")
            dt.Rows.Add(dt.NewRow())
            dt.Rows(0)("Ngayhl") = #12/1/2025#
            Answer(DialogResult.OK)
            Click(f, "tsSave")
            Assert.Equal(0D, Num("SELECT COUNT(*) FROM QD_TANGLUONG WHERE ID_DT = @K", id))
        Finally
            Click(f, "btnCancel")
            f.Close()
        End Try
    End Sub
    ' Allowances (only listed and deleted: the form's checks read its rows under another vocabulary).
    <Fact>
    Public Sub Allowances_DeletedOnlyWhenConfirmedAndEditedOnlyUnderContractThroughQuaTrinhPhuCapForm()
        Dim id As Integer
        Dim f = Open(Of QuaTrinhPhuCapForm)("P" & Guid.NewGuid().ToString("N").Substring(0, 6), id, "INSERT INTO HRM_QTrPhuCap (ID_DT, PC_CVU) VALUES (@DT, 500000)")
        Try
            Click(f, "btnEdit")
            Assert.False(Ctl(Of TELDARA.Controls.GridControl)(f, "ogColumn").AllowEditing)
            For Each reply In {DialogResult.No, DialogResult.Yes}
                Answer(reply)
                Click(f, "tbbDrop")
                Assert.Equal(If(reply = DialogResult.No, 1D, 0D), Num("SELECT COUNT(*) FROM HRM_QTrPhuCap WHERE ID_DT = @K", id))
            Next
        Finally
            f.Close()
        End Try
    End Sub

    ' Picking a range of people in the allowance form names the person whose history it loads: the cursor's row.
    <Fact>
    Public Sub Allowances_ARangePickedNamesThePersonWhoseHistoryIsShownByQuaTrinhPhuCapForm()
        Dim id As Integer, key = "R" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim f = Open(Of QuaTrinhPhuCapForm)(key, id, "INSERT INTO bit2NhanSuHoSo (MA_HS, MA_DT, TEN_DT, ID_BP, ID_DV) SELECT CONCAT(MA_DT, 'B'), CONCAT(MA_DT, 'B'), CONCAT(TEN_DT, 'B'), ID_BP, ID_DV FROM bit2NhanSuHoSo WHERE ID_DT = @DT")
        Try
            Dim g = Ctl(Of TELDARA.Controls.GridControl)(f, "ogData")
            Dim a = g.FindRow(id, g.Rows.Fixed, g.Cols("ID_DT").Index, False)
            Dim b = If(a = g.Rows.Fixed, a + 1, g.Rows.Fixed)
            g.Select(b, g.Cols.Fixed)
            g.Select(a, g.Cols.Fixed, b, g.Cols.Fixed)
            Assert.Equal(key, Ctl(Of Label)(f, "lblThongTin").Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' Pay-grade changes as a user reaches them: F3 adds, Ctrl+F8 deletes (the layout hides both buttons).
    <Fact>
    Public Sub GradeChanges_BegunOnlyUnderContractAndDeletedThroughQuaTrinhThangGiamCapForm()
        Dim id As Integer
        Dim f = Open(Of QuaTrinhThangGiamCapForm)("G" & Guid.NewGuid().ToString("N").Substring(0, 6), id, "INSERT INTO QD_TANGLUONG (ID_DT, HE_SO_LUONG) VALUES (@DT, 2.34)")
        Dim key = Sub(k As Keys) f.GetType().GetMethod("frm_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, New KeyEventArgs(k)})
        Try
            key(Keys.F3)
            Assert.False(Ctl(Of TELDARA.Controls.GridControl)(f, "grdQuaTrinh").AllowEditing)
            Answer(DialogResult.Yes)
            key(Keys.Control Or Keys.F8)
            Assert.Equal(0D, Num("SELECT COUNT(*) FROM QD_TANGLUONG WHERE ID_DT = @K", id))
        Finally
            f.Close()
        End Try
    End Sub

    ' A pay-grade change the staff record adds is saved, under the id its object then holds.
    <Fact>
    Public Sub GradeChange_AddedIsSavedUnderTheIdItsObjectHolds()
        Dim id = NewPerson("I" & Guid.NewGuid().ToString("N").Substring(0, 6))(1)
        Dim g As New bit2QTrTangGiamLuong With {.ID_DT = id, .HE_SO_LUONG = 2.34D}
        g.Insert()
        Assert.Equal(CDec(id), Num("SELECT ID_DT FROM QD_TANGLUONG WHERE ID_QTTGL = @K", g.ID_QTTGL))
    End Sub
End Class
