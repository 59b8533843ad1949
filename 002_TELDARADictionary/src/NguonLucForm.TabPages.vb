' Handles the tabs of a resource form: its picture, its conversion units, merging several resource
' codes into one, and the tree filter. The picture is read from and written to the record in
' m_bit2Image, and its ID is kept in m_clsNguonLuc.ID_IMG and in the ID_IMG cell of the selected
' grdNguonLucList row. Conversion-unit edits are held in m_dtNguonLucDVTQD, where the TransState
' column marks removed rows with -1. Nothing is written for them until btnSaveItem is clicked.
' picProductImage.Tag holds the shown image's file name, or an empty string when there is none,
' and the delete button checks it.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports System.ComponentModel
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports C1.Win.C1Command
Partial Public Class NguonLucForm
    Inherits FormBase16

#Region "-----Hinh Anh---------"
    ''' <summary>
    ''' Runs only when an item is loaded. checkID finds any image record for the item's code: a
    ''' nonzero ID updates that record, zero inserts a new one. The resulting FileID is then stored
    ''' on the item, in the database and in the grid row.
    ''' </summary>
    Private Sub saveImage()
        If Not (m_clsNguonLuc.ID_NL.IsEmpty) Then
            Try
                Dim sMA_NL As String = m_clsNguonLuc.MA_NL
                Dim ID_IMG As Integer
                m_bit2Image.FileName = Trim(sMA_NL)
                ID_IMG = m_bit2Image.checkID(sMA_NL)
                If ID_IMG <> 0 Then
                    m_bit2Image.FileID = ID_IMG
                    m_bit2Image.Update()
                Else
                    m_bit2Image.Insert()
                    ID_IMG = m_bit2Image.FileID
                End If
                m_clsNguonLuc.ID_IMG = m_bit2Image.FileID
                m_clsNguonLuc.updateImageID(m_clsNguonLuc.ID_IMG, m_clsNguonLuc.ID_NL)
                picProductImage.Tag = sMA_NL
                ' Row is below Rows.Fixed when no data row is selected, for example -1, so the
                ' grid cell is written only for a real data row.
                If Me.grdNguonLucList.Row >= Me.grdNguonLucList.Rows.Fixed Then
                    Me.grdNguonLucList(Me.grdNguonLucList.Row, "ID_IMG") = m_clsNguonLuc.ID_IMG
                End If
                Fx.Alert(App.Message_Updated)
            Catch ex As Exception
                LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
                Fx.Alert(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Does nothing unless the picture tab is the one shown, so moving through the list with
    ''' another tab open loads no image.
    ''' </summary>
    Private Sub loadImage()
        If c1tMain.SelectedTab.Name <> tpgHinhAnh.Name Then Return
        Try
            ' With no item loaded, the picture and its Tag are cleared, and the code label keeps
            ' its previous text.
            If m_clsNguonLuc.ID_NL.IsEmpty Then
                picProductImage.Image = Nothing
                picProductImage.Tag = ""
                Return
            End If
            lblMA_NL.Text = m_clsNguonLuc.MA_NL
            If m_clsNguonLuc.ID_IMG <> 0 Then
                m_bit2Image.Load(m_clsNguonLuc.ID_IMG)
                picProductImage.Tag = m_bit2Image.FileName
                ' A record with zero-length content is shown as no picture, but its file name
                ' stays in the Tag.
                If m_bit2Image.FileContent.Length > 0 Then
                    Using ms As New MemoryStream(m_bit2Image.FileContent)
                        Using img As Image = Image.FromStream(ms)
                            ' The picture is drawn into a new Bitmap because an image from
                            ' Image.FromStream needs its stream to stay open, and both the stream
                            ' and img are disposed when the Using blocks end.
                            picProductImage.Image = New Bitmap(img)
                        End Using
                        ms.Close()
                    End Using
                Else
                    picProductImage.Image = Nothing
                End If
            Else
                ' With ID_IMG 0, the image object is reset and the Tag is cleared, so the delete
                ' button finds no image to remove.
                m_bit2Image.ResetValue()
                picProductImage.Image = Nothing
                picProductImage.Tag = ""

            End If

        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message)
        End Try

    End Sub
    Private Sub btnSaveImage_Click(sender As Object, e As EventArgs) Handles btnSaveImage.Click
        saveImage()
    End Sub
    ''' <summary>
    ''' The item must be loaded and its Tag non-empty. Deleting only sets the item's ID_IMG to 0 in
    ''' the database and in the grid; no call here removes the image record itself.
    ''' </summary>
    Private Sub btnDeleteImage_Click(sender As Object, e As EventArgs) Handles btnDeleteImage.Click
        If Not (m_clsNguonLuc.ID_NL.IsEmpty) AndAlso Not (DataHelper.IsEmpty(picProductImage.Tag)) Then
            Dim iRes = Fx.ThongBao(String.Format("Quý vị có chắc chắn xóa ảnh đại diện của {0} không?", txtTEN_NL.Text), MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If iRes = vbYes Then
                m_clsNguonLuc.ID_IMG = 0
                m_clsNguonLuc.updateImageID(m_clsNguonLuc.ID_IMG, m_clsNguonLuc.ID_NL)
                picProductImage.Image = Nothing
                picProductImage.Tag = ""
                If Me.grdNguonLucList.Row >= Me.grdNguonLucList.Rows.Fixed Then
                    Me.grdNguonLucList(Me.grdNguonLucList.Row, "ID_IMG") = m_clsNguonLuc.ID_IMG
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every tab change reloads the item's details, so a tab that was just opened shows current
    ''' data.
    ''' </summary>
    Private Sub c1tMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles c1tMain.SelectedIndexChanged
        loadChiTietNguonLuc(-1, 0)
    End Sub

#End Region
    Private Sub btnTree_Click(sender As Object, e As EventArgs) Handles btnTree.Click
        ' Showing the tree maximizes the form, and unchecking the button collapses the tree panel.
        ' The list is filtered again in both cases.
        If (sender.Checked) Then Me.WindowState = FormWindowState.Maximized
        SplitContainerLeft.Panel1Collapsed = Not sender.Checked
        doFilter(sender)

    End Sub
    Private Sub trvList_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trvList.AfterSelect
        ' IsBusy blocks this while the form is filling itself, so tree changes made by code do not
        ' set off a filter and reload.
        If Not IsBusy Then
            doFilter(sender)
            loadChiTietNguonLuc(-1, 0)
        End If

    End Sub
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        importFromExcel(Me.GetType().Name, "bit1NguonLuc", "ID_NL", "MA_NL", m_ID_NHOM_NL, Me)
        ' The list is reloaded only when ReLoad is true after the import.
        If ReLoad Then loadDanhSachNguonLuc()
    End Sub
#Region "-----------don vi tinh---------"
    ''' <summary>
    ''' Fills the unit box with the ID_DVT_CB value of the chosen unit group, or 0 when that column
    ''' has no value.
    ''' </summary>
    Public Sub Select___ID_DVTCB()
        If cmbID_NHOM_DVT.SelectedIndex >= 0 Then
            Dim ID_DVT As Integer
            ID_DVT = cmbID_NHOM_DVT.SelectedInfo("ID_DVT_CB", 0)
            cmbID_DVT.SelectedValue = ID_DVT
        End If
    End Sub
    Private Sub cmbID_NHOM_DVT_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbID_NHOM_DVT.SelectedValueChanged
        ' The group's default unit is applied only when no unit is chosen yet, so a unit the user
        ' already picked is never overwritten.
        If IsBusy Or cmbID_DVT.SelectedIndex >= 0 Then Return
        Select___ID_DVTCB()
    End Sub

    Private Sub txtFilterDVT_TextChanged(sender As Object, e As EventArgs) Handles txtFilterDVT.TextChanged
        If m_dtDVT Is Nothing Then Return
        ' Wildcards are escaped so that typed characters are matched literally. Typing kg gives
        ' the filter MA_DVT LIKE '%kg%' OR TEN_DVT LIKE '%kg%'.
        Dim sFilter = txtFilterDVT.Text.EscapeRowFilerWildcards()
        If String.IsNullOrEmpty(sFilter) Then
            m_dtDVT.DefaultView.RowFilter = ""
        Else
            Dim s As String
            s = String.Format("MA_DVT LIKE '%{0}%' OR TEN_DVT LIKE '%{1}%'", sFilter, sFilter)
            m_dtDVT.DefaultView.RowFilter = s
        End If

    End Sub

    Private Sub btnAddItem_Click(sender As Object, e As EventArgs) Handles btnAddItem.Click
        If m_dtDVT Is Nothing Or grdDonViTinhList.Row < 0 Then Return
        Dim ID_DVT As Integer
        ID_DVT = TELDARA.Extensions.DataHelper.Parse(Of Integer)(grdDonViTinhList.GetData(grdDonViTinhList.Row, "ID_DVT"))
        AddItemDVT(ID_DVT)
    End Sub
    Private Sub grdDonViTinhList_DoubleClick(sender As Object, e As EventArgs) Handles grdDonViTinhList.DoubleClick
        If m_dtDVT Is Nothing Or grdDonViTinhList.Row < 0 Then Return
        Dim ID_DVT As Integer
        ID_DVT = TELDARA.Extensions.DataHelper.Parse(Of Integer)(grdDonViTinhList.GetData(grdDonViTinhList.Row, "ID_DVT"))
        AddItemDVT(ID_DVT)
    End Sub

    Private Sub btnAddAllItem_Click(sender As Object, e As EventArgs) Handles btnAddAllItem.Click
        If m_dtDVT Is Nothing Then Return
        Dim ID_DVT As Integer = 0
        ' Every data row of the unit list is offered in turn. AddItemDVT skips ID 0 and does not
        ' add a unit that is already in the table.
        For i = grdDonViTinhList.Rows.Fixed To grdDonViTinhList.Rows.Count - 1
            ID_DVT = TELDARA.Extensions.DataHelper.Parse(Of Integer)(grdDonViTinhList.GetData(i, "ID_DVT"))
            AddItemDVT(ID_DVT)
        Next
    End Sub
    ''' <summary>
    ''' A unit that is already listed gets TransState 1 instead of a second row. This undoes an
    ''' earlier removal that has not been saved. A new row starts with TY_LE 1.
    ''' </summary>
    Private Sub AddItemDVT(ID_DVT As Integer)
        If ID_DVT = 0 Then Exit Sub
        Dim index = Db.RowIndex(m_dtNguonLucDVTQD, "ID_DVT", ID_DVT)
        If index < 0 Then
            Dim r As DataRow = m_dtNguonLucDVTQD.NewRow
            r("ID_NL") = m_clsNguonLuc.ID_NL
            r("ID_DVT") = ID_DVT
            r("TY_LE") = 1
            m_dtNguonLucDVTQD.Rows.Add(r)
        Else
            m_dtNguonLucDVTQD.Rows(index)("TransState") = 1
        End If
    End Sub


    Private Sub btnRemoveItem_Click(sender As Object, e As EventArgs) Handles btnRemoveItem.Click
        If m_dtNguonLucDVTQD Is Nothing Or grdDonViTinhQuyDoi.Row < 0 Then Return
        ' Removal is only a mark; the row is deleted from the database and the table at save time.
        grdDonViTinhQuyDoi.SetData(grdDonViTinhQuyDoi.Row, "TransState", -1)
    End Sub

    Private Sub btnSaveItem_Click(sender As Object, e As EventArgs) Handles btnSaveItem.Click
        If m_dtNguonLucDVTQD Is Nothing Then Return
        ' Pending cell edits are committed first so that GetChanges includes them.
        Me.grdDonViTinhQuyDoi.FinishEditing()
        Me.BindingContext(m_dtNguonLucDVTQD).EndCurrentEdit()
        Dim dtChanges As DataTable = m_dtNguonLucDVTQD.GetChanges()
        If dtChanges Is Nothing Then Return
        For i As Integer = 0 To dtChanges.Rows.Count - 1
            Dim clsNguonLucDVTQD As New NguonLucDVTQDClass()
            clsNguonLucDVTQD.ImportFromDR(dtChanges.Rows(i))
            ' A nonzero ID means the row already exists in the database: it is updated, or deleted
            ' if it is marked -1. Rows without an ID are inserted unless they are marked removed.
            ' Those rows are never saved.
            If clsNguonLucDVTQD.ID Then
                ' update
                Dim state = Parse(Of Int32)(dtChanges.Rows(i)("TransState"))
                If state >= 0 Then
                    clsNguonLucDVTQD.Update()
                Else
                    clsNguonLucDVTQD.Delete(0)
                End If
            Else
                ' insert
                If Parse(Of Int32)(dtChanges.Rows(i)("TransState")) >= 0 Then clsNguonLucDVTQD.Insert()
            End If
        Next
        ' The loop runs backwards because calling Delete on an added row takes it out of Rows at
        ' once, which would shift the rows still to be visited.
        For i = m_dtNguonLucDVTQD.Rows.Count - 1 To 0 Step -1
            If Parse(Of Int32)(m_dtNguonLucDVTQD.Rows(i)("TransState")) < 0 Then
                m_dtNguonLucDVTQD.Rows(i).Delete()
            End If
        Next
        m_dtNguonLucDVTQD.AcceptChanges()
        LoadNguonLucDonViTinhQuyDoi() ' inserted rows come back with their new ID, so a later edit updates them
        Fx.Alert("Đã cập nhật")

    End Sub

#End Region

    Private Sub btnReplace_Click(sender As Object, e As EventArgs) Handles btnReplace.Click
        ' The target ID comes from the Tag of drdID_NL_NEW, and 0 means none is chosen. The
        ' Validated handler puts 0 there when the box is cleared.
        Dim ID_NL_NEW As Integer = Db.GetValue(Of Integer)(drdID_NL_NEW.Tag, 0)
        If ID_NL_NEW = 0 Then
            Fx.ThongBao("Xin Quý vị chọn mã nguồn lực đích trước khi thực hiện lệnh.")
            Return
        End If
        Dim listID As List(Of Integer) = New List(Of Integer)
        For i = grdNguonLucList.Rows.Fixed To grdNguonLucList.Rows.Count - 1
            ' Only rows checked in the CHON column are merged.
            If grdNguonLucList.GetCellCheck(i, grdNguonLucList.Cols("CHON").Index) = CheckEnum.Checked Then
                listID.Add(Db.GetValue(Of Integer)(grdNguonLucList.Rows(i)("ID_NL"), 0))
            End If
        Next
        ' If nothing is checked, the user is told so. Otherwise SessionHelper.IsAuthorized must
        ' pass, with a prompt that shows the count and the target code, before any merge runs.
        If listID.Count <= 0 Then
            Fx.ThongBao("Xin Quý vị chọn các mã nguồn lực cần gộp.")
        ElseIf SessionHelper.IsAuthorized(Me.GetType().Name, True, String.Format("Qúy vị có chắc chắn gộp {0} mã thành mã {1}?{2}(Tất cả phát sinh liên quan sẽ gộp vào mã mới){3}Quý vị nhập mã bảo mật để xác nhận.", _
                                                                          listID.Count, _
                                                                          drdID_NL_NEW.Text, _
                                                                          vbNewLine, _
                                                                          vbNewLine)) Then
            ' The backup form is only offered; the merge goes ahead whether or not the user opens
            ' it.
            If Fx.ThongBao("Quý vị lưu ý: Gộp mã làm thay đổi các chi tiết giao dịch!" + vbNewLine + "Quý vị có muốn sao lưu dữ liệu trước khi thực hiện không?", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = vbYes Then
                Using frm As New BackupForm
                    frm.ShowDialog()
                End Using
            End If

            ' Each checked code is merged into the target one call at a time, and the list is
            ' reloaded once at the end.
            For Each ID_NL In listID
                m_clsNguonLuc.Replace(ID_NL, ID_NL_NEW)
            Next
            Fx.Alert(App.Message_UpgradeComplete, 5)
            loadDanhSachNguonLuc()

        End If

    End Sub

#Region "----Nguon luc dich-----"
    ''' <summary>
    ''' Opens the choice list over m_dtNguonLuc, with no starting value, to pick the target code.
    ''' </summary>
    Private Sub drdID_NL_NEW_ModalButtonClick(sender As Object, e As EventArgs) Handles drdID_NL_NEW.ModalButtonClick
        m_clsNguonLuc.SelectList(Me, sender, 0, m_dtNguonLuc, "ID_NL;MA_NL", "MA_NL", "", "", "")
    End Sub

    Private Sub drdID_NL_NEW_Validated(sender As Object, e As EventArgs) Handles drdID_NL_NEW.Validated
        ' Clearing the box resets the Tag to 0, so btnReplace sees that no target is chosen.
        If (sender.Value.ToString = "") Then
            sender.Tag = 0
        End If
    End Sub


    ''' <summary>
    ''' Typed text is looked up with SelectList. If nothing matches, e.Cancel keeps the focus in the
    ''' box and the control's own error message is hidden.
    ''' </summary>
    Private Sub drdID_NL_NEW_Validating(sender As Object, e As CancelEventArgs) Handles drdID_NL_NEW.Validating
        If sender.Text = "" Then Return
        Dim R = m_clsNguonLuc.SelectList(Me, sender, 0, m_dtNguonLuc, "ID_NL;MA_NL", "MA_NL", sender.Value, "", "")
        If R Is Nothing Then
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
        End If


    End Sub


#End Region

    ''' <summary>
    ''' Runs lnkGiaVon_HangBan_Action when the option button is clicked.
    ''' </summary>
    Private Sub btnOption_Click(sender As Object, e As EventArgs) Handles btnOption.Click
        lnkGiaVon_HangBan_Action()
    End Sub

End Class
