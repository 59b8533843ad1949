' Event handlers for a resource list form: function keys that trigger toolbar buttons, lookup
' validation on a fee-element dropdown, filtering the resource table's default view from the group
' tree or text boxes, moving checked resources to another group through a dialog, and loading a
' product image into a byte buffer. Handlers that change controls from code set IsBusy around the
' change, and handlers that check IsBusy exit early while it is set. Filtering runs only when the
' sending control has focus, so values changed from code do not re-filter. doFilter reads
' m_dtNguonLuc and m_dtNNL, and the latter is filled by loadNhomNguonLuc.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports TELDARA.Controls
Imports TELDARA.Extensions

Partial Public Class NguonLucForm
    Inherits TELDARA.CoreLib.FormBase16


#Region "Cập nhật báo giá"
    ''' <summary>
    ''' Saves m_clsNguonLucSub after bit1NguonLucSub_Get runs: Update when Exist(0) reports the
    ''' record, otherwise Insert. Returns True unless an exception is thrown, in which case it logs,
    ''' alerts and returns False. A zero row count still returns True but shows no message.
    ''' </summary>
    Public Function updateNguonLucSub() As Boolean
        Try
            bit1NguonLucSub_Get()
            Dim intRowEffected As Integer = 0
            ' An ID_NL of 0 skips both Update and Insert, so intRowEffected stays 0 and no alert
            ' is shown.
            If m_clsNguonLucSub.ID_NL <> 0 Then
                If m_clsNguonLucSub.Exist(0) Then
                    intRowEffected = m_clsNguonLucSub.Update()
                Else
                    intRowEffected = m_clsNguonLucSub.Insert()
                End If
            End If
            If intRowEffected <> 0 Then
                ' The affected-row count is appended to the message text, e.g. Message_Updated
                ' followed by 1.
                TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Updated & intRowEffected, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
            Return True
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
#End Region


#Region "Sự kiện"


    ''' <summary>
    ''' Maps F-keys to toolbar actions, but only when the matching button is visible and enabled, so
    ''' a key cannot run an action the form has disabled. F5, F9 and F10 do nothing. Delete requires
    ''' Ctrl+F8, because the comparison binds before And.
    ''' </summary>
    Private Sub frmTemplate01_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' Hỗ trợ trực tuyến
            ActionHelp()

        ElseIf e.KeyCode = Keys.F2 Then
            ' In ấn
            If btnPrint.Visible AndAlso btnPrint.Enabled Then btnPrint_Click(btnPrint, e)

        ElseIf e.KeyCode = Keys.F3 Then
            ' Sửa
            If btnEdit.Visible AndAlso btnEdit.Enabled Then btnEdit_Click(btnEdit, e)

        ElseIf e.KeyCode = Keys.F4 Then
            ' Thêm
            If btnAdd.Visible AndAlso btnAdd.Enabled Then btnAdd_Click(btnAdd, e)

        ElseIf e.KeyCode = Keys.F5 Then


        ElseIf e.KeyCode = Keys.F6 Then
            ' Import dữ liệu
            If btnImport.Visible AndAlso btnImport.Enabled Then btnImport_Click(btnImport, e)

        ElseIf e.KeyCode = Keys.F7 Then
            ' Tìm kiếm
            If btnSearch.Visible AndAlso btnSearch.Enabled Then btnSearch_Click(btnSearch, e)

        ElseIf e.Control And e.KeyCode = Keys.F8 Then
            ' Xóa
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(btnDelete, e)

        ElseIf e.KeyCode = Keys.F9 Then

        ElseIf e.KeyCode = Keys.F10 Then

        ElseIf e.KeyCode = Keys.F11 Then
            ' Phóng to màn hình, thu nhỏ màn hình
            If Me.WindowState = FormWindowState.Normal Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If

        ElseIf e.KeyCode = Keys.F12 Then
            ' Lưu
            If btnSave.Visible AndAlso btnSave.Enabled Then btnSave_Click(btnSave, e)

        ElseIf e.KeyCode = Keys.Escape Then
            ' Phục hồi dữ liệu cũ, không đóng màn hình
            If ActionState = e_Action.AddNew Or ActionState = e_Action.Update Then
                ' While adding or editing, Escape cancels the edit and leaves the form open. In
                ' any other state it closes the form.
                If btnCancel.Visible AndAlso btnCancel.Enabled Then btnCancel_Click(btnCancel, e)
            Else
                ' Chỉ đóng màn hình
                If btnClose.Visible AndAlso btnClose.Enabled Then btnClose_Click(btnClose, e)
            End If
        Else
            ' Every other key goes to Fx.HandleNextTAB, including plain F8 without Ctrl.
            Fx.HandleNextTAB(sender, e)
        End If
    End Sub


    Private Sub c1ddID_YTP_ModalButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddID_YTP.ModalButtonClick


        ' Opens the lookup list over m_dtYTP with no search value. The Validating handler below
        ' passes the typed value to the same call instead.
        Call New YeuToPhiClass().SelectList(Me, sender, m_dtYTP, "ID_YTP;MA_YTP", "MA_YTP", Nothing)
    End Sub
    Private Sub c1ddID_YTP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddID_YTP.Validated
        ' When the code is cleared, the stored id in Tag resets to 0 and the fee-element name is
        ' blanked.
        If sender.Value.ToString = "" Then
            sender.Tag = 0
            txtTEN_YTP.Text = ""
        End If
    End Sub
    Private Sub c1ddID_YTP_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddID_YTP.Validating
        ' Lookup validation applies only while adding or editing.
        If Not (ActionState = e_Action.AddNew Or ActionState = e_Action.Update) Then
            Exit Sub
        End If


        ' An empty value passes validation. A typed code that SelectList cannot resolve cancels
        ' validation, which keeps focus in the dropdown and suppresses its built-in error message.
        ' A resolved row fills the name box.
        If sender.Value.ToString <> "" Then
            Dim r As DataRow = New YeuToPhiClass().SelectList(Me, sender, m_dtYTP, "ID_YTP;MA_YTP", "MA_YTP", sender.Value)
            If r Is Nothing Then
                sender.ErrorInfo.ShowErrorMessage = False
                e.Cancel = True
            Else
                txtTEN_YTP.Text = r("TEN_YTP").ToString
            End If
        End If

    End Sub
    Private Sub c1NLList_AfterRowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdNguonLucList.AfterRowColChange
        If IsBusy Then Exit Sub

        ' Exits when only the column changed within the same row and the grid has more than one
        ' data row. Example: with 5 data rows, moving from column 2 to 3 on the same row does
        ' nothing. With a single data row, details reload anyway.
        If (e.OldRange.TopRow = e.NewRange.TopRow) AndAlso (sender.Rows.Count - sender.Rows.Fixed > 1) Then Exit Sub

        ' Details reload only for navigation in a focused grid, not for row changes made from
        ' code.
        If sender.Focused Then
            loadChiTietNguonLuc(-1, 0)
        End If
    End Sub

    Private Sub cmbNHOM_NL_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbID_NHOM_NL.SelectedValueChanged
        If IsBusy Then Exit Sub
        ErrorProvider1.SetError(cmbID_NHOM_NL, "")

        ' Values missing from the selected group row default to 0.
        Dim r As DataRow = cmbID_NHOM_NL.SelectedRow
        If r IsNot Nothing Then
            m_ID_NHOM_NL = DataHelper.GetValue(r!ID_NHOM_NL, 0)
            m_BIT_LOAI_NL = DataHelper.GetValue(r!BIT_LOAI_NL, 0)
            m_ID_NHOM_DVT = DataHelper.GetValue(r!ID_NHOM_DVT, 0)
            ' IsBusy is held while pushing the group's type and unit group into lsvLoaiNL and
            ' cmbID_NHOM_DVT, so their IsBusy-checking handlers do not react.
            IsBusy = True
            lsvLoaiNL.BIT_LOAI_NL = m_BIT_LOAI_NL
            cmbID_NHOM_DVT.SelectedValue = m_ID_NHOM_DVT
            IsBusy = False

            ' A default base unit is chosen only when no unit is selected yet.
            If cmbID_DVT.SelectedIndex < 0 Then Select___ID_DVTCB()

        End If
        If sender.Focused Then doFilter(sender)
    End Sub

    Public Sub doFilter(sender As Object)
        ' Errors do not stop the routine. Execution resumes at the next line, so IsBusy is still
        ' reset and any error is shown once at the end.
        On Error Resume Next
        If m_dtNguonLuc Is Nothing Then Exit Sub
        Dim m_strFilter As String = ""

        ' First pass: tree senders build an IN list of the selected group and its child groups.
        ' Other senders except lsvLoaiNL exit on empty text, so clearing a box leaves the current
        ' filter in place.
        Select Case sender.Name
            Case btnTree.Name
                ' The tree button filters only while the tree panel is expanded. A collapsed panel
                ' leaves the view unchanged.
                If Not SplitContainerLeft.Panel1Collapsed Then
                    Dim m_strID_NHOM_NLs = ""
                    If trvList.SelectedRow IsNot Nothing Then
                        ' The selected group id is appended to its children's ids. Example: if
                        ' GetChildInfo returns "7,9" for group 5, the filter becomes ID_NHOM_NL
                        ' IN(7,9,5). A group with no children gives IN(5).
                        m_strID_NHOM_NLs = Db.GetChildInfo(m_dtNNL, "ID_NHOM_NL", "ID_NHOM_NL", "ID_NHOM_ME", trvList.SelectedRow!ID_NHOM_NL, True)
                        If m_strID_NHOM_NLs <> "" Then
                            m_strID_NHOM_NLs &= "," & trvList.SelectedRow!ID_NHOM_NL.ToString
                        Else
                            m_strID_NHOM_NLs = trvList.SelectedRow!ID_NHOM_NL.ToString
                        End If
                    End If
                    If m_strID_NHOM_NLs <> "" Then
                        m_strFilter = "ID_NHOM_NL IN(" & m_strID_NHOM_NLs & ")"
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If

            Case (trvList.Name)
                Dim m_strID_NHOM_NLs = ""
                If trvList.SelectedRow IsNot Nothing Then
                    m_strID_NHOM_NLs = Db.GetChildInfo(m_dtNNL, "ID_NHOM_NL", "ID_NHOM_NL", "ID_NHOM_ME", trvList.SelectedRow!ID_NHOM_NL, True)
                    If m_strID_NHOM_NLs <> "" Then
                        m_strID_NHOM_NLs &= "," & trvList.SelectedRow!ID_NHOM_NL.ToString
                    Else
                        m_strID_NHOM_NLs = trvList.SelectedRow!ID_NHOM_NL.ToString
                    End If
                End If
                If m_strID_NHOM_NLs <> "" Then
                    m_strFilter = "ID_NHOM_NL IN(" & m_strID_NHOM_NLs & ")"
                Else
                    Exit Sub
                End If

            Case Is <> lsvLoaiNL.Name
                If sender.Text = "" Then Exit Sub

        End Select

        ' Second pass: each text box replaces the filter with a contains match on its column. Tree
        ' senders match no case here and keep the IN filter from the first pass.
        Select Case sender.Name
            Case txtMA_NL.Name
                ' The typed text passes through EscapeRowFilerWildcards before being wrapped in %
                ' for a contains match in RowFilter.
                m_strFilter = String.Format("MA_NL Like '%{0}%'", txtMA_NL.Text.EscapeRowFilerWildcards())
            Case txtTEN_NL.Name
                m_strFilter = String.Format("TEN_NL Like '%{0}%'", txtTEN_NL.Text.EscapeRowFilerWildcards())
            Case txtTEN_NL_E.Name
                ' Optional columns are checked first. If the column is absent, m_strFilter stays
                ' empty and the view becomes unfiltered.
                If m_dtNguonLuc.Columns.IndexOf("TEN_NL_E") >= 0 Then
                    m_strFilter = "TEN_NL_E Like '%" & txtTEN_NL_E.Text.EscapeRowFilerWildcards() & "%'"
                End If
            Case txtMA_VACH.Name
                If m_dtNguonLuc.Columns.IndexOf("MA_VACH") >= 0 Then
                    m_strFilter = "MA_VACH Like '%" & txtMA_VACH.Text.EscapeRowFilerWildcards() & "%'"
                End If
            Case txtGHI_CHU.Name
                If m_dtNguonLuc.Columns.IndexOf("GHI_CHU") >= 0 Then
                    m_strFilter = "GHI_CHU Like '%" & txtGHI_CHU.Text.EscapeRowFilerWildcards() & "%'"
                End If
            ' Checking an item in lsvLoaiNL leaves m_strFilter empty, which clears any filter on
            ' the view.
            Case lsvLoaiNL.Name

        End Select
        ' IsBusy is held while the view changes, so handlers such as the grid's AfterRowColChange
        ' exit instead of reloading details.
        IsBusy = True
        m_dtNguonLuc.DefaultView.RowFilter = m_strFilter

        lblSoBanGhi.Text = String.Format(TELDARA.CoreLib.App.NumberOfRecordPattern, m_dtNguonLuc.DefaultView.Count)
        IsBusy = False
        If Err.Number <> 0 Then Fx.Alert(Err.Description, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Sub


    Public Sub loadNhomNguonLuc()
        ' All groups are loaded into m_dtNNL. doFilter reads this table to find child groups, so
        ' it must be refreshed with the tree.
        m_dtNNL = New NhomNguonLucClass().LoadTable(eLoaiNguonLuc.TatCa)
        trvList.Select()
        trvList.Nodes.Clear()

        ' Builds the tree from the group table, using ID_NHOM_ME as the parent column.
        trvList.AddTreeNode(m_dtNNL, "TEN_NHOM_NL", "ID_NHOM_NL", "ID_NHOM_ME")

    End Sub

    Private Sub txtDetailChanged_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTEN_NL_E.TextChanged
        If IsBusy Then Exit Sub
        ' The error mark clears once the English name has text. Filtering follows only when the
        ' box has focus.
        If sender.Text <> "" Then ErrorProvider1.SetError(sender, "")
        If sender.Focused Then doFilter(sender)
    End Sub

    Private Sub btnNLCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btngiaCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtMA_NL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clears the error mark on the code box once it has text.
        If sender.Text <> "" Then ErrorProvider1.SetError(sender, "")
    End Sub
#End Region

#Region "Caption Link -> Bảng giá (đầu tab tiếng Việt)"
    Public Sub lnkTaiKhoan_BanHang_Action()
        ' Alerts when the grid has no data rows. With rows present it returns without further
        ' action.
        If (grdNguonLucList.Rows.Count - grdNguonLucList.Rows.Fixed) <= 0 Then
            TELDARA.CoreLib.Fx.Alert("Nhóm nguồn lực không xác định", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
    End Sub

    Public Sub lnkGiaVon_HangBan_Action()

        ' Opens NguonLucSubForm through Fx.ShowForm only when the grid has at least one data row
        ' below the fixed rows.
        If (grdNguonLucList.Rows.Count - grdNguonLucList.Rows.Fixed) > 0 Then
            Dim frmChild As New NguonLucSubForm()
            Fx.ShowForm(frmChild, Me, True, False, FormStartPosition.CenterScreen)
        Else
            TELDARA.CoreLib.Fx.Alert("Nhóm nguồn lực không xác định", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
    End Sub

    Public Sub lnkGia_KhachHang_Action()
        If (grdNguonLucList.Rows.Count - grdNguonLucList.Rows.Fixed) <= 0 Then
            TELDARA.CoreLib.Fx.Alert("Nhóm nguồn lực không xác định", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
    End Sub
    Private Sub lnkTaiKhoan_BanHang_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        lnkTaiKhoan_BanHang_Action()
    End Sub
    Private Sub lnkGiaVon_HangBan_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        lnkGiaVon_HangBan_Action()
    End Sub

    Private Sub lnkGia_KhachHang_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        lnkGia_KhachHang_Action()
    End Sub

#End Region

#Region "Chuyển nguồn lực gói nhóm nguồn lực khác"
    Private Sub checkall_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheckAll.CheckedChanged

        ' Ticks or unticks CHON on every data row, starting at Rows.Fixed to skip header rows.
        ' Exits while IsBusy or when the grid has no data rows.
        If IsBusy OrElse grdNguonLucList.Rows.Count <= grdNguonLucList.Rows.Fixed Then Exit Sub
        If chkCheckAll.Checked Then
            For i = grdNguonLucList.Rows.Fixed To grdNguonLucList.Rows.Count - 1
                grdNguonLucList.SetCellCheck(i, grdNguonLucList.Cols("CHON").Index, CheckEnum.Checked)
            Next
        Else
            For i = grdNguonLucList.Rows.Fixed To grdNguonLucList.Rows.Count - 1
                grdNguonLucList.SetCellCheck(i, grdNguonLucList.Cols("CHON").Index, CheckEnum.Unchecked)
            Next
        End If

    End Sub
    Private Sub btnchuyen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChuyen.Click
        ' Db.ColumnToString collects the ID_NL values of rows marked in CHON. An empty result
        ' means nothing is selected.
        If Db.ColumnToString(m_dtNguonLuc, "ID_NL", "CHON") = "" Then
            TELDARA.CoreLib.Fx.Alert("Quý vị phải chọn nguồn lực trước khi muốn chuyển", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
        Using frm As New NguonLucChuyenNhomForm
            ' The dialog receives the selected ids and the current group. After OK, the dialog's
            ' m_ID_NHOM_NL is read back as the target group.
            frm.m_ID_NLs = Db.ColumnToString(m_dtNguonLuc, "ID_NL", "CHON")
            frm.m_ID_NHOM_NL = m_ID_NHOM_NL
            frm.m_action = e_Action.AddNew
            Select Case frm.ShowDialog
                Case DialogResult.OK

                    ' Only rows still checked in the grid receive the new group id.
                    For i As Integer = grdNguonLucList.Rows.Count - 1 To 0 Step -1
                        If grdNguonLucList.GetCellCheck(i, grdNguonLucList.Cols("CHON").Index) = CheckEnum.Checked Then
                            grdNguonLucList.Rows(i)("ID_NHOM_NL") = frm.m_ID_NHOM_NL
                        End If
                    Next
                    grdNguonLucList.FinishEditing()
                    ' AcceptChanges clears the modified state of the moved rows in m_dtNguonLuc.
                    m_dtNguonLuc.AcceptChanges()
                Case Else
            End Select

            ' The grid is repainted whether the dialog was confirmed or cancelled.
            grdNguonLucList.Invalidate()
        End Using
    End Sub

#End Region

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Moves focus to the first control of the search panel.
        SearchPanel1.Controls(0).Focus()

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        ' Exports the grid to Excel under the name "NguonLuc", with a wait cursor shown during the
        ' export.
        grdNguonLucList.SaveExcelByTELDARA("NguonLuc")
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

    Private Sub txtMA_NL_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Not (ActionState = e_Action.AddNew Or ActionState = e_Action.Update) Then
            Exit Sub
        End If
        ' Rejects a code already present in bit1NguonLuc, passing the current record's ID_NL
        ' alongside the typed MA_NL. Validation is cancelled so focus stays in the box.
        If Db.IsExistExID("bit1NguonLuc", "MA_NL", txtMA_NL.Text, "ID_NL", m_clsNguonLuc.ID_NL, False) Then
            TELDARA.CoreLib.Fx.ThongBao("Xin lỗi quý vị, Mã nguồn lực này đã tồn tại", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            e.Cancel = True
        End If
    End Sub
    Private Sub lsvLoaiNL_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lsvLoaiNL.ItemChecked
        If sender.Focused Then doFilter(sender)
    End Sub


    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        loadDanhSachNguonLuc()

    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        SetSelectMode()
    End Sub

    Public Sub SetSelectMode()
        ' The CHON check column is shown exactly when the select panel is shown, both following
        ' btnSelect.Checked.
        grpSelect.Visible = btnSelect.Checked
        grdNguonLucList.Cols("CHON").Visible = grpSelect.Visible
    End Sub

    Private Sub btnSelectImage_Click(sender As Object, e As EventArgs) Handles btnSelectImage.Click
        Try
            Dim fDialog As New OpenFileDialog()
            fDialog.Filter = "*.JPG|*.jpg|*.PNG|*.png|*.BMP|*.bmp|*.GIF|*.gif"
            If fDialog.ShowDialog() = DialogResult.OK Then
                If fDialog.FileName <> "" Then
                    Dim oldImage As Image = picProductImage.Image
                    ' Loading from a MemoryStream of the file's bytes keeps the image independent
                    ' of the file on disk. The previous image is disposed only after the new one
                    ' is set.
                    picProductImage.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(fDialog.FileName)))
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                    ' Resizing starts only above 600 pixels but targets 400, so an image 500 wide
                    ' is kept at its original size. Width is tested before height.
                    If picProductImage.Image.Width > 600 Then
                        TELDARA.CoreLib.Fx.ThongBao("Chương trình tự động chuẩn hóa độ rộng ảnh tối đa 400px", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                        ' Height is scaled by the same ratio as width. Example: for 1000x800,
                        ' persent = 0.6 and h = 800 - 480 = 320, giving 400x320.
                        Dim persent = CDec((picProductImage.Image.Width - 400) / picProductImage.Image.Width)
                        Dim h = picProductImage.Image.Height - persent * picProductImage.Image.Height
                        Dim loaded As Image = picProductImage.Image
                        picProductImage.Image = CType(ImageHelper.ResizeImage(loaded, 400, h, Drawing2D.InterpolationMode.HighQualityBicubic), Bitmap)
                        loaded.Dispose()
                        Using ms As System.IO.MemoryStream = New System.IO.MemoryStream()
                            picProductImage.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
                            ' Resized images are stored in m_bit2Image.FileContent as BMP bytes.
                            m_bit2Image.FileContent = ms.ToArray()
                            ms.Close()
                        End Using
                    ElseIf picProductImage.Image.Height > 600 Then
                        TELDARA.CoreLib.Fx.ThongBao("Chương trình tự động chuẩn hóa độ cao ảnh tối đa 400px", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                        ' Same as the width branch with the axes swapped. Example: for 600x1000,
                        ' persent = 0.6 and w = 240, giving 240x400.
                        Dim persent = CDec((picProductImage.Image.Height - 400) / picProductImage.Image.Height)
                        Dim w = picProductImage.Image.Width - persent * picProductImage.Image.Width
                        Dim loaded As Image = picProductImage.Image
                        picProductImage.Image = CType(ImageHelper.ResizeImage(loaded, w, 400, Drawing2D.InterpolationMode.HighQualityBicubic), Bitmap)
                        loaded.Dispose()
                        Using ms As System.IO.MemoryStream = New System.IO.MemoryStream()
                            picProductImage.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
                            m_bit2Image.FileContent = ms.ToArray()
                            ms.Close()
                        End Using
                    Else
                        Using ms As System.IO.MemoryStream = New System.IO.MemoryStream()
                            ' Unresized images keep their original encoding through RawFormat.
                            picProductImage.Image.Save(ms, picProductImage.Image.RawFormat)
                            m_bit2Image.FileContent = ms.ToArray()
                            ms.Close()
                        End Using
                    End If
                End If
            End If

        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub


End Class
