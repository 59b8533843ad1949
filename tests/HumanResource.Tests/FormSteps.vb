' The steps the form tests share: rows made, a form opened on a person, its controls reached, its buttons pressed,
' its questions answered.
Friend Module FormSteps

    Friend Function P(name As String, value As Object) As DbParameter
        Return New DbParameter(name, value, False)
    End Function

    Friend Function Ctl(Of T)(f As Object, name As String) As T
        Return CType(f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(f), T)
    End Function

    Friend Sub Click(f As Form, button As String)
        Ctl(Of ToolStripButton)(f, button).PerformClick()
    End Sub

    ' Runs a form's click handler by its name, as its button would.
    Friend Sub RunHandler(f As Form, handler As String)
        f.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
    End Sub

    ' The query's one number, @K given.
    Friend Function Num(sql As String, k As Integer) As Decimal
        Return CDec(Db.ExecuteScalar(sql, {P("@K", k)}, False))
    End Function

    ' A department of unit 1 with nobody in it; returns its ID_BP.
    Friend Function EmptyDepartment(key As String) As Integer
        Db.Execute("INSERT INTO bit1BoPhan (ID_DV, MA_BP, TEN_BP) VALUES (1, @MA, @MA)", {P("@MA", key)}, False)
        Return CInt(Db.ExecuteScalar("SELECT ID_BP FROM bit1BoPhan WHERE MA_BP = @MA", {P("@MA", key)}, False))
    End Function

    ' A department and one person in it; returns (ID_BP, ID_DT).
    Friend Function NewPerson(key As String) As Integer()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        Dim bp = EmptyDepartment(key)
        Db.Execute("INSERT INTO bit2NhanSuHoSo (MA_HS, MA_DT, TEN_DT, ID_BP, ID_DV) VALUES (@MA, @MA, @MA, @BP, 1)", {P("@MA", key), P("@BP", bp)}, False)
        Return {bp, CInt(Db.ExecuteScalar("SELECT ID_DT FROM bit2NhanSuHoSo WHERE MA_DT = @MA", {P("@MA", key)}, False))}
    End Function

    ' Opens a history form (on the person, when it takes one) and picks the person's department in its tree.
    Friend Function Open(Of T As Form)(ids As Integer(), tree As String) As T
        Dim f = CType(If(GetType(T).GetConstructor({GetType(Integer), GetType(Integer), GetType(Integer)}) Is Nothing,
                         Activator.CreateInstance(GetType(T)), Activator.CreateInstance(GetType(T), ids(1), ids(0), 1)), T)
        f.Show()
        Application.DoEvents()
        Dim tv = Ctl(Of TELDARA.Controls.TreeViewControl)(f, tree)
        tv.SelectedNode = tv.SearchNode(ids(0), tv.Nodes)
        Application.DoEvents()
        Return f
    End Function

    ' Answers the next message box with the given button (the forms ask before deleting).
    Friend Sub Answer(result As DialogResult)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.GetType().FullName.Contains("MessageBox") Then f.DialogResult = result : t.Stop()
                               Next
                           End Sub
        t.Start()
    End Sub
End Module
