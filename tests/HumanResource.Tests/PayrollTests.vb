' 007's payroll forms as a user runs them: fields set, the form's own buttons clicked, the result read
' back from the database (or the program-wide payroll period). Run under xvfb-run against the stand-in.

Public Class PayrollTests

    Public Sub New()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        SessionHelper.Load("admin", 1)
    End Sub

    Private Shared Function Ctl(f As Form, name As String) As Object
        Return f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Sub Click(f As Form, handler As String)
        f.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub PayrollPeriodIsSetFromTheChosenMonthAndYear()
        Dim f As New frmThiet_lap_tinh_luong
        f.Show() : Application.DoEvents()
        CType(Ctl(f, "DomainThang"), DomainUpDown).Text = "1"
        CType(Ctl(f, "DomainNam"), DomainUpDown).Text = CStr(Today.Year - 1)
        Click(f, "BtnChap_nhan_Click")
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
        Dim lsv = CType(Ctl(f, "lsvList"), TELDARA.Controls.ListViewControl)
        Dim item = lsv.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "GIAM_TRU_PHU_THUOC")
        item.Focused = True : item.Selected = True : Application.DoEvents()
        Click(f, "btnEdit_Click")
        CType(Ctl(f, "c1nGia_Tri"), C1.Win.C1Input.C1NumericEdit).Value = 4500000D
        Click(f, "btnSave_Click")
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
        Dim grd = CType(Ctl(f, "c1nPTR_TTN"), C1.Win.C1FlexGrid.C1FlexGrid)
        Assert.True(grd.Rows.Count > 7)
        Click(f, "btnEdit_Click")
        Dim r As Integer = grd.Rows.Count - 1
        grd(r, "MA_DM") = code : grd(r, "TEN_DM") = "Bậc thử" : grd(r, "TIEN_MIN") = 80000000 : grd(r, "TIEN_MAX") = 90000000 : grd(r, "PTR_TTN") = 35
        Click(f, "btnSave_Click")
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
        Click(f, "btnSave_Click")
        f.Close()
        Dim ds As New DataSet
        ds.ReadXml(file)
        Assert.True(ds.Tables(0).Columns.Contains("CHK"))
    End Sub
End Class
