' Date boxes of 007's forms as their designers set them (format and format-inherit settings).
Public Class DateBoxTests

    <Fact>
    Public Sub BankTransferPayroll_MonthBoxEditsAndReadsMonthAndYear()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        Using f As New BangLuongChuyenKhoanReportForm
            f.Show()
            Application.DoEvents()
            Dim box = CType(f.Controls.Find("c1dTHANG_NAM", True)(0), C1.Win.C1Input.C1DateEdit)
            box.Focus()
            Application.DoEvents()
            Assert.True(box.Focused)
            Assert.Equal(Date.Today.ToString("MM/yyyy"), box.Text)
            box.Text = "02/2026"
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            f.GetType().GetMethod("InIt", flags).Invoke(f, Nothing)
            Assert.StartsWith("MONTH(THANG_NAM) = MONTH('20260201')", CStr(f.GetType().GetField("RFilter", flags).GetValue(f)))
        End Using
    End Sub
End Class
