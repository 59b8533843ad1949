' 007's discipline and training histories as a user keeps them: rows added and changed in the form's grid,
' the form's own check before saving, and a delete that takes only the chosen person's rows.
Public Class HistoryTrainingAwardsTests

    ' A person in a new department: (ID_BP, ID_DT).
    Private Shared Function Person(prefix As String) As Integer()
        Dim key = prefix & Guid.NewGuid().ToString("N").Substring(0, 6)
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        Dim k = {New DbParameter("@MA", key, False)}
        Db.Execute("INSERT INTO bit1BoPhan (ID_DV, MA_BP, TEN_BP) VALUES (1, @MA, @MA)", k, False)
        Db.Execute("INSERT INTO bit2NhanSuHoSo (MA_HS, MA_DT, TEN_DT, ID_BP, ID_DV) SELECT @MA, @MA, @MA, ID_BP, 1 FROM bit1BoPhan WHERE MA_BP = @MA", k, False)
        Dim t = Db.LoadTable("SELECT ID_BP, ID_DT FROM bit2NhanSuHoSo WHERE MA_DT = @MA", k, False)
        Return {CInt(t.Rows(0)(0)), CInt(t.Rows(0)(1))}
    End Function

    ' The form's control (or toolbar button) of that name.
    Private Shared Function Item(f As Form, name As String) As Object
        Return f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    ' The history form opened on the person, the person's department picked in its tree.
    Private Shared Function Show(Of T As Form)(ids As Integer(), tree As String) As T
        Dim f = CType(Activator.CreateInstance(GetType(T), ids(1), ids(0), 1), T)
        f.Show() : Application.DoEvents()
        Dim tv = CType(Item(f, tree), TELDARA.Controls.TreeViewControl)
        tv.SelectedNode = tv.SearchNode(ids(0), tv.Nodes)
        Application.DoEvents()
        Return f
    End Function

    ' Presses the button; the message box it shows, if any, is answered with the reply.
    Private Shared Sub Press(f As Form, button As String, Optional reply As DialogResult = DialogResult.OK)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().FullName.Contains("MessageBox")).ToList()
                                   m.DialogResult = reply
                               Next
                           End Sub
        t.Start()
        CType(Item(f, button), ToolStripButton).PerformClick()
        t.Dispose()
    End Sub

    Private Shared Function Value(sql As String, id As Integer) As Object
        Return Db.ExecuteScalar(sql, {New DbParameter("@ID", id, False)}, False)
    End Function

    <Fact>
    Public Sub Discipline_AddedAndEditedThroughQuaTrinhKyLuatForm_ARowWithoutItsReasonIsNotSaved()
        Dim ids = Person("L")
        Const REASON As String = "SELECT IFNULL(MAX(LYDO_KL), '-') FROM DT_QTKYLUAT WHERE ID_DT = @ID"
        Dim f = Show(Of QuaTrinhKyLuatForm)(ids, "trvBP")
        Try
            Dim g = CType(Item(f, "c1QuaTrinhKyLuat"), C1.Win.C1FlexGrid.C1FlexGrid)
            Press(f, "bThem")
            Dim r = g.Rows.Count - 1
            g(r, "SO_QD") = "QD1" : g(r, "NGAY_KQD") = #3/1/2026#
            Press(f, "btnGhi")
            Assert.Equal("-", Value(REASON, ids(1)))
            g(r, "LYDO_KL") = "Đi muộn"
            Press(f, "btnGhi")
            Assert.Equal("Đi muộn", Value(REASON, ids(1)))
            Press(f, "bSua")
            g(g.Rows.Fixed, "LYDO_KL") = "Về sớm"
            Press(f, "btnGhi")
            Assert.Equal("Về sớm", Value(REASON, ids(1)))
            Assert.Equal(1L, CLng(Value("SELECT COUNT(*) FROM DT_QTKYLUAT WHERE ID_DT = @ID", ids(1))))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Training_DeletedForThePersonOnlyThroughQuaTrinhDaoTaoForm()
        Dim a = Person("A"), b = Person("B")
        For Each id In {a(1), b(1)}
            Db.Execute("INSERT INTO DT_QuaTrinh (ID_DT, ND_DT) VALUES (@ID, 'Excel')", {New DbParameter("@ID", id, False)}, False)
        Next
        Const COUNT As String = "SELECT COUNT(*) FROM DT_QuaTrinh WHERE ID_DT = @ID"
        Dim f = Show(Of QuaTrinhDaoTaoForm)(a, "ctrBoPhan")
        Try
            Press(f, "btnDelete", DialogResult.Yes)
            Assert.Equal(0L, CLng(Value(COUNT, a(1))))
            Assert.Equal(1L, CLng(Value(COUNT, b(1))))
        Finally
            f.Close()
        End Try
    End Sub
End Class
