' Handles the editing side of a form whose grid, SGrid_Grid, holds one row per period for an
' employee. SetStatus switches the form between editing and browsing: it stores the action state
' in Me.ID, unlocks the grid and swaps which toolbar buttons are enabled. GanQuaTrinhCongTac
' copies the grid's current row into a new bit2QTrCongTac object. KiemTraDuLieu checks the rows of
' the table dtQuaTrinh before saving. The key handler reads Me.ID to decide what Escape does.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Partial Public Class QuaTrinhCongTacForm
    Inherits FormBase16

#Region " Members "
#End Region

    ''' <summary>
    ''' Reads every value from the grid's current row, SGrid_Grid.Row, and replaces any earlier
    ''' bit2QTrCongTac instance. The start-date cell must hold a value CDate can convert.
    ''' </summary>
    Private Sub GanQuaTrinhCongTac(ByVal index As Integer, ByVal idNhanVien As Integer)
        Me.bit2QTrCongTac = New bit2QTrCongTac()
        With Me.bit2QTrCongTac
            .MaNhanVien = idNhanVien
            .TuNgay = CDate(Me.SGrid_Grid(Me.SGrid_Grid.Row, ""))
            ' DenNgay is assigned only when the cell is neither DBNull nor blank after trimming.
            ' In any other case it keeps whatever the new object starts with.
            If Not IsDBNull(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")) AndAlso Trim(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")) <> "" Then
                .DenNgay = CDate(Me.SGrid_Grid(Me.SGrid_Grid.Row, ""))
            End If
            ' A DBNull cell leaves the field untouched. Any other cell stores its trimmed text, so
            ' a cell holding only spaces becomes an empty string.
            If Not IsDBNull(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")) Then
                .NoiCongTac = IIf(Trim(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")) <> "", Trim(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")), "")
            End If
            If Not IsDBNull(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")) Then
                .ChucVu = IIf(Trim(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")) <> "", Trim(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")), "")
            End If
            If Not IsDBNull(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")) Then
                .CongViec = IIf(Trim(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")) <> "", Trim(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")), "")
            End If
            If Not IsDBNull(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")) Then
                .GhiChu = IIf(Trim(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")) <> "", Trim(Me.SGrid_Grid(Me.SGrid_Grid.Row, "")), "")
            End If
        End With
    End Sub

    Private Sub SetStatus(ByVal trangThai As Integer)
        Me.ID = trangThai
        ' Both the new and update states enter editing mode. Any other value restores browsing
        ' mode.
        If Me.ID = EActionState.actionStateNew Or Me.ID = EActionState.actionStateUpdate Then
            Me.Grid_Grid_TreeView.Enabled = False
            Me.ComboBox_HinhThucQuyetDinh_Id.Enabled = False
            Me.SGrid_Grid.AllowEditing = True
            Me.SGrid_Grid.AllowAddNew = True
            Me.SGrid_Grid.Focus()
            ' Puts the cursor on the column two past the last fixed column. For example, with one
            ' fixed column the cursor lands on column 3.
            Me.SGrid_Grid.Select(Me.SGrid_Grid.Row, Me.SGrid_Grid.Cols.Fixed + 2)
            Me.EnableControls(False, Me.ToolStripButton_New, Me.ToolStripButton_Delete, Me.btnSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.EnableControls(True, Me.ToolStripButton_Save, Me.ToolStripButton_Undo, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            Me.Grid_Grid_TreeView.Enabled = True
            Me.ComboBox_HinhThucQuyetDinh_Id.Enabled = True
            Me.SGrid_Grid.AllowEditing = False
            Me.SGrid_Grid.AllowAddNew = False
            Me.Grid_Grid_TreeView.Refresh()
            Me.EnableControls(True, Me.ToolStripButton_New, Me.ToolStripButton_Delete, Me.btnSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.EnableControls(False, Me.ToolStripButton_Save, Me.ToolStripButton_Undo, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Function DemSoDong() As Integer
        Dim soDong As Integer = 0
        ' The loop starts at row 1, so row 0 is never counted. For example, Rows.Count = 4 checks
        ' rows 1 to 3.
        For dong As Integer = 1 To Me.SGrid_Grid.Rows.Count - 1
            If Not IsDBNull(Me.SGrid_Grid(dong, "")) AndAlso Not IsDBNull(Me.SGrid_Grid(dong, "")) Then
                ' A row counts when both cells are non-null and at least one of them is non-blank.
                If Trim(Me.SGrid_Grid(dong, "")) <> "" Or Trim(Me.SGrid_Grid(dong, "")) <> "" Then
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

        For j As Integer = 0 To dtQuaTrinh.Rows.Count - 1
            ' Deleted rows are not checked, but they are counted in soDongXoa so that later row
            ' numbers match the rows still shown.
            If dtQuaTrinh.Rows(j).RowState <> DataRowState.Deleted Then
                ' loi is reset for each row and overwritten by each failing check. Only the last
                ' failing check's message for a row is kept.
                loi = ""
                If IsDBNull(dtQuaTrinh.Rows(j)("")) Then
                    ' The shown row number is the 1-based position minus the deleted rows before it. For
                    ' example, j = 3 with one deleted row gives 3.
                    loi = "" & (j + 1 - soDongXoa) & ""
                End If
                If Trim(dtQuaTrinh.Rows(j)("").ToString()) = "" Then
                    loi = "" & (j + 1 - soDongXoa) & ""
                End If
                If Not IsDBNull(dtQuaTrinh.Rows(j)("")) AndAlso Not IsDBNull(dtQuaTrinh.Rows(j)("")) Then
                    ' Date.Compare returns a value above zero when the first date is later than
                    ' the second.
                    If Date.Compare(CDate(dtQuaTrinh.Rows(j)("")), CDate(dtQuaTrinh.Rows(j)(""))) > 0 Then
                        loi = "" & (j + 1 - soDongXoa) & ""
                    End If
                End If
                If loi <> "" Then
                    thongBao = thongBao & loi
                End If
            Else
                soDongXoa += 1
            End If
        Next

        If thongBao = "" Then
            ketQua = True
        Else
            ' All collected messages appear in one box, and the function returns False. The save
            ' can go ahead only when no row failed.
            MessageBoxEx.Show("" & thongBao, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            ketQua = False
        End If
        Return ketQua
    End Function

    Private Sub QuaTrinhCongTacForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Permissions are applied before any data is loaded.
        Me.SetPermission(Me, Me.ToolStripButton_New, Me.ToolStripButton_Delete, Me.ToolStripButton_Save, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' m_CanLoad stays False through ClearItems and LoadDonVi and is True only after they
        ' finish.
        m_CanLoad = False
        Me.ComboBox_HinhThucQuyetDinh_Id.ClearItems()
        LoadDonVi()
        m_CanLoad = True
    End Sub

    Private Sub QuaTrinhCongTacForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Each shortcut acts only while its toolbar button is enabled, so the keys follow the same
        ' state rules SetStatus sets for the buttons.
        If e.KeyCode = Keys.F12 And Me.ToolStripButton_Save.Enabled Then
            btnLuu_Click(Me.ToolStripButton_Save, e)
        ElseIf e.KeyCode = Keys.F10 And Me.ToolStripButton_Close.Enabled Then
            btnDong_Click(Me.ToolStripButton_Close, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And Me.ToolStripButton_Delete.Enabled Then
            btnXoaTatCa_Click(Me.ToolStripButton_Delete, e)
        ElseIf e.KeyCode = Keys.F3 And Me.ToolStripButton_New.Enabled Then
            btnThem_Click(Me.ToolStripButton_New, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' While editing, Escape cancels the edit only when no cell editor is open. While an
            ' editor is open, this handler does nothing. Outside editing, Escape closes the form.
            If Me.ID = EActionState.actionStateNew Or Me.ID = EActionState.actionStateUpdate Then
                If Me.SGrid_Grid.Editor Is Nothing Then
                    btnHuy_Click(Me.ToolStripButton_Undo, e)
                End If
            Else
                btnDong_Click(Me.ToolStripButton_Close, e)
            End If
        End If
    End Sub

End Class
