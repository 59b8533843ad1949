' 007's discipline and training histories as a user keeps them: rows added and changed in the form's grid,
' the form's own check before saving, and a delete that takes only the chosen person's rows.
Public Class HistoryTrainingAwardsTests

    ' Presses the button; the message box it shows, if any, is answered with the reply.
    Private Shared Sub Press(f As Form, button As String, Optional reply As DialogResult = DialogResult.OK)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().FullName.Contains("MessageBox")).ToList()
                                   m.DialogResult = reply
                               Next
                           End Sub
        t.Start()
        Click(f, button)
        t.Dispose()
    End Sub

    Private Shared Function Value(sql As String, id As Integer) As Object
        Return Db.ExecuteScalar(sql, {New DbParameter("@ID", id, False)}, False)
    End Function

    <Fact>
    Public Sub Discipline_AddedAndEditedThroughQuaTrinhKyLuatForm_ARowWithoutItsReasonIsNotSaved()
        Dim ids = NewPerson("L" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Const REASON As String = "SELECT IFNULL(MAX(LYDO_KL), '-') FROM DT_QTKYLUAT WHERE ID_DT = @ID"
        Dim f = Open(Of QuaTrinhKyLuatForm)(ids, "trvBP")
        Try
            Dim g = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1QuaTrinhKyLuat")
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
        Dim a = NewPerson("A" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Dim b = NewPerson("B" & Guid.NewGuid().ToString("N").Substring(0, 6))
        For Each id In {a(1), b(1)}
            Db.Execute("INSERT INTO DT_QuaTrinh (ID_DT, ND_DT) VALUES (@ID, 'Excel')", {New DbParameter("@ID", id, False)}, False)
        Next
        Const COUNT As String = "SELECT COUNT(*) FROM DT_QuaTrinh WHERE ID_DT = @ID"
        Dim f = Open(Of QuaTrinhDaoTaoForm)(a, "ctrBoPhan")
        Try
            Press(f, "btnDelete", DialogResult.Yes)
            Assert.Equal(0L, CLng(Value(COUNT, a(1))))
            Assert.Equal(1L, CLng(Value(COUNT, b(1))))
        Finally
            f.Close()
        End Try
    End Sub

    ' Training records kept through their class: the one loaded, checked or deleted by its key, or all of one
    ' person's, is that record or person alone.
    <Fact>
    Public Sub Training_LoadedCheckedAndDeletedThroughItsClassByItsKeyOrPersonOnly()
        Dim a = NewPerson("T" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Dim b = NewPerson("U" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Dim keys As New List(Of Integer)
        For Each id In {a(1), a(1), b(1)}
            Dim t As New bit2QTrDaoTao With {.ID_DT = id, .ND_DT = "K" & keys.Count, .NGAYBD_DT = #1/1/2020#, .NGAYKT_DT = #1/1/2021#}
            t.Insert()
            keys.Add(t.ID_QTDT)
        Next
        Dim one As New bit2QTrDaoTao
        one.Load(keys(1))
        Assert.Equal("K1", one.ND_DT)
        one.Delete(keys(0))
        Assert.False(one.Exist(keys(0)))
        Assert.True(one.Exist(keys(1)))
        one.Delete_All(b(1))
        Assert.Equal(1L, CLng(Value("SELECT COUNT(*) FROM DT_QuaTrinh WHERE ID_DT = @ID", a(1))))
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM DT_QuaTrinh WHERE ID_DT = @ID", b(1))))
    End Sub
End Class
