' 007's history forms as a user keeps them: a person of a new department, history rows added,
' changed and deleted through each form's own toolbar, and the checks the forms make.
Public Class HistoryFormsTests

    <Fact>
    Public Sub Advance_AddedEditedAndDeletedThroughQuaTrinhTamUngForm_AnAmountThatIsNoNumberIsNotSaved()
        Dim ids = NewPerson("T" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Const SUM As String = "SELECT IFNULL(SUM(TIEN_VN), -1) FROM DT_QTTAMUNG WHERE ID_DT = @K"
        Dim f = Open(Of QuaTrinhTamUngForm)(ids, "TreeDonVi")
        Try
            Click(f, "ToolItemNew")
            Ctl(Of C1.Win.C1Input.C1DateEdit)(f, "dtNgay").Value = #5/4/2026#
            For Each amount In {"1.5tr", "1500000", "2000000"}
                Ctl(Of TextBox)(f, "txtTamUng").Text = amount
                Click(f, "ToolItemSave")
                Assert.Equal(If(amount = "1.5tr", -1D, CDec(amount)), Num(SUM, ids(1)))
            Next
            Answer(DialogResult.Yes)
            Click(f, "ToolItemDelete")
            Assert.Equal(-1D, Num(SUM, ids(1)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub InsuranceBook_AddedEditedAndDeletedThroughQuaTrinhBHXHForm()
        Dim key As String = "B" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim ids = NewPerson(key)
        Dim f = Open(Of QuaTrinhBHXHForm)(ids, "BoPhanMainControl")
        Try
            For Each button In {"btnAdd", "btnEdit"}
                Click(f, button)
                Ctl(Of TextBox)(f, "txtMA_BHXH").Text = key & button
                Dim qt = CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grvQuaTrinhBHXH").DataSource, DataTable)
                If button = "btnAdd" Then qt.Rows.Add(qt.NewRow())
                Click(f, "btnSave")
                Assert.Equal(key & button, CStr(Db.ExecuteScalar("SELECT MA_BHXH FROM bit2NhanSuBHXH WHERE ID_DT = @K", {P("@K", ids(1))}, False)))
                Assert.Equal(1D, Num("SELECT COUNT(*) FROM bit2QTrBHXH q JOIN bit2NhanSuBHXH b ON b.ID_BHXH = q.ID_BHXH WHERE q.ID_DT = @K", ids(1)))
            Next
            Answer(DialogResult.Yes)
            Click(f, "btnDelete")
            Assert.Equal(0D, Num("SELECT COUNT(*) FROM bit2QTrBHXH WHERE ID_DT = @K", ids(1)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub InsuranceBook_EmptyIsNotSavedByQuaTrinhBHXHForm()
        Dim ids = NewPerson("Y" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Dim f = Open(Of QuaTrinhBHXHForm)(ids, "BoPhanMainControl")
        Try
            Click(f, "btnAdd")
            Answer(DialogResult.OK)
            Click(f, "btnSave")
            Assert.Equal(0D, Num("SELECT COUNT(*) FROM bit2NhanSuBHXH WHERE ID_DT = @K", ids(1)))
        Finally
            f.Close()
        End Try
    End Sub

    ' A person (for the connection), a new pay scale and as many new grade steps; returns (scale, first step).
    Private Shared Function NewScale(key As String, steps As Integer) As Integer()
        NewPerson(key)
        Dim ngach = CInt(Num("SELECT IFNULL(MAX(ID_NGACH), 0) + @K FROM tblHRM_NAMNGACHLUONG", 1))
        Db.Execute("INSERT INTO tblHRM_NAMNGACHLUONG (ID_NGACH, MA_NGACH, TEN_NGACH) VALUES (@ID, @MA, @MA)", {P("@ID", ngach), P("@MA", key)}, False)
        Dim bac = CInt(Num("SELECT IFNULL(MAX(ID_BAC_LUONG), 0) + @K FROM bit1BacLuong", 1))
        For i = 0 To steps - 1
            Db.Execute("INSERT INTO bit1BacLuong (ID_BAC_LUONG, MA_BAC_LUONG, TEN_BAC_LUONG) VALUES (@ID, @MA, @MA)", {P("@ID", bac + i), P("@MA", key & i)}, False)
        Next
        Return {ngach, bac}
    End Function

    <Fact>
    Public Sub SalaryCoefficient_AddedEditedAndDeletedThroughHeSoLuongForm()
        Dim scale = NewScale("K" & Guid.NewGuid().ToString("N").Substring(0, 6), 1)
        Dim ngach = scale(0), bac = scale(1)
        Const HSL As String = "SELECT IFNULL(MAX(HE_SO_LUONG), 0) FROM BIT1_HE_SO_LUONG WHERE ID_NGACH_LUONG = @K"
        ' Opened again after adding, the form holds the first coefficient of its list (this one, the only row).
        For Each button In {"btnAdd", "btnEdit", "btnDelete"}
            Dim f As New HeSoLuongForm()
            Try
                f.Show()
                Application.DoEvents()
                If button = "btnDelete" Then Answer(DialogResult.Yes)
                Click(f, button)
                If button <> "btnDelete" Then
                    Ctl(Of TELDARA.Controls.BitsComboBox)(f, "cmbNgach").SelectedValue = ngach
                    Ctl(Of TELDARA.Controls.BitsComboBox)(f, "cmbID_BAC_LUONG").SelectedValue = bac
                    Ctl(Of C1.Win.C1Input.C1NumericEdit)(f, "txtHE_SO_LUONG").Value = If(button = "btnAdd", 2.34, 2.67)
                    Click(f, "btnSave")
                End If
                Assert.Equal(If(button = "btnAdd", 2.34D, If(button = "btnEdit", 2.67D, 0D)), Num(HSL, ngach))
            Finally
                f.Close()
            End Try
        Next
    End Sub

    <Fact>
    Public Sub SalaryCoefficient_PickedInTheListIsTheOneHeSoLuongFormEdits()
        Dim scale = NewScale("Q" & Guid.NewGuid().ToString("N").Substring(0, 6), 2)
        Dim ngach = scale(0)
        Dim hsl = CInt(Num("SELECT IFNULL(MAX(ID_HE_SO_LUONG), 0) + @K FROM BIT1_HE_SO_LUONG", 1))
        ' Two coefficients of the scale, on its two steps; the second is picked in the list.
        For i = 0 To 1
            Db.Execute("INSERT INTO BIT1_HE_SO_LUONG (ID_HE_SO_LUONG, ID_NGACH_LUONG, ID_BAC_LUONG, HE_SO_LUONG) VALUES (@ID, @NG, @BAC, 2)", {P("@ID", hsl + i), P("@NG", ngach), P("@BAC", scale(1) + i)}, False)
        Next
        Dim f As New HeSoLuongForm()
        Try
            f.Show()
            Application.DoEvents()
            Dim g = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdDetail")
            g.Select(g.FindRow(hsl + 1, g.Rows.Fixed, g.Cols("ID_HE_SO_LUONG").Index, False), g.Cols.Fixed)
            ' Edited once when picked, and again right after that save.
            For Each value In {3.33D, 4.44D}
                Click(f, "btnEdit")
                Ctl(Of C1.Win.C1Input.C1NumericEdit)(f, "txtHE_SO_LUONG").Value = value
                Click(f, "btnSave")
                Assert.Equal(2D + value, Num("SELECT SUM(HE_SO_LUONG) FROM BIT1_HE_SO_LUONG WHERE ID_NGACH_LUONG = @K", ngach))
            Next
            Assert.Equal(4.44D, Num("SELECT HE_SO_LUONG FROM BIT1_HE_SO_LUONG WHERE ID_HE_SO_LUONG = @K", hsl + 1))
        Finally
            f.Close()
            Db.Execute("DELETE FROM BIT1_HE_SO_LUONG WHERE ID_NGACH_LUONG = @K", {P("@K", ngach)}, False)
        End Try
    End Sub

    <Fact>
    Public Sub SalaryCoefficient_EditedOntoAnotherOnesStepIsRefused()
        Dim scale = NewScale("Q" & Guid.NewGuid().ToString("N").Substring(0, 6), 2)
        Dim ngach = scale(0)
        Dim hsl = CInt(Num("SELECT IFNULL(MAX(ID_HE_SO_LUONG), 0) + @K FROM BIT1_HE_SO_LUONG", 1))
        For i = 0 To 1
            Db.Execute("INSERT INTO BIT1_HE_SO_LUONG (ID_HE_SO_LUONG, ID_NGACH_LUONG, ID_BAC_LUONG, HE_SO_LUONG) VALUES (@ID, @NG, @BAC, 2)", {P("@ID", hsl + i), P("@NG", ngach), P("@BAC", scale(1) + i)}, False)
        Next
        Dim f As New HeSoLuongForm()
        Try
            f.Show()
            Application.DoEvents()
            Dim g = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdDetail")
            g.Select(g.FindRow(hsl + 1, g.Rows.Fixed, g.Cols("ID_HE_SO_LUONG").Index, False), g.Cols.Fixed)
            Click(f, "btnEdit")
            Ctl(Of TELDARA.Controls.BitsComboBox)(f, "cmbID_BAC_LUONG").SelectedValue = scale(1)
            Try
                Click(f, "btnSave")
            Catch ex As Exception ' the refusal focuses the box through a hidden-string name
            End Try
            Assert.Equal(2D, Num("SELECT COUNT(DISTINCT ID_BAC_LUONG) FROM BIT1_HE_SO_LUONG WHERE ID_NGACH_LUONG = @K", ngach))
            Answer(DialogResult.Yes) : Click(f, "btnCancel")
        Finally
            f.Close()
            Db.Execute("DELETE FROM BIT1_HE_SO_LUONG WHERE ID_NGACH_LUONG = @K", {P("@K", ngach)}, False)
        End Try
    End Sub

    <Fact>
    Public Sub Discipline_ListedAndDeletedOnlyWhenConfirmedThroughQuaTrinhKyLuatForm()
        Dim ids = NewPerson("D" & Guid.NewGuid().ToString("N").Substring(0, 6))
        For Each d As Date In {#2/1/2025#, #3/1/2026#}
            Db.Execute("INSERT INTO DT_QTKYLUAT (ID_DT, NGAY_KQD) VALUES (@DT, @NGAY)", {P("@DT", ids(1)), P("@NGAY", d)}, False)
        Next
        Dim f = Open(Of QuaTrinhKyLuatForm)(ids, "trvBP")
        Try
            Assert.Equal(2, CType(Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1QuaTrinhKyLuat").DataSource, DataTable).Rows.Count)
            For Each reply In {DialogResult.No, DialogResult.Yes}
                Answer(reply)
                Click(f, "bXoa")
                Assert.Equal(If(reply = DialogResult.No, 2D, 0D), Num("SELECT COUNT(*) FROM DT_QTKYLUAT WHERE ID_DT = @K", ids(1)))
            Next
        Finally
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub Leave_AddedEditedAndDeletedThroughQuaTrinhNghiPhepForm()
        Dim ids = NewPerson("N" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Db.Execute("INSERT INTO bit2_QT_HDLD (ID_DT) VALUES (@DT)", {P("@DT", ids(1))}, False)
        Const ROW As String = "SELECT IFNULL(SUM(SO_NGAY_NGHI * 100 + ID_LOAI_NGHI), -1) FROM bit2QTrNghiPhep WHERE ID_DT = @K"
        Dim f = Open(Of QuaTrinhNghiPhepForm)(ids, "tvBoPhan")
        Try
            Dim g = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "C1NSNghiPhep")
            For Each button In {"btnAdd", "btnEdit"}
                Click(f, button)
                ' Adding writes into the grid's empty last line; editing changes the row above it.
                Dim r = g.Rows.Count - If(button = "btnAdd", 1, 2)
                g(r, "ID_Ref") = 1 : g(r, "NHANVIEN_TUNGAY") = #6/1/2026# : g(r, "NHANVIEN_DENNGAY") = #6/3/2026#
                g(r, "NHANVIEN_LYDO") = "Việc riêng" : g(r, "NHANVIEN_PHEPNAM") = 12 : g(r, "HESO") = 2.34
                g(r, "NHANVIEN_CONGNGAY") = If(button = "btnAdd", 2, 3)
                Click(f, "btnSave")
                Assert.Equal(If(button = "btnAdd", 201D, 301D), Num(ROW, ids(1)))
            Next
            Answer(DialogResult.Yes)
            Click(f, "btnDelete")
            Assert.Equal(-1D, Num(ROW, ids(1)))
            ' The second tab: the year's leave days and the days taken.
            Ctl(Of C1.Win.C1Command.C1DockingTab)(f, "tabMain").SelectedIndex = 1
            Click(f, "btnAdd")
            g = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1gNgayPhep")
            Dim n = g.Rows.Count - 1
            g(n, "NAM") = 2026 : g(n, "SOPHEPNAM") = 14 : g(n, "NHANVIEN_CONGNGAY") = 3
            Click(f, "btnSave")
            Assert.Equal(1403D, Num("SELECT SUM(SO_NGAY_PHEP * 100 + SO_NGAY_NGHI) FROM HRM_QTrNghiPhep WHERE NAM = 2026 AND ID_DT = @K", ids(1)))
        Finally
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub Leave_TheYearsTimesOffAndAnnualLeaveLeftShownByQuaTrinhNghiPhepForm()
        Dim ids = NewPerson("S" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Dim args = {P("@DT", ids(1)), P("@D", Today)}
        ' An insured person with 14 leave days this year, who took 3 of them and was 3 days ill.
        Db.Execute("INSERT INTO bit2NhanSuBHXH (ID_DT, MA_BHXH) VALUES (@DT, 'x')", args, False)
        Db.Execute("INSERT INTO HRM_QTrNghiPhep (ID_DT, NAM, SO_NGAY_PHEP) VALUES (@DT, YEAR(@D), 14)", args, False)
        Db.Execute("INSERT INTO bit2QTrNghiPhep (ID_DT, TU_NGAY, DEN_NGAY, SO_NGAY_NGHI, ID_LOAI_NGHI) SELECT @DT, @D, @D, 3, ID_LOAI_NP FROM LST_HRM_LOAINGHIPHEP WHERE MA_LOAI_NP IN ('P', 'O')", args, False)
        Dim f = Open(Of QuaTrinhNghiPhepForm)(ids, "tvBoPhan")
        Try
            Assert.Equal("2", Ctl(Of Label)(f, "txtSoLanNghi").Text)
            Assert.Equal("Phép còn lại: 11", Ctl(Of Label)(f, "Label9").Text)
        Finally
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub Leave_EndingOnItsFirstDayIsNotSavedByQuaTrinhNghiPhepForm()
        Dim ids = NewPerson("E" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Dim f = Open(Of QuaTrinhNghiPhepForm)(ids, "tvBoPhan")
        Try
            Dim g = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "C1NSNghiPhep")
            Click(f, "btnAdd")
            Dim r = g.Rows.Count - 1
            g(r, "ID_Ref") = 1 : g(r, "NHANVIEN_TUNGAY") = #6/1/2026# : g(r, "NHANVIEN_DENNGAY") = #6/1/2026#
            g(r, "NHANVIEN_LYDO") = "x" : g(r, "NHANVIEN_PHEPNAM") = 12 : g(r, "HESO") = 1 : g(r, "NHANVIEN_CONGNGAY") = 1
            Answer(DialogResult.OK)
            Click(f, "btnSave")
            Assert.Equal(0D, Num("SELECT COUNT(*) FROM bit2QTrNghiPhep WHERE ID_DT = @K", ids(1)))
        Finally
            f.Close()
        End Try
    End Sub

    ' What a history form shows after another department or person is picked.

    <Fact>
    Public Sub InsuranceBook_DateOfTheBookNotCarriedToAPersonWithoutOneByQuaTrinhBHXHForm()
        Dim key = "U" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim ids = NewPerson(key)
        ' A second person of the department, whose book has no date (shown as today); the first one's was filled in on 1 May 2020.
        Db.Execute("INSERT INTO bit2NhanSuHoSo (MA_HS, MA_DT, TEN_DT, ID_BP, ID_DV) VALUES (@MA, @MA, @MA, @BP, 1)", {P("@MA", key & "2"), P("@BP", ids(0))}, False)
        Dim second = CInt(Db.ExecuteScalar("SELECT ID_DT FROM bit2NhanSuHoSo WHERE MA_DT = @MA", {P("@MA", key & "2")}, False))
        Db.Execute("INSERT INTO bit2NhanSuBHXH (ID_DT, MA_BHXH, NGAY_BHXH) VALUES (@DT, 'a', @D)", {P("@DT", ids(1)), P("@D", #5/1/2020#)}, False)
        Db.Execute("INSERT INTO bit2NhanSuBHXH (ID_DT, MA_BHXH) VALUES (@DT, 'b')", {P("@DT", second)}, False)
        Dim f = Open(Of QuaTrinhBHXHForm)(ids, "BoPhanMainControl")
        Try
            Dim g = Ctl(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "c1gDanhSach")
            Dim book = Ctl(Of C1.Win.C1Input.C1DateEdit)(f, "C1DtNGAY_BHXH")
            For Each id In {ids(1), second}
                g.Select(g.FindRow(id, g.Rows.Fixed, g.Cols("ID_DT").Index, False), g.Cols.Fixed + 1)
                Application.DoEvents()
                Assert.Equal(If(id = second, Today, #5/1/2020#), CDate(book.Value))
            Next
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Leave_TimesOffNotCarriedToADepartmentWithNobodyByQuaTrinhNghiPhepForm()
        Dim ids = NewPerson("Z" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Dim empty = EmptyDepartment("Z" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Dim args = {P("@DT", ids(1)), P("@D", Today)}
        Db.Execute("INSERT INTO bit2NhanSuBHXH (ID_DT, MA_BHXH) VALUES (@DT, 'x')", args, False)
        Db.Execute("INSERT INTO bit2QTrNghiPhep (ID_DT, TU_NGAY, DEN_NGAY, SO_NGAY_NGHI, ID_LOAI_NGHI) SELECT @DT, @D, @D, 3, ID_LOAI_NP FROM LST_HRM_LOAINGHIPHEP WHERE MA_LOAI_NP IN ('P', 'O')", args, False)
        Dim f = Open(Of QuaTrinhNghiPhepForm)(ids, "tvBoPhan")
        Try
            Assert.Equal("2", Ctl(Of Label)(f, "txtSoLanNghi").Text)
            Dim tv = Ctl(Of TELDARA.Controls.TreeViewControl)(f, "tvBoPhan")
            tv.SelectedNode = tv.SearchNode(empty, tv.Nodes)
            Application.DoEvents()
            Assert.Equal("", Ctl(Of Label)(f, "txtSoLanNghi").Text)
        Finally
            f.Close()
        End Try
    End Sub
End Class
