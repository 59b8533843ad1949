' Saves the BHXH data of the form and controls tab switching while edits are pending. The save
' handler acts on the selected tab. On the info tab it validates and writes one record through
' bit2NhanSuBHXH. On the process tab it first deletes the IDs queued in QQ0doOwb6nR, then writes
' each remaining row of L46douFOKGG through bit2QtrBHXH. Control_ValueChanged flags unsaved edits,
' the tab handler can run the same save before a switch, and the grid handlers record the current
' row's ID and cell positions.
Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Partial Public Class QuaTrinhBHXHForm
    Inherits FormBase16

    ''' <summary>
    ''' Process-row IDs to delete on save. Each item is converted with CInt and passed to
    ''' bit2QtrBHXH.Delete before any row is written; Nothing or an empty list deletes nothing.
    ''' </summary>
    Private QQ0doOwb6nR As ArrayList
    ''' <summary>
    ''' Column of the cell last entered, set in FlexChiTiet_EnterCell; Xd3do4dt5rE holds its row.
    ''' </summary>
    Private jgNdoioEEAo As Integer
    ''' <summary>
    ''' Column of the cell when an edit begins, set in FlexChiTiet_BeforeEdit; rUIdoqSXW1G holds its
    ''' row.
    ''' </summary>
    Private IxodoGunmBQ As Integer
    Private Xd3do4dt5rE As Integer
    Private rUIdoqSXW1G As Integer

    Private Sub C1CommandBtnGhi_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dtThayDoi As DataTable
        Try
            Dim tenTrang As String = Me.tabFormCT.SelectedTab.Name
            If tenTrang = Me.tabThongTinBHXH.Name Then
                ' Commits the pending edit in the bound controls so that validation and
                ' GetDataNhanSuBHXH read the typed values.
                Me.BindingContext(Me.m_ID_DT).EndCurrentEdit()
                If Not Me.CheckDataNhanSuBHXH() Then Exit Sub
                Me.GetDataNhanSuBHXH()
                ' A zero m_ID_BHXH means no record exists yet, so the record is inserted.
                ' Otherwise the ID is copied into bit2NhanSuBHXH so that Update targets that
                ' record. EditMode returns to 0 only when the call returns more than zero.
                If Me.m_ID_BHXH = 0 Then
                    If Me.bit2NhanSuBHXH.Insert() > 0 Then
                        ShowMessage("Thêm mới thông tin BHXH thành công.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                        Me.EditMode = 0
                    Else
                        ShowMessage("Lỗi ghi dữ liệu.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    End If
                Else
                    Me.bit2NhanSuBHXH.ID_BHXH = Me.m_ID_BHXH
                    If Me.bit2NhanSuBHXH.Update() > 0 Then
                        ShowMessage("Ghi dữ liệu thành công.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                        Me.EditMode = 0
                    Else
                        ShowMessage("Lỗi ghi dữ liệu.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    End If
                End If
            ElseIf tenTrang = Me.tabQuaTrinhBHXH.Name Then
                Me.BindingContext(Me.L46douFOKGG).EndCurrentEdit()
                ' GetChanges returns Nothing when no row was added, changed or deleted. In that
                ' case EditMode is reset to 0 and the data is reloaded.
                dtThayDoi = Me.L46douFOKGG.GetChanges()
                If Not Me.CheckDataQuaTrinhBHXH() Then Exit Sub
                If dtThayDoi Is Nothing Then
                    Me.EditMode = 0
                    ShowMessage("Lỗi ghi dữ liệu.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    Me.LoadData(Me.EditMode)
                Else
                    'Xoa cac dong chi tiet
                    If Me.QQ0doOwb6nR IsNot Nothing Then
                        ' Queued deletions run before the loop below, so a deleted ID is removed
                        ' from the store even if a later write fails.
                        If Me.QQ0doOwb6nR.Count > 0 Then
                            For i As Integer = 0 To Me.QQ0doOwb6nR.Count - 1
                                Me.bit2QtrBHXH.Delete(CInt(Me.QQ0doOwb6nR(i)))
                            Next
                        End If
                    End If

                    ' Every row still present is written, not only the changed rows, and each row
                    ' shows its own message: three rows give three messages.
                    For j As Integer = 0 To Me.L46douFOKGG.Rows.Count - 1
                        'Neu dong xoa thi tiep tuc
                        If Me.L46douFOKGG.Rows(j).RowState = DataRowState.Deleted Then Continue For
                        ' Each row is linked to the current m_ID_BHXH before it is copied into
                        ' bit2QtrBHXH.
                        Me.L46douFOKGG.Rows(j)("ID_BHXH") = Me.m_ID_BHXH
                        Me.bit2QtrBHXH.SetDataRow(Me.L46douFOKGG.Rows(j))
                        Me.bit2QtrBHXH.m_ID_DT = Me.m_ID_DT
                        ' A DBNull ID marks a row that was never saved, so it is inserted.
                        ' Otherwise its ID selects the record to update.
                        If IsDBNull(Me.L46douFOKGG.Rows(j)("ID")) Then
                            If Me.bit2QtrBHXH.Insert() > 0 Then
                                ShowMessage("Ghi dữ liệu thành công.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                                Me.EditMode = 0
                            Else
                                ShowMessage("Lỗi ghi dữ liệu.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                            End If
                        Else
                            Me.bit2QtrBHXH.ID = CInt(Me.L46douFOKGG.Rows(j)("ID"))
                            If Me.bit2QtrBHXH.Update() > 0 Then
                                ShowMessage("Ghi dữ liệu thành công.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                                Me.EditMode = 0
                            Else
                                ShowMessage("Lỗi ghi dữ liệu.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                            End If
                        End If
                    Next
                End If
            End If
            ' Runs after either tab's branch, whether the writes succeeded or failed. It is
            ' skipped on an exception or an early Exit Sub.
            Me.SetControlStatus()
        Catch ex As Exception
            ShowMessage("Lỗi ghi dữ liệu : " & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            LogManager.GetLogger(MethodBase.GetCurrentMethod()).Error(ex)
        End Try
    End Sub

    Private Sub Control_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Edits are flagged only while sVidonsYNaO is True. They are not flagged again while
        ' EditMode is already 31.
        If Me.sVidonsYNaO Then
            If Me.EditMode <> 31 Then
                Me.SetDataChanged()
            End If
        End If
    End Sub

    Private Sub tabFormCT_SelectedIndexChanging(ByVal sender As Object, ByVal e As C1.Win.C1Command.SelectedIndexChangingEventArgs)
        Dim tenTrangHienTai As String
        Dim tenTrangKhac As String
        Dim tenTrang As String
        ' The handler does nothing when sVidonsYNaO is False or when KB0doMUSRjx exists but has no
        ' rows.
        If Not Me.sVidonsYNaO Then Exit Sub
        If Me.KB0doMUSRjx IsNot Nothing Then
            If Me.KB0doMUSRjx.Rows.Count <= 0 Then Exit Sub
        End If

        If Me.EditMode = 31 Then
            tenTrangHienTai = Me.tabFormCT.SelectedTab.Text
            tenTrangKhac = ""
            If Me.tabFormCT.SelectedTab Is Me.tabThongTinBHXH Then
                tenTrangKhac = Me.tabQuaTrinhBHXH.Text
            End If
            If Me.tabFormCT.SelectedTab Is Me.tabQuaTrinhBHXH Then
                tenTrangKhac = Me.tabThongTinBHXH.Text
            End If
            ' Button2 (No) is the default. Answering No cancels the switch. Answering Yes
            ' validates the current page: if it passes, the page is saved through the Ghi handler;
            ' otherwise the switch is cancelled.
            If ShowMessage("Bạn có muốn lưu dữ liệu ở trang " & tenTrangHienTai & " trước khi chuyển sang trang " & tenTrangKhac, MessageBoxButtons.YesNo, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                tenTrang = Me.tabFormCT.SelectedTab.Name
                If tenTrang = Me.tabThongTinBHXH.Name Then
                    If Me.CheckDataNhanSuBHXH() Then
                        Me.C1CommandBtnGhi_Click(sender, e)
                    Else
                        e.Cancel = True
                    End If
                ElseIf tenTrang = Me.tabQuaTrinhBHXH.Name Then
                    If Me.CheckDataQuaTrinhBHXH() Then
                        Me.C1CommandBtnGhi_Click(sender, e)
                    Else
                        e.Cancel = True
                    End If
                End If
            Else
                e.Cancel = True
            End If
        ElseIf Me.EditMode = 31 OrElse Me.gGIdoc2qHlL Is Nothing Then
            ShowMessage("Không tìm thấy thông tin nhân viên ở bảng chính", 0, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            e.Cancel = True
        ElseIf Me.tabFormCT.SelectedTab.Name = Me.tabQuaTrinhBHXH.Name Then
            e.Cancel = False
        ElseIf Me.gGIdoc2qHlL.Rows.Count > 0 Then
            e.Cancel = False
        Else
            ShowMessage("Không tìm thấy thông tin nhân viên ở bảng chính", 0, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            e.Cancel = True
        End If
    End Sub

    Private Sub FlexChiTiet_EnterCell(ByVal sender As Object, ByVal e As RangeEventArgs)
        If Not Me.sVidonsYNaO Then Exit Sub
        ' The ID is read only when a row is current and the grid has rows beyond its fixed rows. A
        ' null or DBNull ID gives 0, which marks an unsaved row.
        If Me.grvQuaTrinhBHXH.Row <> -1 Then
            If Me.grvQuaTrinhBHXH.Rows.Count - Me.grvQuaTrinhBHXH.Rows.Fixed > 0 Then
                If IsDBNull(Me.grvQuaTrinhBHXH(Me.grvQuaTrinhBHXH.Row, "ID")) OrElse Me.grvQuaTrinhBHXH(Me.grvQuaTrinhBHXH.Row, "ID") Is Nothing Then
                    Me.m_ID_QTBHXH = 0
                Else
                    Me.m_ID_QTBHXH = CInt(Me.grvQuaTrinhBHXH(Me.grvQuaTrinhBHXH.Row, "ID"))
                End If
            End If
        End If
        ' The positions are recorded even when no ID was read.
        Me.jgNdoioEEAo = Me.grvQuaTrinhBHXH.Col
        Me.Xd3do4dt5rE = Me.grvQuaTrinhBHXH.Row
    End Sub

    Private Sub FlexChiTiet_BeforeEdit(ByVal sender As Object, ByVal e As RangeEventArgs)
        Me.IxodoGunmBQ = Me.grvQuaTrinhBHXH.Col
        Me.rUIdoqSXW1G = Me.grvQuaTrinhBHXH.Row
    End Sub
End Class
