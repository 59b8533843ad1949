' The voucher search and the error check close (Đóng) as soon as they are asked, without a pick list
' for a box the user never left ("Yếu tố" with no cost factor, "Đơn vị" showing its hint "Chọn đơn vị").
Public Class VoucherSearchTests
    <Fact>
    Public Sub SearchFormsCloseWithoutOpeningAPickList()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        SessionHelper.Load("admin", 1)
        ' A pick list that opens all the same is closed unanswered, which keeps its form open.
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.Close())
            t.Start()
            For Each f As FormBase16 In {New TimKiemChungTuForm, New KiemTraLoiForm}
                f.Show()
                Application.DoEvents()
                CType(f.Controls.Find("ToolStrip", True)(0), ToolStrip).Items("btnClose").PerformClick()
                Assert.True(f.IsDisposed, f.Name)
            Next
        End Using
    End Sub
End Class
