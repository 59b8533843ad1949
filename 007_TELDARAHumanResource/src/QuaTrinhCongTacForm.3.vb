Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Partial Public Class QuaTrinhCongTacForm
    Inherits FormBase16

#Region " Members "
#End Region

    Private Sub GanQuaTrinhCongTac(ByVal index As Integer, ByVal idNhanVien As Integer)
        Me.bit2QTrCongTac = New bit2QTrCongTac()
        With Me.bit2QTrCongTac
            .MaNhanVien = idNhanVien
            ' The start date cell must hold a date, since CDate throws on DBNull.
            .TuNgay = CDate(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, ""))
            ' A missing end date leaves DenNgay unset rather than failing.
            If Not IsDBNull(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")) AndAlso Trim(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")) <> "" Then
                .DenNgay = CDate(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, ""))
            End If
            If Not IsDBNull(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")) Then
                .NoiCongTac = IIf(Trim(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")) <> "", Trim(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")), "")
            End If
            If Not IsDBNull(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")) Then
                .ChucVu = IIf(Trim(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")) <> "", Trim(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")), "")
            End If
            If Not IsDBNull(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")) Then
                .CongViec = IIf(Trim(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")) <> "", Trim(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")), "")
            End If
            If Not IsDBNull(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")) Then
                .GhiChu = IIf(Trim(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")) <> "", Trim(Me.grdQuaTrinh(Me.grdQuaTrinh.Row, "")), "")
            End If
        End With
    End Sub

    Private Sub SetStatus(ByVal trangThai As Integer)
        Me.ID = trangThai
        ' IDs 21 and 31 are edit mode. Only then are the grid editable and Save/Cancel enabled,
        ' with the employee and unit pickers locked so the selection cannot change mid-edit.
        If Me.ID = 21 Or Me.ID = 31 Then
            Me.cboNhanVien.Enabled = False
            Me.cboDonVi.Enabled = False
            Me.grdQuaTrinh.AllowEditing = True
            Me.grdQuaTrinh.AllowAddNew = True
            Me.grdQuaTrinh.Focus()
            ' The column is an offset from the fixed columns, not an absolute index.
            Me.grdQuaTrinh.Select(Me.grdQuaTrinh.Row, Me.grdQuaTrinh.Cols.Fixed + 2)
            Me.EnableControls(False, Me.btnThem, Me.btnXoa, Me.btnSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.EnableControls(True, Me.btnLuu, Me.btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            Me.cboNhanVien.Enabled = True
            Me.cboDonVi.Enabled = True
            Me.grdQuaTrinh.AllowEditing = False
            Me.grdQuaTrinh.AllowAddNew = False
            Me.grdNhanVien.Refresh()
            Me.EnableControls(True, Me.btnThem, Me.btnXoa, Me.btnSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.EnableControls(False, Me.btnLuu, Me.btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Function DemSoDong() As Integer
        Dim soDong As Integer = 0
        ' This starts at row 1, so it assumes a single fixed header row.
        For dong As Integer = 1 To Me.grdQuaTrinh.Rows.Count - 1
            If Not IsDBNull(Me.grdQuaTrinh(dong, "")) AndAlso Not IsDBNull(Me.grdQuaTrinh(dong, "")) Then
                If Trim(Me.grdQuaTrinh(dong, "")) <> "" Or Trim(Me.grdQuaTrinh(dong, "")) <> "" Then
                    soDong += 1
                End If
            End If
        Next
        Return soDong
    End Function

    Private Function KiemTraDuLieu() As Boolean
        Dim ketQua As Boolean
        Dim thongBao As String = ""
        Dim soDongXoa As Short = 0
        Dim loi As String = Nothing

        For i As Integer = 0 To sLrd6NHBKCY.Rows.Count - 1
            If sLrd6NHBKCY.Rows(i).RowState = DataRowState.Deleted Then
                soDongXoa += 1
            End If
        Next

        ' Deleted rows are skipped because reading fields of a Deleted DataRow throws.
        For j As Integer = 0 To sLrd6NHBKCY.Rows.Count - 1
            If sLrd6NHBKCY.Rows(j).RowState <> DataRowState.Deleted Then
                ' Each check below overwrites loi, so a row reports only its last failing check.
                loi = ""
                If IsDBNull(sLrd6NHBKCY.Rows(j)("")) Then
                    ' The shown row number is the 1-based position minus all deleted rows. For
                    ' example, j = 3 with one deleted row gives 3.
                    loi = "" & (j + 1 - soDongXoa) & ""
                End If
                ' DBNull.ToString() is "", so a null cell also fails here.
                If Trim(sLrd6NHBKCY.Rows(j)("").ToString()) = "" Then
                    loi = "" & (j + 1 - soDongXoa) & ""
                End If
                If Not IsDBNull(sLrd6NHBKCY.Rows(j)("")) AndAlso Not IsDBNull(sLrd6NHBKCY.Rows(j)("")) Then
                    ' Equal dates pass; only a start after the end fails.
                    If Date.Compare(CDate(sLrd6NHBKCY.Rows(j)("")), CDate(sLrd6NHBKCY.Rows(j)(""))) > 0 Then
                        loi = "" & (j + 1 - soDongXoa) & ""
                    End If
                End If
                If loi <> "" Then
                    thongBao = thongBao & loi
                End If
            End If
        Next

        If thongBao = "" Then
            ketQua = True
        Else
            MessageBoxEx.Show("" & thongBao, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            ketQua = False
        End If
        Return ketQua
    End Function

    Private Sub QuaTrinhCongTacForm_Load(ByVal sender As Object, ByVal e As EventArgs)
        Me.SetPermission(Me, Me.btnThem, Me.btnXoa, Me.btnLuu, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' dfed6hEqrOb stays False through ClearItems and LoadDonVi and is True only after they
        ' finish.
        dfed6hEqrOb = False
        Me.cboDonVi.ClearItems()
        LoadDonVi()
        dfed6hEqrOb = True
    End Sub

    Private Sub QuaTrinhCongTacForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' These conditions use And, not AndAlso, so every operand is evaluated.
        If e.KeyCode = Keys.F12 And Me.btnLuu.Enabled Then
            btnLuu_Click(Me.btnLuu, e)
        ElseIf e.KeyCode = Keys.F10 And Me.btnDong.Enabled Then
            btnDong_Click(Me.btnDong, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And Me.btnXoa.Enabled Then
            btnXoa_Click(Me.btnXoa, e)
        ElseIf e.KeyCode = Keys.F3 And Me.btnThem.Enabled Then
            btnThem_Click(Me.btnThem, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.ID = 21 Or Me.ID = 31 Then
                ' While a cell editor is open, Escape is left to the grid instead of cancelling
                ' the edit.
                If Me.grdQuaTrinh.Editor Is Nothing Then
                    btnHuy_Click(Me.btnHuy, e)
                End If
            Else
                ' Outside edit mode, Escape closes the form without checking btnDong.Enabled.
                btnDong_Click(Me.btnDong, e)
            End If
        End If
    End Sub

End Class
