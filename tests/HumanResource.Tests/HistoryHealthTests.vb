' The holiday calendar, maternity and health-check histories kept through their own forms: rows added,
' changed and deleted with each form's toolbar, and the checks the forms make before saving or editing.
Public Class HistoryHealthTests

    Public Sub New()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
    End Sub

    ' A form's control (or other member kept as a property) by name.
    Private Shared Function Member(f As Form, name As String) As Object
        Return f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Sub Press(f As Form, button As String)
        CType(Member(f, button), ToolStripItem).PerformClick()
    End Sub

    ' The query's one value for @K, as text.
    Private Shared Function Value(sql As String, k As Object) As String
        Return CStr(Db.ExecuteScalar(sql, {New DbParameter("@K", k, False)}, False))
    End Function

    ' A woman in a department of her own, under a new code that starts with the letter; returns (ID_BP, ID_DT).
    Private Shared Function Woman(letter As String) As Integer()
        Dim code = letter & Guid.NewGuid().ToString("N").Substring(0, 7)
        Db.Execute("INSERT INTO bit1BoPhan (ID_DV, MA_BP, TEN_BP) VALUES (1, @K, @K)", {New DbParameter("@K", code, False)}, False)
        Dim bp = CInt(Value("SELECT ID_BP FROM bit1BoPhan WHERE MA_BP = @K", code))
        Db.Execute("INSERT INTO bit2NhanSuHoSo (MA_HS, MA_DT, TEN_DT, ID_BP, ID_DV, GIOI_TINH) VALUES (@K, @K, @K, " & bp & ", 1, 0)", {New DbParameter("@K", code, False)}, False)
        Return {bp, CInt(Value("SELECT ID_DT FROM bit2NhanSuHoSo WHERE MA_DT = @K", code))}
    End Function

    ' Shows the form, takes the steps and closes it.
    Private Shared Sub Use(f As Form, steps As Action)
        f.Show()
        Application.DoEvents()
        Try
            steps()
        Finally
            f.Close()
        End Try
    End Sub

    ' Gives the next message box the given answer.
    Private Shared Sub Reply(answer As DialogResult)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name.Contains("MessageBox"))
                               If box IsNot Nothing Then box.DialogResult = answer : t.Stop()
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub Holiday_AddedEditedAndDeletedThroughLichNghiForm_OneWithoutACountIsNotSaved()
        Dim code = "H" & Guid.NewGuid().ToString("N").Substring(0, 7)
        Const ROW As String = "SELECT IFNULL(MAX(CONCAT(TEN_LICHNGHI, ' ', CAST(HESO_CONG AS SIGNED))), '-') FROM bit1LichNghi WHERE MA_LICHNGHI = @K"
        ' The form deletes no entry while the list holds only one, so another stands beside it, with every field the form writes.
        Db.Execute("INSERT INTO bit1LichNghi (MA_LICHNGHI, TEN_LICHNGHI, DIEN_GIAI, LAP_THU, LAP_NGAY, LAP_THANG, LAP_NAM) VALUES (@K, @K, '', 0, 0, 0, 0)", {New DbParameter("@K", "x" & code, False)}, False)
        Dim f As New LichNghiForm()
        Use(f, Sub()
            Dim grid = CType(Member(f, "flx1"), C1.Win.C1FlexGrid.C1FlexGrid)
            Dim count = CType(Member(f, "c1nHS_LUONG"), C1.Win.C1Input.C1NumericEdit)
            Press(f, "btnAdd")
            CType(Member(f, "txtMA_LICH_NGHI"), TextBox).Text = code
            CType(Member(f, "txtTEN_LICH_NGHI"), TextBox).Text = "Tết"
            For Each days In {0, 2}
                count.Value = days
                If days = 0 Then Reply(DialogResult.OK)
                Press(f, "btnSave")
                Assert.Equal(If(days = 0, "-", "Tết 2"), Value(ROW, code))
            Next
            For Each button In {"btnEdit", "btnDelete"}
                grid.Select(grid.FindRow(code, grid.Rows.Fixed, grid.Cols("MA_LICHNGHI").Index, False), 1)
                If button = "btnDelete" Then Reply(DialogResult.Yes)
                Press(f, button)
                If button = "btnEdit" Then
                    CType(Member(f, "txtTEN_LICH_NGHI"), TextBox).Text = "Tết Dương lịch"
                    Press(f, "btnSave")
                End If
                Assert.Equal(If(button = "btnEdit", "Tết Dương lịch 2", "-"), Value(ROW, code))
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub Maternity_AddedEditedAndDeletedThroughQuaTrinhThaiSanForm_ARowWithoutItsKindIsNotSaved()
        Dim ids = Woman("M")
        Const TOTAL As String = "SELECT IFNULL(SUM(SO_NGAY_NGHI), -1) FROM bit2QtrThaiSan WHERE ID_DT = @K"
        Dim f As New QuaTrinhThaiSanForm()
        Use(f, Sub()
            ' Opened from the menu: the user picks her department, then her in the staff list.
            Dim tree = CType(Member(f, "TreeDataEntry"), TELDARA.Controls.TreeViewControl)
            tree.SelectedNode = tree.SearchNode(ids(0), tree.Nodes)
            CType(Member(f, "c1gDanhSach"), C1.Win.C1FlexGrid.C1FlexGrid).Select(1, 1)
            Dim list = Function() CType(CType(Member(f, "grdLuoi"), C1.Win.C1FlexGrid.C1FlexGrid).DataSource, DataTable)
            Press(f, "btnAdd")
            Dim r = list().NewRow()
            r("SO_NGAY_NGHI") = 30
            list().Rows.Add(r)
            Reply(DialogResult.OK)
            Press(f, "btnSave")
            Assert.Equal(-1D, CDec(Value(TOTAL, ids(1))))
            r("ID_LOAI_NGHI_THAISAN") = 1 : r("PHAN_TRAM") = "100"
            Press(f, "btnSave")
            Assert.Equal(30D, CDec(Value(TOTAL, ids(1))))
            ' Rows are changed and deleted in the same adding state, which opens the whole list for editing.
            For Each days In {60D, -1D}
                Press(f, "btnAdd")
                If days > 0 Then list().Rows(0)("SO_NGAY_NGHI") = days Else list().Rows(0).Delete()
                Press(f, "btnSave")
                Assert.Equal(days, CDec(Value(TOTAL, ids(1))))
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub HealthChecks_EditedOnlyWithALabourContract_DeletedThroughQuaTrinhKhamSucKhoeForm()
        Dim ids = Woman("K")
        Const CHECKS As String = "SELECT COUNT(*) FROM DT_QTTTSK WHERE ID_DT = @K"
        For Each d In {#3/1/2025#, #3/1/2026#}
            Db.Execute("INSERT INTO DT_QTTTSK (ID_DT, NGAY_KHAM, TTSK) VALUES (@K, @D, 'Loại 1')", {New DbParameter("@K", ids(1), False), New DbParameter("@D", d, False)}, False)
        Next
        Dim f As New QuaTrinhKhamSucKhoeForm(ids(1), ids(0), 1)
        Use(f, Sub()
            Dim grid = CType(Member(f, "GridChiTiet"), C1.Win.C1FlexGrid.C1FlexGrid)
            Assert.Equal(2, CType(grid.DataSource, DataTable).Rows.Count)
            For Each contract In {False, True}
                If contract Then Db.Execute("INSERT INTO bit2_QT_HDLD (ID_DT) VALUES (@K)", {New DbParameter("@K", ids(1), False)}, False)
                Press(f, "ToolStripButton5")
                ' Editing shows the save button.
                Assert.Equal(contract, CType(Member(f, "ToolStripButton3"), ToolStripItem).Visible)
            Next
            Press(f, "ToolStripButton2")
            Reply(DialogResult.Yes)
            Press(f, "ToolStripButton4")
            Assert.Equal("0", Value(CHECKS, ids(1)))
        End Sub)
    End Sub
End Class
