' Handles the button, tree, grid and menu events of a personnel list form with an info tab, a
' history tab and an editable record list. Delete, Save and Cancel each read the selected tab's
' Name and act only on that tab's data, keyed by m_HoSo.ID_DT, and call GetCurrentID_DT after rows
' change. List edits collect in m_dtHoSo until a separate save sends its GetChanges set.
Imports C1.Win.C1FlexGrid
Imports C1.Win.TreeView
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Partial Public Class DanhSachForm
    Inherits FormBase16

    Private oThongTinNhanSu As ThongTinNhanSuClass
    Private m_dtHoSo As DataTable
    Private m_dtCot As DataTable
    ''' <summary>
    ''' Current record. An ID_DT of 0 makes Save insert, and an empty ID_DT makes Delete do nothing.
    ''' </summary>
    Private m_HoSo As bit2NhanSuHoSo
    Private m_CotFile As String
    Private m_LichSu As bit2NhanSuLyLich

#Region "Event"

    ''' <summary>
    ''' Deletes after a Yes/No confirmation. The info tab removes the info and its grid row, the
    ''' history tab acts only while pnlLichSu is visible, and other tabs remove the whole record and
    ''' its row. GetCurrentID_DT then runs so the reload uses the newly selected record, not the
    ''' deleted one.
    ''' </summary>
    Private Sub btnXoa_Click(sender As Object, e As EventArgs)
        Dim m_TabName As String

        m_TabName = tabMain.SelectedTab.Name

        If m_TabName = tpThongTin.Name Then
            If Not DataHelper.IsEmpty(m_HoSo.ID_DT) Then
                If ShowMessageBox(GetString(476930) & grdData(grdData.Row, GetString(46698)).ToString() & GetString(456036), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    oThongTinNhanSu.DeleteThongTin(m_HoSo.ID_DT)
                    grdData.RemoveItem(grdData.Row)
                    GetCurrentID_DT()
                    LoadThongTin(m_HoSo.ID_DT)
                End If
            End If

        ElseIf m_TabName = tpLichSu.Name Then
            If Not pnlLichSu.Visible Then Exit Sub

            If Not DataHelper.IsEmpty(m_HoSo.ID_DT) Then
                If ShowMessageBox(GetString(477080) & m_HoSo.TEN_DT & GetString(456036), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    oThongTinNhanSu.DeleteLichSu(m_HoSo.ID_DT)
                    GetCurrentID_DT()
                    If pnlLichSu.Visible Then LoadLichSu(m_HoSo.ID_DT)
                End If
            End If

        Else
            If Not DataHelper.IsEmpty(m_HoSo.ID_DT) Then
                If ShowMessageBox(GetString(477192) & m_HoSo.TEN_DT & GetString(477276), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    oThongTinNhanSu.DeleteHoSo(m_HoSo.ID_DT)
                    grdData.RemoveItem(grdData.Row)
                    GetCurrentID_DT()
                End If
            End If
        End If

        ' Runs whichever branch was taken. Only rows marked deleted are accepted, so other pending
        ' edits on this table stay in GetChanges until they are saved.
        For Each m_Row As DataRow In m_dtHoSo.Select("", "", DataViewRowState.Deleted)
            m_Row.AcceptChanges()
        Next
    End Sub

    ''' <summary>
    ''' Saves the info or history panel of the selected tab, then refreshes and returns to the tab
    ''' index kept in tabMain.Tag. m_Count holds the rows written and gates the notification and
    ''' list reload.
    ''' </summary>
    Private Sub btnLuu_Click(sender As Object, e As EventArgs)
        Dim m_Count As Integer = 0

        Try
            Dim m_TabName As String = tabMain.SelectedTab.Name

            If m_TabName = tpThongTin.Name Then
                pnlThongTin.Focus()
                GetThongTin()
                ' Exit Sub inside Try skips the refresh and tab switch at the end, so invalid
                ' input stays in the panel.
                If Not KiemTraThongTin() Then Exit Sub

                m_HoSo.ID_DV = ID_DV
                m_HoSo.ID_BP = ID_BP

                ' After an insert the list is reloaded only when rows were written, so the new
                ' person appears. An update keeps the current list.
                If m_HoSo.ID_DT = 0 Then
                    m_Count += m_HoSo.Insert()
                    If m_Count > 0 Then ReloadDanhSach()
                Else
                    m_Count += m_HoSo.Update()
                End If

                If m_Count > 0 Then
                    pnlThongTin.Tag = m_HoSo.ID_DT
                    grdData.Tag = 15
                    ShowNotification(GetUpdateMessage() & CStr(m_Count), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                End If

            ElseIf m_TabName = tpLichSu.Name Then
                pnlLichSu.Focus()
                GetLichSu()

                ' History is saved by deleting the stored entry and inserting it again. With ID 0
                ' nothing is written, m_Count stays 0 and no message shows.
                If m_LichSu.ID <> 0 Then
                    m_LichSu.Delete(m_LichSu.ID)
                    m_Count += m_LichSu.Insert()
                    pnlLichSu.Tag = m_LichSu.ID
                    grdData.Tag = 15
                End If

                If m_Count > 0 Then
                    ShowNotification(GetUpdateMessage() & CStr(m_Count), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                End If
            End If

        Catch ex As Exception
            ' Exit Sub skips the refresh, so the panel keeps the unsaved input.
            WriteToErrorLog(GetErrorMessage() & ex.GetMessage(), "", "")
            ShowNotification(ex.GetMessage(), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try

        RefreshData(12)
        tabMain.SelectedIndex = CInt(tabMain.Tag + 0)
    End Sub

    ''' <summary>
    ''' Sends only changed rows of m_dtHoSo, and only while chkHoSo is checked. AcceptChanges runs
    ''' only when rows were written, so after an empty or failed save the edits stay pending. Rows
    ''' accepted at the end of btnXoa are not in this set.
    ''' </summary>
    Private Sub btnLuuHoSo_Click(sender As Object, e As EventArgs)
        Dim m_Changes As DataTable
        Dim m_Count As Integer

        If chkHoSo.Checked Then
            m_Changes = m_dtHoSo.GetChanges()

            If m_Changes Is Nothing Then
                ShowNotification(GetString(477324), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Exit Sub
            End If

            m_Count = UpdateData(GetString(477392), m_Changes, Nothing)

            If m_Count > 0 Then
                ShowNotification(GetUpdateMessage() & CStr(m_Count), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                m_dtHoSo.AcceptChanges()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes, returns to the stored tab and re-reads the current record, then reloads the info
    ''' or history panel from storage. On the list tab, RejectChanges reverts every pending edit
    ''' instead.
    ''' </summary>
    Private Sub btnHuy_Click(sender As Object, e As EventArgs)
        Dim m_TabName As String

        RefreshData(0)
        tabMain.SelectedIndex = CInt(tabMain.Tag + 0)
        GetCurrentID_DT()

        m_TabName = tabMain.SelectedTab.Name

        If m_TabName = tpThongTin.Name Then
            LoadThongTin(m_HoSo.ID_DT)
        ElseIf m_TabName = tpLichSu.Name Then
            If pnlLichSu.Visible Then LoadLichSu(m_HoSo.ID_DT)
        Else
            m_dtHoSo.RejectChanges()
        End If
    End Sub

    Private Sub btnDong_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub tvBoPhan_AfterSelect(sender As Object, e As C1TreeViewEventArgs)
        If Not IsLoading Then
            DoFilter(ID_BP)
        End If
    End Sub

    Private Sub Filter_Changed(sender As Object, e As EventArgs)
        If IsLoading Then Exit Sub
        If CtrlType = 21 Or CtrlType = 31 Then Exit Sub

        LoadDanhSach()
    End Sub

    Private Sub grdCot_AfterEdit(sender As Object, e As RowColEventArgs)
        ' Only edits in the visibility column act. Contains skips names that grdData lacks, and
        ' applyStyle restyles the changed layout.
        If e.Col = grdCot.Cols(GetString(444232)).Index Then
            If grdData.Cols.Contains(grdCot(e.Row, GetString(43750)).ToString()) Then
                grdData.Cols(grdCot(e.Row, GetString(43750)).ToString()).Visible = CBool(grdCot(e.Row, GetString(444232)))
                applyStyle()
            End If
        End If
    End Sub

    Private Sub btnCot_Click(sender As Object, e As EventArgs)
        pnlCot.Visible = Not pnlCot.Visible

        If pnlCot.Visible Then
            grdCot.AutoSizeCols()
        End If
    End Sub

    Private Sub chkFilter_CheckedChanged(sender As Object, e As EventArgs)
        grdData.AllowFiltering = chkFilter.Checked
    End Sub

    Private Sub TC_SoSanhLuong_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnDongCot_Click(sender As Object, e As EventArgs)
        pnlCot.Visible = Not pnlCot.Visible
    End Sub

    ''' <summary>
    ''' Persists settings under this form's full type name and as XML with schema in m_CotFile. The
    ''' panel closes and the notification shows only if both writes succeed.
    ''' </summary>
    Private Sub btnLuuCot_Click(sender As Object, e As EventArgs)
        Try
            SaveColumnSettings(m_dtCot, GetType(DanhSachForm).FullName)

            m_dtCot.WriteXml(m_CotFile, XmlWriteMode.WriteSchema)

            pnlCot.Visible = Not pnlCot.Visible

            ShowNotification(GetUpdateMessage(), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        Catch ex As Exception
            ShowMessageBox(GetErrorMessage() & ex.GetMessage(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    Private Sub mnuChucNang_Click(sender As Object, e As EventArgs)
        ' Without a selected department, a notification shows and no form opens.
        If ID_BP > 0 Then
            GetCurrentID_DT()
            ' The form number is read by CallByName from a property of the clicked sender. The
            ' current ID_DT, department and unit are passed along with it.
            NhanSuFormHelper.OpenForm(CInt(CallByName(sender, GetString(248720), CallType.Get) + ""), m_HoSo.ID_DT, ID_BP, ID_DV)
        Else
            ShowNotification(GetString(477424), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End If
    End Sub

#End Region

End Class
