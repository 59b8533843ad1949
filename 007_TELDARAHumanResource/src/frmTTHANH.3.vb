Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Partial Public Class frmTTHANH
    Inherits TELDARA.CoreLib.FormBase16
    Private store As DataTable
    Private sodong As Integer
    Private vClick As Color

    Private Sub PrepareForm(ByVal e As Integer)
        aFlag = e
        ' Mode 21 is set by btnThem and mode 31 by btnSua. Both unlock the fields and Save/Cancel
        ' and disable the grid, so the selection cannot move mid-entry. Any other value restores
        ' browsing.
        If aFlag = 21 Or aFlag = 31 Then
            EnableControl(Me, False, btnThem, btnSua, btnXoa, btnThoat, Nothing, Nothing, Nothing, Nothing, Nothing)
            EnableControl(Me, True, btnGhi, btnKhongLuu, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtTen.[ReadOnly] = False
            txtMa.[ReadOnly] = False
            txtMa.Focus()
            If aFlag = 21 Then
                txtMa.Clear()
                txtTen.Clear()
            End If
            fg.Enabled = False
        Else
            EnableControl(Me, True, btnThem, btnSua, btnXoa, btnThoat, Nothing, Nothing, Nothing, Nothing, Nothing)
            EnableControl(Me, False, btnGhi, btnKhongLuu, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtMa.[ReadOnly] = True
            txtTen.[ReadOnly] = True
            fg.Enabled = True
        End If
    End Sub

    Private Sub PutData2Field(ByRef pTTIN As TinhThanhPhoClass)
        pTTIN.Ma_TTPho = txtMa.Text
        pTTIN.Ten_TTPho = txtTen.Text
    End Sub

    Private Sub ChangeColor(ByVal e As Integer)
        ThayMauO(fg.Rows(e), vClick)
        ThayFontO(fg.Rows(e), Color.FromArgb(&H0, &H0, &H0))
    End Sub

#Region "========== Sự kiện của form =========="

    Private Sub frmTTINHTHANH_Load(sender As Object, e As EventArgs)
        DatTieuDeCot(fg, New String() {"", ""})
        store = CType(fOBJ.GetListDB(), DataTable)
        aFlag = 0
        PrepareForm(aFlag)
        ' Row 0 is selected only when the list has rows; otherwise the grid stays disabled.
        If store.Rows.Count > 0 Then
            CallFillGridv2(fg, store, LayKieuLuoi(11), False, "")
            DinhDangLuoi(fg)
            fg.Rows(0).Selected = True
        Else
            fg.Enabled = False
        End If
    End Sub

    Private Sub btnThem_Click(sender As Object, e As EventArgs)
        aFlag = 21
        PrepareForm(aFlag)
        For i As Integer = 0 To fg.Rows.Count - 1
            ' Column 2 of the bound row is compared with fOBJ.ID_TTPho. sodong keeps the matching
            ' index so Cancel can reselect that row. CInt throws if the column is not numeric.
            If CInt(CType(fg.Rows(i).DataSource, DataRowView).Item(2).ToString()) = fOBJ.ID_TTPho Then
                ThayMauO(fg.Rows(i), Color.FromArgb(0, 33, 99))
                ThayFontO(fg.Rows(i), Color.FromArgb(255, 255, 255))
                sodong = i
            End If
        Next
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub btnLamMoi_Click(sender As Object, e As EventArgs)
        If tvw IsNot Nothing Then LamMoiDanhMuc(tvw)
    End Sub

    Private Sub btnSua_Click(sender As Object, e As EventArgs)
        If store.Rows.Count > 0 Then
            aFlag = 31
            txtMa.Text = fOBJ.Ma_TTPho
            txtTen.Text = fOBJ.Ten_TTPho
            For i As Integer = 0 To fg.Rows.Count - 1
                If CInt(CType(fg.Rows(i).DataSource, DataRowView).Item(2).ToString()) = fOBJ.ID_TTPho Then
                    ThayMauO(fg.Rows(i), Color.FromArgb(0, 33, 99))
                    ThayFontO(fg.Rows(i), Color.FromArgb(255, 255, 255))
                    sodong = i
                End If
            Next
            PrepareForm(aFlag)
        End If
    End Sub

    Private Sub btnGhi_Click(sender As Object, e As EventArgs)
        ' vitri is the ID of the row to select after the reload: the value from LayGiaTri for a
        ' new entry, or the existing ID for an edit.
        Dim vitri As Integer
        If txtMa.Text = "" Then
            ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        ' Copying the fields into fOBJ comes before the duplicate checks, so fOBJ holds the typed
        ' values even when saving is refused.
        PutData2Field(fOBJ)
        If aFlag = 21 Then
            If fOBJ.KiemTraTonTai(fOBJ.Ma_TTPho) Then
                ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If
            fOBJ.Them()
            vitri = CInt(LayGiaTri("", False))
        ElseIf aFlag = 31 Then
            ' Unlike the add check, the edit check also passes the entry's own ID.
            If fOBJ.KiemTraTonTai(fOBJ.Ma_TTPho, fOBJ.ID_TTPho) Then
                ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If
            fOBJ.Sua()
            vitri = fOBJ.ID_TTPho
        End If
        XoaLuoi(fg.Rows)
        store = CType(fOBJ.GetListDB(), DataTable)
        CallFillGridv2(fg, store, LayKieuLuoi(11), False, "")
        aFlag = 0
        PrepareForm(aFlag)
        DKClick = True
        ' DinhDangLuoi runs only if a row matching vitri is found after the refill.
        For i As Integer = 0 To fg.Rows.Count - 1
            If CInt(CType(fg.Rows(i).DataSource, DataRowView).Item(2).ToString()) = vitri Then
                DinhDangLuoi(fg)
                fg.Rows(i).Selected = True
                HienThiDong(fg.Rows(i), True)
                Exit For
            End If
        Next
        If tvw IsNot Nothing Then LamMoiChuyen(tvw, True)
    End Sub

    Private Sub btnKhongLuu_Click(sender As Object, e As EventArgs)
        aFlag = 0
        PrepareForm(aFlag)
        DKClick = True
        ' Cancel refills the grid, reselects index sodong, and puts fOBJ's code and name back into
        ' the fields.
        If store.Rows.Count > 0 Then
            fg.Rows(sodong).Selected = True
            XoaLuoi(fg.Rows)
            store = CType(fOBJ.GetListDB(), DataTable)
            CallFillGridv2(fg, store, LayKieuLuoi(11), False, "")
            DinhDangLuoi(fg)
            fg.Rows(sodong).Selected = True
            HienThiDong(fg.Rows(sodong), True)
            txtMa.Text = fOBJ.Ma_TTPho
            txtTen.Text = fOBJ.Ten_TTPho
        Else
            fg.Enabled = False
        End If
    End Sub
#End Region

End Class
