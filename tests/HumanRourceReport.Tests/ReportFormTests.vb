' 008's report forms as a user runs them: staff entered through the part's own classes, a department
' chosen in the form's box, OK clicked; the rows the report previews are read back from its preview.

''' <summary>One department with a man reaching 60 and a woman reaching 55 in 2026, and a young man.</summary>
Public Class StaffFixture
    Implements IDisposable

    Public ReadOnly Key As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 6)
    Private ReadOnly m_Dept As New TELDARA.Dictionary.BoPhanClass
    Private ReadOnly m_Staff As New List(Of Integer)

    Public Sub New()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        SessionHelper.Load("admin", 1)
        With m_Dept
            .ID_DV = SessionHelper.ID_DV : .MA_BP = Key : .TEN_BP = "Phòng thử" : .CHI_TIET = True
            .Insert()
            .ID_BP = CInt(Db.ExecuteScalar("SELECT ID_BP FROM bit1BoPhan WHERE MA_BP = '" & Key & "'", False))
        End With
        For Each s In {"A|1|1966-05-10", "B|0|1971-03-15", "C|1|1990-12-20"}
            Dim p = s.Split("|"c)
            Dim h As New bit2NhanSuHoSo_Class With {.EmployeeCode = Key & p(0), .FullName = "Người " & p(0), .pGIOI_TINH = (p(1) = "1"),
                .pNGAY_SINH = CDate(p(2)), .pNGAY_VAOCTY = #1/1/2015#, .pNGAY_CAP_CMT = #1/1/2010#}
            h.Insert()
            ' No 008 class sets a person's department: it is the staff record's ID_BP.
            Db.Execute("UPDATE bit2NhanSuHoSo SET ID_BP = @ID_BP, ID_DV = @ID_DV WHERE ID_DT = @ID_DT",
                {New DbParameter("@ID_BP", m_Dept.ID_BP, False), New DbParameter("@ID_DV", SessionHelper.ID_DV, False), New DbParameter("@ID_DT", h.EmployeeId, False)}, False)
            m_Staff.Add(h.EmployeeId)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Staff.ForEach(Sub(id) Call New bit2NhanSuHoSo_Class().Delete(id))
        m_Dept.Delete(m_Dept.ID_BP)
    End Sub
End Class

Public Class ReportFormTests
    Implements IClassFixture(Of StaffFixture)

    Private ReadOnly Key As String

    Public Sub New(staff As StaffFixture)
        Key = staff.Key
    End Sub

    Private Shared Function Box(f As Form, name As String) As Object
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Chooses the department (and person) as the boxes' Validating does, clicks OK, returns the previewed staff.</summary>
    Private Function Run(f As Form, deptBox As String, Optional staffBox As String = "", Optional person As String = "") As String()
        f.Show()
        Call New TELDARA.Dictionary.BoPhanClass().SelectList(f, Box(f, deptBox), Nothing, "MA_BP", "TEN_BP", CObj(Key), False, 0)
        If staffBox <> "" Then Call New bit2NhanSuHoSo_Class().SelectList(f, Box(f, staffBox), Nothing, "MA_DT", "TEN_DT", CObj(Key & person), False)
        Try
            CType(f.GetType().GetProperty("btnOK", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripItem).PerformClick()
            Dim previews = Application.OpenForms.OfType(Of TELDARA.Report.Common.ReportPreviewForm)().ToList()
            Dim dt As DataTable = previews.Last().ReportObject.ReportSourceSet
            previews.ForEach(Sub(pv) pv.Dispose())
            Return dt.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("MA_DT")).Substring(Key.Length)).OrderBy(Function(c) c).ToArray()
        Finally
            f.Dispose()
        End Try
    End Function

    <Fact>
    Public Sub StaffListShowsTheChosenDepartmentsStaff()
        Assert.Equal({"A", "B", "C"}, Run(New frmNhanSuDanhSach_Report(), "c1ddMA_BP2"))
    End Sub

    <Fact>
    Public Sub StaffListFiltersOnTheChosenPerson()
        Assert.Equal({"B"}, Run(New frmNhanSuDanhSach_Report(), "c1ddMA_BP2", "c1ddMA_DT2", "B"))
    End Sub

    <Fact>
    Public Sub RetirementAgeIsSixtyForMenAndFiftyFiveForWomen()
        Dim f As New frmNhanSuDenTuoiNghiHuu_Report()
        Box(f, "c1dDenNgay").Value = #4/1/2026#
        Assert.Equal({"B"}, Run(f, "c1ddBoPhan"))
        f = New frmNhanSuDenTuoiNghiHuu_Report()
        Box(f, "c1dDenNgay").Value = #5/10/2026#
        Assert.Equal({"A", "B"}, Run(f, "c1ddBoPhan"))
    End Sub

    <Fact>
    Public Sub ChooseColumnsListsTheReportDataColumnsAndTakesEachOnce()
        Dim f As New frmHienThiBaoCaoDong()
        Try
            f.Show()
            Application.DoEvents()
            Dim grid = CType(Box(f, "GridView"), C1.Win.C1FlexGrid.C1FlexGrid)
            Dim fields = CType(grid.DataSource, DataTable).Rows.Cast(Of DataRow)().ToArray()
            Assert.Equal({"MA_DT", "Mã nhân viên"}, {CStr(fields(0)("FName")), CStr(fields(0)("FCaption"))})
            grid.Row = 4
            CType(Box(f, "btnAdd"), Button).PerformClick()
            CType(Box(f, "btnAdd"), Button).PerformClick()
            Assert.Equal({"NGAY_SINH"}, frmHienThiBaoCaoDong.fdtIn.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("FName"))).ToArray())
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>Empties the date box, clicks OK and returns the form's cursor once the error is shown.</summary>
    Private Shared Function CursorAfterOKWithEmptyDate(f As Form, dateBox As String) As Cursor
        Try
            f.Show()
            Application.DoEvents()
            Box(f, dateBox).Value = DBNull.Value
            CType(f.GetType().GetProperty("btnOK", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripItem).PerformClick()
            Return f.Cursor
        Finally
            Application.OpenForms.OfType(Of Form)().Where(Function(a) a.GetType().Name = "AlertForm").ToList().ForEach(Sub(a) a.Dispose())
            f.Dispose()
        End Try
    End Function

    <Fact>
    Public Sub AnEmptyDateLeavesNoWaitCursor()
        Assert.Equal(Cursors.Default, CursorAfterOKWithEmptyDate(New frmReportNhanSuTongHop() With {.m_FormType = "00020"}, "c1dTU_NGAY"))
        Assert.Equal(Cursors.Default, CursorAfterOKWithEmptyDate(New frmReportNhanSuTongHop(), "c1dTU_NGAY"))
    End Sub

    <Fact>
    Public Sub StaffCodeIsFoundUnlessItIsTheOneLeftOut()
        Dim id = CInt(Db.ExecuteScalar("SELECT ID_DT FROM bit2NhanSuHoSo WHERE MA_DT = '" & Key & "A'", False))
        Dim h As New bit2NhanSuHoSo_Class
        Assert.True(h.ExistExID(Key & "A"))
        Assert.False(h.ExistExID(Key & "A", id))
    End Sub

    <Fact>
    Public Sub ContractTypeIsFoundUnlessItIsTheOneLeftOut()
        Dim t As New bit1LoaiHopDong_Class With {.pMA_HDONG = Key & "E", .pTEN_HDONG = "Hợp đồng E"}
        t.Insert()
        Assert.True(t.ExistExID(t.pID_HDONG, t.pID_HDONG + 1))
        Assert.False(t.ExistExID(t.pID_HDONG, t.pID_HDONG))
    End Sub

    <Fact>
    Public Sub DeleteLogsTheIdItDeleted()
        Dim logged = Function(text As String) CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM sysLog WHERE ACTION_ID = 40 AND NOI_DUNG = @T", {New DbParameter("@T", text, False)}, False))
        Dim h As New bit2NhanSuHoSo_Class With {.EmployeeCode = Key & "D", .FullName = "Người D", .pNGAY_SINH = #1/1/1980#, .pNGAY_VAOCTY = #1/1/2015#, .pNGAY_CAP_CMT = #1/1/2010#}
        h.Insert()
        Call New bit2NhanSuHoSo_Class().Delete(h.EmployeeId)
        Assert.Equal(1, logged("XOA THONG TIN HO SO: " & h.EmployeeId))
        Dim t As New bit1LoaiHopDong_Class With {.pMA_HDONG = Key, .pTEN_HDONG = "Hợp đồng thử"}
        t.Insert()
        Call New bit1LoaiHopDong_Class().Delete(t.pID_HDONG)
        Assert.Equal(1, logged("ID_HDONG:" & t.pID_HDONG))
    End Sub

End Class
