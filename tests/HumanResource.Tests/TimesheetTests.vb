' 007's monthly timesheet BangChamCongForm as a user runs it: month and department chosen, days
' typed into the grid, saved with the form's own button, read back through its timesheet class.

Public Class TimesheetTests

    Public Sub New()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        SessionHelper.Load("admin", 1)
    End Sub

    ''' <summary>A department of its own with one person; the form opened on it in November 2026.</summary>
    Private Shared Function OpenOnNewDepartment(ByRef idDT As Integer, ByRef idBP As Integer) As BangChamCongForm
        Dim key As String = "C" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim pars = {New DbParameter("@MA", key, False)}
        Db.Execute("INSERT INTO bit1BoPhan (ID_DV, MA_BP, TEN_BP) VALUES (1, @MA, @MA)", pars, False)
        idBP = CInt(Db.ExecuteScalar("SELECT ID_BP FROM bit1BoPhan WHERE MA_BP = @MA", pars, False))
        Db.Execute("INSERT INTO bit2NhanSuHoSo (ID_DV, ID_BP, MA_DT, TEN_DT) VALUES (1, @BP, @MA, @MA)", {New DbParameter("@BP", idBP, False), pars(0)}, False)
        idDT = CInt(Db.ExecuteScalar("SELECT ID_DT FROM bit2NhanSuHoSo WHERE MA_DT = @MA", pars, False))
        Dim f As New BangChamCongForm
        f.Show() : Application.DoEvents()
        Ctl(Of C1.Win.C1Input.C1DateEdit)(f, "dtNgayChamCong").Value = #11/15/2026#
        Dim tree = Ctl(Of TELDARA.Controls.TreeViewControl)(f, "tvMain")
        Dim bp As Integer = idBP
        tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().First(Function(n) CInt(CType(n, TELDARA.Controls.TreeNodeEx).RowInfo("ID_BP")) = bp)
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub DaysEnteredForADepartmentAreSavedForTheMonth()
        Dim idDT, idBP As Integer
        Dim f = OpenOnNewDepartment(idDT, idBP)
        Try
            Dim grd = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "gridView")
            Assert.Equal(grd.Rows.Fixed + 1, grd.Rows.Count)
            RunHandler(f, "btnHieuChinh_Click")
            grd(grd.Rows.Fixed, "VALUE2") = 1D : grd(grd.Rows.Fixed, "VALUE3") = 0.5D
            RunHandler(f, "btnLuu_Click")
            Dim row = New bit2NhanSuBangChamCong_Class().LoadChamCong(idBP, #11/1/2026#).Rows(0)
            Assert.Equal({1D, 0.5D, 0D}, {CDec(row("VALUE2")), CDec(row("VALUE3")), CDec(If(IsDBNull(row("VALUE4")), 0D, row("VALUE4")))})
            Assert.Equal(idDT, CInt(row("ID")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SavedMonthWhoseDaysAreAllClearedIsRemoved()
        Dim idDT, idBP As Integer
        Dim f = OpenOnNewDepartment(idDT, idBP)
        Try
            Dim grd = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "gridView")
            RunHandler(f, "btnHieuChinh_Click")
            grd(grd.Rows.Fixed, "VALUE5") = 1D
            RunHandler(f, "btnLuu_Click")
            RunHandler(f, "btnHieuChinh_Click")
            grd(grd.Rows.Fixed, "VALUE5") = 0D
            RunHandler(f, "btnLuu_Click")
            Assert.False(New bit2NhanSuBangChamCong_Class().Exist(idDT, #11/1/2026#))
            ' Entered again before the month is reloaded: stored anew.
            RunHandler(f, "btnHieuChinh_Click")
            grd(grd.Rows.Fixed, "VALUE5") = 1D
            RunHandler(f, "btnLuu_Click")
            Assert.True(New bit2NhanSuBangChamCong_Class().Exist(idDT, #11/1/2026#))
        Finally
            f.Close()
        End Try
    End Sub
End Class
