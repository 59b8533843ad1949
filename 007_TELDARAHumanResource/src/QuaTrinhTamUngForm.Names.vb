''' <summary>
''' QuaTrinhTamUngForm's loading, showing and saving of advances, written from the other history
''' forms for the pieces that stay out (.3/.4, written with obfuscated names), on the layout's
''' controls: the staff of the picked department (GridTamUng), the picked person's advances
''' (GridQuaTrinh, DT_QTTAMUNG through bit2QTrTamUng), the advance's date, amount and reason on the
''' "Hồ sơ" tab, and new, save, delete, reload and close on the toolbar.
''' </summary>
Partial Public Class QuaTrinhTamUngForm
    Private Sub QuaTrinhTamUngForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        LoadBoPhan(sender, e)
    End Sub

    ''' <summary>The staff of the picked department.</summary>
    Private Sub TreeDonVi_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeDonVi.AfterSelect
        ' Each department node carries its row (RowInfo); its key is the column the tree was built on (PartName).
        Dim bp As DataRow = If(e.Node Is Nothing, Nothing, TryCast(e.Node, TELDARA.Controls.TreeNodeEx)?.RowInfo)
        m_ID_BP = 0
        If bp IsNot Nothing Then m_ID_BP = CIntDef(bp(If(bp.Table.Columns.Contains("PartName"), "PartName", "ID_BP")), 0)
        GridTamUng.DataSource = m_ThongTinNhanSu.LoadDanhSach(SessionHelper.ID_DV, m_ID_BP)
        GridTamUng.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        LoadTamUng()
    End Sub

    Private Sub GridTamUng_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles GridTamUng.AfterRowColChange
        If e.OldRange.TopRow = e.NewRange.TopRow Then Exit Sub
        LoadTamUng()
    End Sub

    ''' <summary>The advances of the person under the staff list's cursor (none when no one is picked).</summary>
    Private Sub LoadTamUng()
        m_ID_DT = 0
        lblThongTin.Text = ""
        If GridTamUng.Row >= GridTamUng.Rows.Fixed AndAlso GridTamUng.Cols.Contains("ID_DT") Then
            m_ID_DT = CIntDef(GridTamUng(GridTamUng.Row, "ID_DT"), 0)
            If GridTamUng.Cols.Contains("HO_TEN") Then lblThongTin.Text = CStrSafe(GridTamUng(GridTamUng.Row, "HO_TEN"))
        End If
        m_dtTable = New bit2QTrTamUng().LoadID_QTTU(m_ID_DT)
        GridQuaTrinh.DataSource = m_dtTable
        GridQuaTrinh.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        fEDIT_MODE = 0
        ShowTamUng()
        SetButtons()
    End Sub

    Private Sub GridQuaTrinh_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles GridQuaTrinh.AfterRowColChange
        If fEDIT_MODE = 0 Then ShowTamUng()
    End Sub

    ''' <summary>Shows the advance under the list's cursor in the edit boxes (blank when none).</summary>
    Private Sub ShowTamUng()
        lstTU = New bit2QTrTamUng
        fLAN = 0
        If GridQuaTrinh.Row >= GridQuaTrinh.Rows.Fixed AndAlso GridQuaTrinh.Cols.Contains("LAN") Then
            fLAN = CIntDef(GridQuaTrinh(GridQuaTrinh.Row, "LAN"), 0)
        End If
        If fLAN > 0 Then lstTU.Load(fLAN)
        dtNgay.Value = If(fLAN > 0, CObj(lstTU.NGAY_TU), DBNull.Value)
        txtTamUng.Text = If(fLAN > 0, lstTU.TIEN_VN.ToString(), "")
        txtLyDo.Text = If(fLAN > 0, lstTU.GHI_CHU, "")
    End Sub

    ''' <summary>New needs a picked person; delete an advance; save an edit in progress.</summary>
    Private Sub SetButtons()
        Dim editing As Boolean = fEDIT_MODE = 21 OrElse fEDIT_MODE = 31
        SetEnabled(Not editing AndAlso m_ID_DT > 0, ToolItemNew)
        SetEnabled(Not editing AndAlso fLAN > 0, ToolItemDelete)
        SetEnabled(m_ID_DT > 0, ToolItemSave)
        SetEnabled(Not editing, TreeDonVi, GridTamUng, GridQuaTrinh)
    End Sub

    ''' <summary>A new advance: blank boxes on the detail tab, dated today.</summary>
    Private Sub ToolItemNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolItemNew.Click
        fEDIT_MODE = 21
        fLAN = 0
        dtNgay.Value = Now.Date
        txtTamUng.Text = ""
        txtLyDo.Text = ""
        tbQuaTrinh.SelectedTab = tpHoSo
        SetButtons()
    End Sub

    ''' <summary>Shows the list again and leaves an edit in progress.</summary>
    Private Sub ToolItemRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolItemRefresh.Click
        LoadTamUng()
    End Sub

    Private Sub stButtonClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles stButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>Checks the date and the amount, then adds (new) or updates (picked) the advance and lists them again.</summary>
    Private Sub ToolItemSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolItemSave.Click
        If m_ID_DT <= 0 Then Exit Sub
        If IsDBNull(dtNgay.Value) OrElse dtNgay.Value Is Nothing Then
            Fx.Alert("Chưa nhập ngày tạm ứng.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
        If Not IsNumeric(txtTamUng.Text) Then
            Fx.Alert("Số tiền tạm ứng không hợp lệ.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
        lstTU = New bit2QTrTamUng
        If fEDIT_MODE <> 21 AndAlso fLAN > 0 Then lstTU.Load(fLAN)
        lstTU.ID_DT = m_ID_DT
        lstTU.NGAY_TU = CDate(dtNgay.Value)
        lstTU.TIEN_VN = CDbl(txtTamUng.Text)
        lstTU.GHI_CHU = txtLyDo.Text
        If fEDIT_MODE <> 21 AndAlso fLAN > 0 Then
            lstTU.Update()
        Else
            lstTU.Insert()
        End If
        LoadTamUng()
    End Sub

    Private Sub ToolItemDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolItemDelete.Click
        If fLAN <= 0 Then Exit Sub
        If MessageBoxEx.Show("Bạn có chắc chắn muốn xóa lần tạm ứng này ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
        Call New bit2QTrTamUng().Delete(fLAN)
        LoadTamUng()
    End Sub
End Class
