' The handlers run the form's view and edit cycle for a detail table tied to the entry picked in
' the list grid. Choosing a unit in the tree reloads the list grid, and moving that grid's cursor
' calls LoadQuaTrinh for the current entry. Edit and cancel switch Mode and then call
' SetControlState. Save commits pending grid edits, validates, stamps m_ID_DT onto the rows and
' writes dtKhamSucKhoe back through UpdateDataTable. Keyboard shortcuts reach the same button
' handlers only when the matching toolbar button is selected.
Imports TELDARA.Report.Display
Imports TELDARA.LogManager
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid
Partial Public Class QuaTrinhKhamSucKhoeForm
    Inherits CoreLib.FormBase16

    ''' <summary>
    ''' Stays False while Load fills the controls, so the unit combo's change handler ignores the
    ''' selections that loading makes.
    ''' </summary>
    Private m_FormLoaded As Boolean

    ''' <summary>
    ''' Stays Nothing until it is loaded. The cancel handler checks for that, but ValidateRows and
    ''' the save handler assume it is set.
    ''' </summary>
    Private dtKhamSucKhoe As DataTable

    ''' <summary>
    ''' Starts at grid row 1, so row 0 is never counted. A row counts only when both cells are
    ''' non-null and at least one is non-blank after trimming. For example, "" and " x" counts,
    ''' while a null in either cell skips the row.
    ''' </summary>
    Private Function CountValidRows() As Integer
        Dim i As Integer = 0
        For k As Integer = 1 To GridChiTiet.Rows.Count - 1
            If Not IsDBNull(GridChiTiet(k, "COL_272790")) Then
                If Not IsDBNull(GridChiTiet(k, "COL_406404")) Then
                    If Trim(CStr(GridChiTiet(k, "COL_272790"))) <> "" Or Trim(CStr(GridChiTiet(k, "COL_406404"))) <> "" Then
                        i = i + 1
                    End If
                End If
            End If
        Next
        Return i
    End Function

    Private Function ValidateRows() As Boolean
        Dim result As Boolean
        Dim thongBao As String = ""
        Dim soDongXoa As Short = 0
        Dim loi As String
        ' Deleted rows are counted as the loop passes them so reported row numbers leave them
        ' out. With 2 deleted rows above it, index 4 is shown as row 3.
        For z As Integer = 0 To dtKhamSucKhoe.Rows.Count - 1
            ' Deleted rows are skipped before any field is read, because ADO.NET throws when the
            ' current values of a deleted row are accessed.
            If dtKhamSucKhoe.Rows(z).RowState = DataRowState.Deleted Then soDongXoa += 1S : Continue For
            loi = ""
            If IsDBNull(dtKhamSucKhoe.Rows(z)("COL_272790")) Then
                loi = "Dòng " & CStr(z + 1 - soDongXoa) & ": chưa có dữ liệu. "
            End If
            ' ToString turns DBNull into "", so a null here counts as blank. When both checks
            ' fail, this message overwrites the first one, so only this one is reported for the
            ' row.
            If Trim(dtKhamSucKhoe.Rows(z)("COL_406404").ToString()) = "" Then
                loi = "Dòng " & CStr(z + 1 - soDongXoa) & ": chưa nhập thông tin. "
            End If
            If loi <> "" Then
                thongBao = thongBao & loi
                ' Newly added rows that fail validation still get m_ID_DT as their owner, even
                ' though the save is then abandoned.
                If dtKhamSucKhoe.Rows(z).RowState = DataRowState.Added Then
                    dtKhamSucKhoe.Rows(z)("TELDARA_ID_DT") = m_ID_DT
                End If
            End If
        Next
        If thongBao = "" Then
            result = True
        Else
            ' Every failing row's message is joined into one box, and the caller aborts the save
            ' when this returns False.
            ShowMessageBox("Dữ liệu không hợp lệ: " & thongBao, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Button1)
            result = False
        End If
        Return result
    End Function

    Private Sub QuaTrinhKhamSucKhoeForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The edit, delete and save buttons are handed to the permission check.
        SetPermission(Me, ToolStripButton5, ToolStripButton4, ToolStripButton3, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        m_FormLoaded = False
        GridControl.Refresh()
        GridChiTiet.Refresh()
        LoadDonVi()
        m_FormLoaded = True
    End Sub

    Private Sub QuaTrinhKhamSucKhoeForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' The shortcuts are F12 to save, F10 to exit, Ctrl+F8 to delete, F3 to edit and Esc to
        ' cancel or exit. And does not short-circuit, so every part of each condition is
        ' evaluated.
        If e.KeyCode = Keys.F12 And ToolStripButton3.Selected Then
            btnLuu_Click(ToolStripButton3, e)
        ElseIf e.KeyCode = Keys.F10 And ToolStripButton1.Selected Then
            btnThoat_Click(ToolStripButton1, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And ToolStripButton4.Selected Then
            btnXoa_Click(ToolStripButton4, e)
        ElseIf e.KeyCode = Keys.F3 And ToolStripButton5.Selected Then
            btnSua_Click(ToolStripButton5, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If Mode = EActionState.actionStateNew Or Mode = EActionState.actionStateUpdate Then
                ' While a cell editor is open, Esc is left to the grid, so it cancels only that
                ' cell's edit and not the whole set of changes.
                If GridChiTiet.Editor Is Nothing Then
                    btnHuy_Click(ToolStripButton2, e)
                End If
            Else
                btnThoat_Click(ToolStripButton1, e)
            End If
        End If
    End Sub

    Private Sub cboDonVi_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCorporationID.SelectedValueChanged
        If m_FormLoaded Then
            If CheckDonVi() Then
                LoadBoPhan()
            Else
                ShowMessage("Vui lòng nhấn xem dữ liệu trước khi in mẫu báo cáo", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                ' When the check fails, the combo is put back to the value held in its Tag.
                cboCorporationID.SelectedValue = cboCorporationID.Tag
            End If
        End If
    End Sub

    Private Sub tvDonVi_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeViewMaDonVi.AfterSelect
        c1gDanhSach_Load()
    End Sub

    Private Sub grdDanhSach_AfterRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs) Handles GridControl.AfterRowColChange
        LoadQuaTrinh()
    End Sub

    Private Sub QuaTrinhKhamSucKhoeForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (Mode = EActionState.actionStateNew Or Mode = EActionState.actionStateUpdate) Then

            ' Closing during New or Update asks for confirmation first, and answering No keeps the
            ' form open.
            If (ShowMessageBox(GetConfirmCloseMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Button1) = DialogResult.No) Then
                e.Cancel = True
            End If

        End If
    End Sub


    Private Sub QuaTrinhKhamSucKhoeForm_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub

    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click

        ' An m_ID_DT of 0 means no entry is selected, so there is nothing to delete.
        If m_ID_DT = 0 Then
            ShowMessageBox("Bạn chưa chọn ĐT/CS nào để xóa", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Button1)
            Return
        End If
        If ShowMessageBox("Bạn có chắc như muốn xóa không : " & txtHoTen.Text & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Button1) = DialogResult.Yes Then

            ' All detail rows for the entry are removed, and then the grid is reloaded to show the
            ' result.
            HRM_QTrTTSK.Delete_AllQTCT(m_ID_DT)
            LoadQuaTrinh()
        End If

    End Sub

    Private Sub btnSua_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton5.Click

        If m_ID_DT > 0 Then

            ' An existing entry must pass this check before it can be edited. With m_ID_DT at 0 or
            ' below, edit mode is entered without the check.
            If Me.bit2QTrHDLD.CheckQuaTrinhKhamSkBD(m_ID_DT) Then
                Mode = EActionState.actionStateUpdate
            Else
                ShowMessage("Thông tin quá trình này không cho phép sửa", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Return
            End If

        Else

            Mode = EActionState.actionStateUpdate

        End If

        SetControlState(Me.Mode)
    End Sub

    Private Sub btnHuy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton2.Click
        If dtKhamSucKhoe IsNot Nothing Then
            ' RejectChanges drops added rows, restores deleted ones and undoes edits, back to the
            ' last accepted state. Mode 0 then returns the controls to viewing.
            dtKhamSucKhoe.RejectChanges()
        End If
        GridControl.Focus()
        Mode = 0
        SetControlState(Me.Mode)
    End Sub

    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton3.Click

        Try

            ' The open cell editor and the current row edit are committed first, so that
            ' GetChanges sees them.
            GridChiTiet.FinishEditing(False)
            Me.BindingContext(dtKhamSucKhoe).EndCurrentEdit()

            ' With no changes the form stays in its current mode and nothing is written.
            If dtKhamSucKhoe.GetChanges() Is Nothing Then
                ShowMessage("Giá trị bảng khác Nothing. Vui lòng nhập dữ liệu trước khi lưu.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                SetControlState(Me.Mode)
                Return
            End If

            ' A validation failure returns here and leaves the form in edit mode.
            If Not ValidateRows() Then Return

            For i As Integer = 0 To dtKhamSucKhoe.Rows.Count - 1

                If dtKhamSucKhoe.Rows(i).RowState = DataRowState.Deleted Then Continue For
                ' Rows still missing an owner ID get m_ID_DT before the update is sent.
                If IsDBNull(dtKhamSucKhoe.Rows(i)("TELDARA_ID_DT")) Then _
                    dtKhamSucKhoe.Rows(i)("TELDARA_ID_DT") = m_ID_DT

            Next

            ' A count above 0 is treated as success. In either case the form then goes back to
            ' Mode 0.
            If UpdateDataTable("GET_ISTRANSFERS", dtKhamSucKhoe, Nothing) > 0 Then
                ShowMessage("Lưu dữ liệu thành công.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                LoadQuaTrinh()
            Else
                ShowMessage("Giá trị bảng khác Nothing. Vui lòng nhập dữ liệu trước khi lưu.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End If

            Mode = 0
            SetControlState(Me.Mode)

        Catch ex As Exception
            ' When an exception is caught, its text is shown and logged, and Mode is left
            ' unchanged.
            ShowMessage("Lỗi lưu thông tin chi tiết phần Căn cứ pháp lý." & ex.ToString(), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            WriteToErrorLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
End Class
