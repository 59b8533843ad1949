' 007's staff records as a user keeps them: two departments, people added through the staff record
' form (HoSoForm) and the staff list (DanhSachForm) showing each department's people.
Public Class StaffRecordsTests

    Private Shared Function NewDepartment(key As String) As Integer
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        Db.Execute("INSERT INTO bit1BoPhan (ID_DV, MA_BP, TEN_BP) VALUES (@DV, @MA, @MA)", {P("@DV", 1), P("@MA", key)}, False)
        Return CInt(Db.ExecuteScalar("SELECT ID_BP FROM bit1BoPhan WHERE MA_BP = @MA", {P("@MA", key)}, False))
    End Function

    ' Fills the record's CV page (file no., staff code, name, birth date) and clicks Save.
    Private Shared Sub AddThroughHoSoForm(idBp As Integer, code As String, name As String, born As Date, Optional photo As String = Nothing)
        Dim f As New HoSoForm(0, idBp, 1)
        f.GetType().GetMethod("OpenMode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {21})
        Try
            f.Show()
            Application.DoEvents()
            Dim tab = Ctl(Of TabControl)(f, "tabCtrlMain")
            tab.SelectedTab = Ctl(Of TabPage)(f, "tpgLyLich")
            Ctl(Of TextBox)(f, "txtSoHoSo").Text = code
            Ctl(Of TextBox)(f, "txtMaNhanVien").Text = code
            Ctl(Of TextBox)(f, "txtHoTen").Text = name
            Ctl(Of C1.Win.C1Input.C1DateEdit)(f, "dpNgaySinh").Value = born
            If photo IsNot Nothing Then PickPhoto(f, photo)
            Ctl(Of Button)(f, "btnSave").PerformClick()
            Application.DoEvents()
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StaffAddedThroughHoSoForm_AppearsUnderTheirDepartmentInDanhSachForm()
        Dim key As String = "S" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim bp1 As Integer = NewDepartment(key & "1"), bp2 As Integer = NewDepartment(key & "2")
        AddThroughHoSoForm(bp1, key & "A", key & " An", #3/15/1990#)
        AddThroughHoSoForm(bp1, key & "B", key & " Binh", #7/1/1985#)
        AddThroughHoSoForm(bp2, key & "C", key & " Chi", #12/2/1992#)
        Dim row = Db.LoadTable("SELECT MA_DT, NGAY_SINH, ID_BP, ID_DV FROM bit2NhanSuHoSo WHERE TEN_DT = @T", {P("@T", key & " An")}, False)
        Assert.Equal(1, row.Rows.Count)
        Assert.Equal(key & "A", CStr(row.Rows(0)("MA_DT")))
        Assert.Equal(#3/15/1990#, CDate(row.Rows(0)("NGAY_SINH")).Date)
        Assert.Equal({bp1, 1}, {CInt(row.Rows(0)("ID_BP")), CInt(row.Rows(0)("ID_DV"))})

        Dim list As New DanhSachForm()
        Try
            list.Show()
            Application.DoEvents()
            list.DoFilter(bp1)
            Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(list, "dgList")
            Dim names = CType(grid.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) CStr(r("Ho_Ten"))).ToList()
            Assert.Equal({key & " An", key & " Binh"}, names.Where(Function(n) n.StartsWith(key)).OrderBy(Function(n) n).ToArray())
        Finally
            list.Close()
        End Try
    End Sub

    <Fact>
    Public Sub HoSoForm_WithoutAName_SavesNothing()
        Dim key As String = "S" & Guid.NewGuid().ToString("N").Substring(0, 6)
        AddThroughHoSoForm(NewDepartment(key), key & "X", "", #1/1/1990#)
        Assert.Equal(0, CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM bit2NhanSuHoSo WHERE MA_HS = @MA OR MA_DT = @MA", {P("@MA", key & "X")}, False)))
    End Sub
    ' Opens an existing record in the given mode on its CV page (the list's edit opens it so).
    Private Shared Function OpenRecord(idDt As Integer, mode As Integer) As HoSoForm
        Dim f As New HoSoForm(idDt, 0, 1)
        f.GetType().GetMethod("OpenMode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {mode})
        f.Show()
        Application.DoEvents()
        Ctl(Of TabControl)(f, "tabCtrlMain").SelectedTab = Ctl(Of TabPage)(f, "tpgLyLich")
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function IdOf(code As String) As Integer
        Return CInt(Db.ExecuteScalar("SELECT ID_DT FROM bit2NhanSuHoSo WHERE MA_DT = @MA", {P("@MA", code)}, False))
    End Function

    <Fact>
    Public Sub HoSoForm_EmptyRecordSaved_EachBoxStaysBesideItsCaption()
        NewDepartment("S" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Dim f = OpenRecord(0, 21)
        Try
            Ctl(Of Button)(f, "btnSave").PerformClick()
            Application.DoEvents()
            Dim box = Ctl(Of TextBox)(f, "txtMaNhanVien")
            Dim caption = box.Parent.Controls.OfType(Of Label)().Single(Function(l) l.Text = "Mã nhân viên")
            Assert.True(caption.Right <= box.Left AndAlso caption.Top < box.Bottom AndAlso box.Top < caption.Bottom)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub HoSoForm_EditsTheRecordChosenInTheList()
        Dim key As String = "S" & Guid.NewGuid().ToString("N").Substring(0, 6)
        AddThroughHoSoForm(NewDepartment(key), key & "E", key & " Old", #5/5/1991#)
        Dim f = OpenRecord(IdOf(key & "E"), 31)
        Try
            Assert.Equal(key & " Old", Ctl(Of TextBox)(f, "txtHoTen").Text)
            Ctl(Of TextBox)(f, "txtHoTen").Text = key & " New"
            Ctl(Of Button)(f, "btnSave").PerformClick()
        Finally
            f.Close()
        End Try
        Assert.Equal(key & " New", CStr(Db.ExecuteScalar("SELECT TEN_DT FROM bit2NhanSuHoSo WHERE MA_DT = @MA", {P("@MA", key & "E")}, False)))
    End Sub

    <Fact>
    Public Sub HoSoForm_DeletesTheRecordOnItsCVPage_WhenConfirmed()
        Dim key As String = "S" & Guid.NewGuid().ToString("N").Substring(0, 6)
        AddThroughHoSoForm(NewDepartment(key), key & "D", key & " Gone", #5/5/1991#)
        Dim f = OpenRecord(IdOf(key & "D"), 0)
        Dim yes As New Timer With {.Interval = 200}
        AddHandler yes.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList().ForEach(Sub(x) x.DialogResult = DialogResult.Yes)
        Try
            yes.Start()
            Ctl(Of Button)(f, "btnDelete").PerformClick()
        Finally
            yes.Dispose()
            f.Close()
        End Try
        Assert.Equal(0, CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM bit2NhanSuHoSo WHERE MA_DT = @MA", {P("@MA", key & "D")}, False)))
    End Sub

    <Fact>
    Public Sub DanhSachForm_EditWithNoRowChosen_SaysSoAndOpensNoRecord()
        Dim key As String = "S" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim list As New DanhSachForm()
        Try
            list.Show()
            Application.DoEvents()
            list.DoFilter(NewDepartment(key))
            Dim before = Application.OpenForms.Cast(Of Form)().ToList()
            Ctl(Of ToolStripButton)(list, "btnSua").PerformClick()
            Dim opened = Application.OpenForms.Cast(Of Form)().Where(Function(x) Not before.Contains(x)).ToList()
            Assert.Empty(opened.OfType(Of HoSoForm)())
            Assert.Contains(opened, Function(x) x.Controls.Count > 0 AndAlso x.Controls(0).Text.StartsWith("Nhân viên chưa được chọn"))
            opened.ForEach(Sub(x) x.Close())
        Finally
            list.Close()
        End Try
    End Sub
    <Fact>
    Public Sub HoSoForm_SavesTheBackgroundPageUnderTheEmployee()
        Dim key As String = "S" & Guid.NewGuid().ToString("N").Substring(0, 6)
        AddThroughHoSoForm(NewDepartment(key), key & "Y", key & " Yen", #5/5/1991#)
        Dim id As Integer = IdOf(key & "Y")
        Dim f = OpenRecord(id, 31)
        Try
            Ctl(Of TabControl)(f, "tabCtrlMain").SelectedTab = Ctl(Of TabPage)(f, "tpgSoYeu")
            Application.DoEvents()
            Ctl(Of TextBox)(f, "txtNoi_Vdoan").Text = "Ha Noi"
            Ctl(Of Button)(f, "btnSave").PerformClick()
        Finally
            f.Close()
        End Try
        Assert.Equal("Ha Noi", CStr(Db.ExecuteScalar("SELECT NOI_KN_DOAN FROM bit2NhanSuLyLich WHERE ID_DT = @ID", {P("@ID", id)}, False)))
        f = OpenRecord(id, 0)
        Try
            Ctl(Of TabControl)(f, "tabCtrlMain").SelectedTab = Ctl(Of TabPage)(f, "tpgSoYeu")
            Application.DoEvents()
            Assert.Equal("Ha Noi", Ctl(Of TextBox)(f, "txtNoi_Vdoan").Text)
        Finally
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub HoSoForm_RelativesPageListsTheEmployeesRelatives()
        Dim key As String = "S" & Guid.NewGuid().ToString("N").Substring(0, 6)
        AddThroughHoSoForm(NewDepartment(key), key & "R", key & " Rel", #5/5/1991#)
        Dim id As Integer = IdOf(key & "R")
        Db.Execute("INSERT INTO LST_HRM_QHGD (ID_DT, ID_QHE, HO_TEN, NAM_SINH) VALUES (@ID, 2, @T, '1960')", {P("@ID", id), P("@T", key & " Mai")}, False)
        Dim f = OpenRecord(id, 0)
        Try
            Ctl(Of TabControl)(f, "tabCtrlMain").SelectedTab = Ctl(Of TabPage)(f, "tpgQHGD")
            Application.DoEvents()
            Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1FgridQuanhe")
            Assert.Equal(1, grid.Rows.Count - grid.Rows.Fixed)
            Assert.Equal(key & " Mai", CStr(grid(grid.Rows.Fixed, "HO_TEN")))
            Assert.Equal("Mẹ", grid.GetDataDisplay(grid.Rows.Fixed, grid.Cols("QHGD_TEN_QHGD").Index))
        Finally
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub DanhSachForm_SavesThePhotoOfThePickedEmployee_AndShowsItAgain()
        Dim key As String = "S" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim bp As Integer = NewDepartment(key)
        AddThroughHoSoForm(bp, key & "P", key & " Pic", #5/5/1991#)
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), key & ".png")
        Using b As New Bitmap(30, 40)
            b.Save(file, Imaging.ImageFormat.Png)
        End Using
        Dim list As New DanhSachForm()
        Try
            list.Show()
            Application.DoEvents()
            list.DoFilter(bp)
            Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(list, "dgList")
            grid.Row = grid.Rows.Fixed
            ' What "Chọn ảnh" leaves after the user picks the file.
            Ctl(Of PictureBox)(list, "picAnhThe").Image = Image.FromFile(file)
            Ctl(Of TextBox)(list, "txt_AnhThe").Tag = file
            Ctl(Of Button)(list, "btnSaveImage").PerformClick()
            Assert.Equal(key & ".png", CStr(Db.ExecuteScalar("SELECT FILENAME FROM bit2NhanSuAnhThe WHERE ID_DT = @ID", {P("@ID", IdOf(key & "P"))}, False)))
            Ctl(Of PictureBox)(list, "picAnhThe").Image = Nothing
            Dim view = Ctl(Of ToolStripButton)(list, "btnViewImage")
            view.PerformClick()
            view.PerformClick()
            Assert.NotNull(Ctl(Of PictureBox)(list, "picAnhThe").Image)
            Assert.Equal(key & " Pic", Ctl(Of Label)(list, "lblMA_DT").Text)
        Finally
            list.Close()
        End Try
    End Sub
    ' Puts a picked photo file on the record's CV page, as its photo picker does.
    Private Shared Sub PickPhoto(f As HoSoForm, file As String)
        Using b As New Bitmap(30, 40)
            b.Save(file, Imaging.ImageFormat.Png)
        End Using
        Ctl(Of PictureBox)(f, "PicImage2").Image = Image.FromFile(file)
        Ctl(Of TextBox)(f, "txtPath").Text = file
    End Sub

    <Fact>
    Public Sub HoSoForm_KeepsThePhotoUnderTheRecord_WhenAddedAndWhenEdited()
        Dim key As String = "S" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim tmp As String = IO.Path.GetTempPath()
        AddThroughHoSoForm(NewDepartment(key), key & "F", key & " Foto", #5/5/1991#, IO.Path.Combine(tmp, key & "1.png"))
        Dim id As Integer = IdOf(key & "F")
        Dim photo As Func(Of String) = Function() CStr(Db.ExecuteScalar("SELECT FILENAME FROM bit2NhanSuAnhThe WHERE ID_DT = @ID", {P("@ID", id)}, False))
        Assert.EndsWith(key & "1.png", photo())
        Dim f = OpenRecord(id, 31)
        Try
            PickPhoto(f, IO.Path.Combine(tmp, key & "2.png"))
            Ctl(Of Button)(f, "btnSave").PerformClick()
        Finally
            f.Close()
        End Try
        Assert.EndsWith(key & "2.png", photo())
    End Sub
    <Fact>
    Public Sub DanhSachForm_SearchBoxAboveTheListKeepsOnlyMatchingStaff()
        Dim key As String = "S" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim bp As Integer = NewDepartment(key)
        AddThroughHoSoForm(bp, key & "A", key & " Anh", #3/15/1990#)
        AddThroughHoSoForm(bp, key & "B", key & " Bao", #7/1/1985#)
        Dim list As New DanhSachForm()
        Try
            list.Show()
            Application.DoEvents()
            list.DoFilter(bp)
            Ctl(Of Control)(list, "SearchPanel1").Controls(0).Text = "Bao"
            Dim grid = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(list, "dgList")
            Dim shown = Enumerable.Range(grid.Rows.Fixed, grid.Rows.Count - grid.Rows.Fixed).Where(Function(r) grid.Rows(r).Visible).Select(Function(r) CStr(grid(r, "HO_TEN"))).ToArray()
            Assert.Equal({key & " Bao"}, shown)
        Finally
            list.Close()
        End Try
    End Sub

    ' A relative's row checked for a clash while leaving itself out clashes with no
    ' row, though the employee has a second relative; checked against that other row it is found.
    <Fact>
    Public Sub RelativeCheckedLeavingItselfOut_ClashesWithNoOtherRelative()
        Dim id As Integer = NewPerson("S" & Guid.NewGuid().ToString("N").Substring(0, 6))(1)
        For Each name In {"Mai", "Lan"}
            Db.Execute("INSERT INTO LST_HRM_QHGD (ID_DT, ID_QHE, HO_TEN, NAM_SINH) VALUES (@ID, 2, @T, '1960')", {P("@ID", id), P("@T", name)}, False)
        Next
        Dim rows = Db.LoadTable("SELECT ID_DT_QH FROM LST_HRM_QHGD WHERE ID_DT = @ID ORDER BY ID_DT_QH", {P("@ID", id)}, False).Rows
        Dim first As Integer = CInt(rows(0)(0)), second As Integer = CInt(rows(1)(0))
        Dim relative As New bit2NhanSuQHGD
        Assert.False(relative.ExistExID(first, id, first))
        Assert.True(relative.ExistExID(first, id, second))
    End Sub
End Class
