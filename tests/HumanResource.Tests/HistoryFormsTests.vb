' 007's history forms as a user keeps them: a person of a new department, a history row added,
' changed and deleted through each form's own toolbar, and the checks the forms make.
Public Class HistoryFormsTests

    Private Shared Function P(name As String, value As Object) As DbParameter
        Return New DbParameter(name, value, False)
    End Function

    Private Shared Function Ctl(Of T)(f As Form, name As String) As T
        Return CType(f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(f), T)
    End Function

    ' A department and one person in it; returns (ID_BP, ID_DT).
    Private Shared Function NewPerson(key As String) As Integer()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        Db.Execute("INSERT INTO bit1BoPhan (ID_DV, MA_BP, TEN_BP) VALUES (1, @MA, @MA)", {P("@MA", key)}, False)
        Dim bp = CInt(Db.ExecuteScalar("SELECT ID_BP FROM bit1BoPhan WHERE MA_BP = @MA", {P("@MA", key)}, False))
        Db.Execute("INSERT INTO bit2NhanSuHoSo (MA_HS, MA_DT, TEN_DT, ID_BP, ID_DV) VALUES (@MA, @MA, @MA, @BP, 1)", {P("@MA", key), P("@BP", bp)}, False)
        Return {bp, CInt(Db.ExecuteScalar("SELECT ID_DT FROM bit2NhanSuHoSo WHERE MA_DT = @MA", {P("@MA", key)}, False))}
    End Function

    ' Answers the next message box with the given button (the forms ask before deleting).
    Private Shared Sub Answer(result As DialogResult)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.GetType().FullName.Contains("MessageBox") Then f.DialogResult = result : t.Stop()
                               Next
                           End Sub
        t.Start()
    End Sub

    Private Shared Function Scalar(sql As String, idDt As Integer) As Object
        Return Db.ExecuteScalar(sql, {P("@DT", idDt)}, False)
    End Function

    <Fact>
    Public Sub Advance_AddedEditedAndDeletedThroughQuaTrinhTamUngForm_AnAmountThatIsNoNumberIsNotSaved()
        Dim key As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim ids = NewPerson(key)
        Dim f As New QuaTrinhTamUngForm()
        Try
            f.Show()
            Application.DoEvents()
            Dim tree = Ctl(Of TELDARA.Controls.TreeViewControl)(f, "TreeDonVi")
            tree.SelectedNode = tree.SearchNode(ids(0), tree.Nodes)
            Application.DoEvents()
            Ctl(Of ToolStripButton)(f, "ToolItemNew").PerformClick()
            Ctl(Of C1.Win.C1Input.C1DateEdit)(f, "dtNgay").Value = #5/4/2026#
            Ctl(Of TextBox)(f, "txtLyDo").Text = key
            Ctl(Of TextBox)(f, "txtTamUng").Text = "1.5tr"
            Ctl(Of ToolStripButton)(f, "ToolItemSave").PerformClick()
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM DT_QTTAMUNG WHERE ID_DT = @DT", ids(1))))
            Ctl(Of TextBox)(f, "txtTamUng").Text = "1500000"
            Ctl(Of ToolStripButton)(f, "ToolItemSave").PerformClick()
            Assert.Equal(1500000D, CDec(Scalar("SELECT TIEN_VN FROM DT_QTTAMUNG WHERE ID_DT = @DT", ids(1))))

            Ctl(Of TextBox)(f, "txtTamUng").Text = "2000000"
            Ctl(Of ToolStripButton)(f, "ToolItemSave").PerformClick()
            Assert.Equal(2000000D, CDec(Scalar("SELECT SUM(TIEN_VN) FROM DT_QTTAMUNG WHERE ID_DT = @DT", ids(1))))

            Answer(DialogResult.Yes)
            Ctl(Of ToolStripButton)(f, "ToolItemDelete").PerformClick()
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM DT_QTTAMUNG WHERE ID_DT = @DT", ids(1))))
        Finally
            f.Close()
        End Try
    End Sub

    ' Opens a history form on the person's department (its tree node picked) and the person.
    Private Shared Function Open(Of T As Form)(ids As Integer(), tree As String) As T
        Dim f = CType(Activator.CreateInstance(GetType(T), ids(1), ids(0), 1), T)
        f.Show()
        Application.DoEvents()
        Dim tv = Ctl(Of TELDARA.Controls.TreeViewControl)(f, tree)
        tv.SelectedNode = tv.SearchNode(ids(0), tv.Nodes)
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub InsuranceBook_AddedEditedAndDeletedThroughQuaTrinhBHXHForm()
        Dim key As String = "B" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim ids = NewPerson(key)
        Dim f = Open(Of QuaTrinhBHXHForm)(ids, "BoPhanMainControl")
        Try
            Ctl(Of ToolStripButton)(f, "btnAdd").PerformClick()
            Ctl(Of TextBox)(f, "txtMA_BHXH").Text = key
            Dim qt = CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grvQuaTrinhBHXH").DataSource, DataTable)
            qt.Rows.Add(qt.NewRow())
            Ctl(Of ToolStripButton)(f, "btnSave").PerformClick()
            Assert.Equal(key, CStr(Scalar("SELECT MA_BHXH FROM bit2NhanSuBHXH WHERE ID_DT = @DT", ids(1))))
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM bit2QTrBHXH WHERE ID_DT = @DT", ids(1))))

            Ctl(Of ToolStripButton)(f, "btnEdit").PerformClick()
            Ctl(Of TextBox)(f, "txtMA_BHXH").Text = key & "9"
            Ctl(Of ToolStripButton)(f, "btnSave").PerformClick()
            Assert.Equal(key & "9", CStr(Scalar("SELECT MA_BHXH FROM bit2NhanSuBHXH WHERE ID_DT = @DT", ids(1))))

            Answer(DialogResult.Yes)
            Ctl(Of ToolStripButton)(f, "btnDelete").PerformClick()
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM bit2QTrBHXH WHERE ID_DT = @DT", ids(1))))
        Finally
            f.Close()
        End Try
    End Sub

    ' Fills the coefficient form's scale, step and value and clicks Save.
    Private Shared Sub SaveCoefficient(f As HeSoLuongForm, ngach As Integer, bac As Integer, value As Double, button As String)
        Ctl(Of ToolStripButton)(f, button).PerformClick()
        Ctl(Of TELDARA.Controls.BitsComboBox)(f, "cmbNgach").SelectedValue = ngach
        Ctl(Of TELDARA.Controls.BitsComboBox)(f, "cmbID_BAC_LUONG").SelectedValue = bac
        Ctl(Of C1.Win.C1Input.C1NumericEdit)(f, "txtHE_SO_LUONG").Value = value
        Ctl(Of ToolStripButton)(f, "btnSave").PerformClick()
    End Sub

    <Fact>
    Public Sub SalaryCoefficient_AddedEditedAndDeletedThroughHeSoLuongForm()
        Dim key As String = "K" & Guid.NewGuid().ToString("N").Substring(0, 6)
        NewPerson(key)
        Dim ngach = CInt(Db.ExecuteScalar("SELECT IFNULL(MAX(ID_NGACH), 0) + 1 FROM tblHRM_NAMNGACHLUONG", Nothing, False))
        Db.Execute("INSERT INTO tblHRM_NAMNGACHLUONG (ID_NGACH, MA_NGACH, TEN_NGACH) VALUES (@ID, @MA, @MA)", {P("@ID", ngach), P("@MA", key)}, False)
        Dim bac = CInt(Db.ExecuteScalar("SELECT IFNULL(MAX(ID_BAC_LUONG), 0) + 1 FROM bit1BacLuong", Nothing, False))
        Db.Execute("INSERT INTO bit1BacLuong (ID_BAC_LUONG, MA_BAC_LUONG, TEN_BAC_LUONG) VALUES (@ID, @MA, @MA)", {P("@ID", bac), P("@MA", key)}, False)
        Dim count = Function() CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM BIT1_HE_SO_LUONG WHERE ID_NGACH_LUONG = @N", {P("@N", ngach)}, False))
        Dim f As New HeSoLuongForm()
        Try
            f.Show()
            Application.DoEvents()
            SaveCoefficient(f, ngach, bac, 2.34, "btnAdd")
            Assert.Equal(2.34D, CDec(Db.ExecuteScalar("SELECT HE_SO_LUONG FROM BIT1_HE_SO_LUONG WHERE ID_NGACH_LUONG = @N", {P("@N", ngach)}, False)))
        Finally
            f.Close()
        End Try
        ' Opened again, the form holds the first coefficient of its list (this one, the list's only row).
        For Each edit As Boolean In {True, False}
            f = New HeSoLuongForm()
            Try
                f.Show()
                Application.DoEvents()
                If edit Then
                    SaveCoefficient(f, ngach, bac, 2.67, "btnEdit")
                    Assert.Equal(2.67D, CDec(Db.ExecuteScalar("SELECT HE_SO_LUONG FROM BIT1_HE_SO_LUONG WHERE ID_NGACH_LUONG = @N", {P("@N", ngach)}, False)))
                Else
                    Answer(DialogResult.Yes)
                    Ctl(Of ToolStripButton)(f, "btnDelete").PerformClick()
                    Assert.Equal(0, count())
                End If
            Finally
                f.Close()
            End Try
        Next
    End Sub

    <Fact>
    Public Sub Discipline_ListedAndDeletedOnlyWhenConfirmedThroughQuaTrinhKyLuatForm()
        Dim key As String = "D" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim ids = NewPerson(key)
        For Each d As Date In {#2/1/2025#, #3/1/2026#}
            Db.Execute("INSERT INTO DT_QTKYLUAT (ID_DT, SO_QD, NGAY_KQD) VALUES (@DT, @SO, @NGAY)", {P("@DT", ids(1)), P("@SO", key), P("@NGAY", d)}, False)
        Next
        Dim f = Open(Of QuaTrinhKyLuatForm)(ids, "trvBP")
        Try
            Assert.Equal(2, CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1QuaTrinhKyLuat").DataSource, DataTable).Rows.Count)
            Answer(DialogResult.No)
            Ctl(Of ToolStripButton)(f, "bXoa").PerformClick()
            Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM DT_QTKYLUAT WHERE ID_DT = @DT", ids(1))))
            Answer(DialogResult.Yes)
            Ctl(Of ToolStripButton)(f, "bXoa").PerformClick()
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM DT_QTKYLUAT WHERE ID_DT = @DT", ids(1))))
        Finally
            f.Close()
        End Try
    End Sub
End Class
