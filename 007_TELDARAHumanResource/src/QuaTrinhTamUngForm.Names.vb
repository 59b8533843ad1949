''' <summary>
''' QuaTrinhTamUngForm's loading, showing and saving of advances, written from the other history
''' forms for the pieces that stay out (.3/.4, written with obfuscated names): the staff of the picked
''' department, the picked person's advances (DT_QTTAMUNG through bit2QTrTamUng), and add, save,
''' delete, cancel and close on the toolbar.
''' </summary>
Partial Public Class QuaTrinhTamUngForm
    Private Sub QuaTrinhTamUngForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        LoadBoPhan(sender, e)
    End Sub

    ''' <summary>The staff of the picked department.</summary>
    Private Sub TreeViewControl1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeViewControl1.AfterSelect
        ' Each department node carries its row in Tag; its key is the column the tree was built on.
        Dim bp As DataRow = If(e.Node Is Nothing, Nothing, TryCast(e.Node.Tag, DataRow))
        m_ID_BP = 0
        If bp IsNot Nothing Then m_ID_BP = CIntDef(bp(If(bp.Table.Columns.Contains("Key"), "Key", "ID_BP")), 0)
        lblPBan.Text = If(e.Node Is Nothing, "", e.Node.Text)
        grNhanVien.DataSource = m_ThongTinNhanSu.LoadDanhSach(SessionHelper.ID_DV, m_ID_BP)
        grNhanVien.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        LoadTamUng()
    End Sub

    Private Sub grNhanVien_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grNhanVien.AfterRowColChange
        If e.OldRange.TopRow = e.NewRange.TopRow Then Exit Sub
        LoadTamUng()
    End Sub

    ''' <summary>The advances of the person under the staff list's cursor (none when no one is picked).</summary>
    Private Sub LoadTamUng()
        m_ID_DT = 0
        lblNV.Text = ""
        If grNhanVien.Row >= grNhanVien.Rows.Fixed AndAlso grNhanVien.Cols.Contains("ID_DT") Then
            m_ID_DT = CIntDef(grNhanVien(grNhanVien.Row, "ID_DT"), 0)
            If grNhanVien.Cols.Contains("HO_TEN") Then lblNV.Text = CStrSafe(grNhanVien(grNhanVien.Row, "HO_TEN"))
        End If
        m_dtTable = New bit2QTrTamUng().LoadID_QTTU(m_ID_DT)
        GridTamUng.DataSource = m_dtTable
        GridTamUng.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        fEDIT_MODE = 0
        ShowTamUng()
        SetButtons()
    End Sub

    Private Sub GridTamUng_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles GridTamUng.AfterRowColChange
        If fEDIT_MODE = 0 Then ShowTamUng()
    End Sub

    ''' <summary>Shows the advance under the list's cursor in the edit boxes (blank when none).</summary>
    Private Sub ShowTamUng()
        lstTU = New bit2QTrTamUng
        fLAN = 0
        If GridTamUng.Row >= GridTamUng.Rows.Fixed AndAlso GridTamUng.Cols.Contains("LAN") Then
            fLAN = CIntDef(GridTamUng(GridTamUng.Row, "LAN"), 0)
        End If
        If fLAN > 0 Then lstTU.Load(fLAN)
        C1DateNGAY_TU.Value = If(fLAN > 0, CObj(lstTU.NGAY_TU), DBNull.Value)
        RptUSD.Checked = fLAN > 0 AndAlso lstTU.LOAI_TIEN
        RptVND.Checked = Not RptUSD.Checked
        txtNT.Text = If(fLAN > 0, lstTU.TIEN_NT.ToString(), "")
        txtTY_GIA.Text = If(fLAN > 0, lstTU.TY_GIA.ToString(), "")
        txtVN.Text = If(fLAN > 0, lstTU.TIEN_VN.ToString(), "")
        txtQDoi.Text = If(fLAN > 0, lstTU.MUC_LUONG.ToString(), "")
    End Sub

    ''' <summary>Add needs a picked person; edit and delete an advance; save and cancel an edit.</summary>
    Private Sub SetButtons()
        Dim editing As Boolean = fEDIT_MODE = 21 OrElse fEDIT_MODE = 31
        SetEnabled(Not editing AndAlso m_ID_DT > 0, ToolItemNew)
        SetEnabled(Not editing AndAlso fLAN > 0, btnEdit, ToolItemDelete)
        SetEnabled(editing, ToolItemSave, btnCancel)
        SetEnabled(Not editing, TreeViewControl1, grNhanVien, GridTamUng)
    End Sub

    Private Sub ToolItemNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolItemNew.Click
        fEDIT_MODE = 21
        fLAN = 0
        C1DateNGAY_TU.Value = Now.Date
        RptVND.Checked = True
        txtNT.Text = ""
        txtTY_GIA.Text = ""
        txtVN.Text = ""
        txtQDoi.Text = ""
        SetButtons()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        fEDIT_MODE = 31
        SetButtons()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        LoadTamUng()
    End Sub

    Private Sub stButtonClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles stButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>Checks the date and the amount, then adds or updates the advance and lists them again.</summary>
    Private Sub ToolItemSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolItemSave.Click
        If IsDBNull(C1DateNGAY_TU.Value) OrElse C1DateNGAY_TU.Value Is Nothing Then
            Fx.Alert("Chưa nhập ngày tạm ứng.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
        If Not IsNumeric(txtVN.Text) Then
            Fx.Alert("Số tiền tạm ứng không hợp lệ.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
        lstTU = New bit2QTrTamUng
        lstTU.ID_DT = m_ID_DT
        lstTU.LAN = fLAN
        lstTU.LOAI_TIEN = RptUSD.Checked
        lstTU.NGAY_TU = CDate(C1DateNGAY_TU.Value)
        lstTU.TIEN_NT = If(IsNumeric(txtNT.Text), CDbl(txtNT.Text), 0)
        lstTU.TY_GIA = If(IsNumeric(txtTY_GIA.Text), CDbl(txtTY_GIA.Text), 0)
        lstTU.TIEN_VN = CDbl(txtVN.Text)
        lstTU.MUC_LUONG = If(IsNumeric(txtQDoi.Text), CDbl(txtQDoi.Text), 0)
        If fEDIT_MODE = 31 AndAlso fLAN > 0 Then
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
