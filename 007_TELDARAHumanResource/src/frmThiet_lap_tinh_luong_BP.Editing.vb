' Sets up the salary formulas for each department, for the current unit and pay period. Selecting
' a tree node records the department id, its parent id and a department list string, then loads
' formulas by precedence: first the unit-wide record (department 0), then the parent's record,
' then the department's own. The add handler applies the same precedence to block editing, and
' SetEditMode switches the buttons. GetDataFromForm builds the record from those stored ids and
' the eighteen formula boxes, so a department must be selected first.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem

Partial Public Class frmThiet_lap_tinh_luong_BP
    Inherits CoreLib.FormBase16

    ''' <summary>
    ''' Each handler here replaces this with a new instance. After GetDataFromForm it holds the
    ''' record filled from the form.
    ''' </summary>
    Private _congThuc As bit2CongThucLuongBP
    Private _idBoPhan As Integer
    ''' <summary>
    ''' Stays 0 when nothing is selected. When it is above 0, the parent's formula record is checked
    ''' before the department's own.
    ''' </summary>
    Private _idBoPhanCha As Integer
    ''' <summary>
    ''' Read from the same column as the department id, with Nz turning a null into 0. The selected
    ''' id is then passed to RemoveItem so the stored list excludes it.
    ''' </summary>
    Private _danhSachBoPhan As String
    Private _arrBoPhan As String()

    Private Sub tvwBoPhan_AfterSelect(sender As Object, e As TreeViewEventArgs)
        If tvwBoPhan.SelectedItem IsNot Nothing Then
            lblBoPhan.Text = GetString(585136) & tvwBoPhan.SelectedItem(GetString(47672))
            _idBoPhanCha = CInt(tvwBoPhan.SelectedItem(GetString(50660)))
            _idBoPhan = CInt(tvwBoPhan.SelectedItem(GetString(13638)))
            _danhSachBoPhan = CStr(Nz(tvwBoPhan.SelectedItem(GetString(13638)), 0))

            If _danhSachBoPhan <> "" Then
                _arrBoPhan = Split(_danhSachBoPhan, GetString(42002))
                _danhSachBoPhan = CStr(RemoveItem(_danhSachBoPhan, GetString(42002), CStr(_idBoPhan)))
            End If
        Else
            _idBoPhan = 0
            _idBoPhanCha = 0
            lblBoPhan.Text = GetString(587308)
            _danhSachBoPhan = ""
        End If

        ' Precedence example: if a unit-wide record exists, it loads whatever node is selected and
        ' a notice is shown. Otherwise, with parent 5 holding a record, parent 5 loads. Failing
        ' that, the selected department loads.
        _congThuc = New bit2CongThucLuongBP

        If _congThuc.Exist(0, Globals.IdDonVi, Globals.KyLuong) Then
            LoadCongThuc(0, Globals.IdDonVi, Globals.KyLuong)
            lblThongBao.Text = GetString(587342)
        ElseIf _idBoPhanCha > 0 Then
            If _congThuc.Exist(_idBoPhanCha, Globals.IdDonVi, Globals.KyLuong) Then
                LoadCongThuc(_idBoPhanCha, Globals.IdDonVi, Globals.KyLuong)
            Else
                LoadCongThuc(_idBoPhan, Globals.IdDonVi, Globals.KyLuong)
            End If
        Else
            ' With no parent this loads the selected department, or department 0 when nothing is
            ' selected.
            LoadCongThuc(_idBoPhan, Globals.IdDonVi, Globals.KyLuong)
        End If
    End Sub

    ''' <summary>
    ''' Add and Edit are enabled exactly when Save and Cancel are disabled, so an edit can only be
    ''' ended by saving or cancelling.
    ''' </summary>
    Private Sub SetEditMode(isEdit As Boolean)
        If isEdit Then
            btnAdd.Enabled = False
            btnEdit.Enabled = False
            btnSave.Enabled = True
            btnCancel.Enabled = True
        Else
            btnAdd.Enabled = True
            btnEdit.Enabled = True
            btnSave.Enabled = False
            btnCancel.Enabled = False
        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs)
        _congThuc = New bit2CongThucLuongBP

        ' A unit-wide record blocks adding for any department. The tree selection is cleared so
        ' that no department stays targeted.
        If _congThuc.Exist(0, Globals.IdDonVi, Globals.KyLuong) Then
            MessageBoxEx.Show(GetString(587404), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            tvwBoPhan.SelectedNode = Nothing
            tvwBoPhan.Focus()
            SetEditMode(False)
        ElseIf _congThuc.Exist(_idBoPhanCha, Globals.IdDonVi, Globals.KyLuong) Then
            MessageBoxEx.Show(GetString(587498), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            tvwBoPhan.Focus()
            ' Moves the selection to the parent's node, found by id among the tree nodes, so the
            ' user lands on the record that governs this department.
            tvwBoPhan.SelectedNode = DirectCast(tvwBoPhan, TELDARA.Controls.TreeViewControl).SearchNode(_idBoPhanCha, tvwBoPhan.Nodes, Nothing)
            SetEditMode(False)
        Else
            SetEditMode(True)
            txtCongThuc01.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Formula boxes that are blank after trimming leave their property untouched. Filled ones are
    ''' stored in the form ConvertFormula returns.
    ''' </summary>
    Private Sub GetDataFromForm()
        Dim applyInfo As bit2CongThucLuongBP

        _congThuc = New bit2CongThucLuongBP
        applyInfo = _congThuc

        applyInfo.IdBoPhan = _idBoPhan
        applyInfo.KyLuong = Globals.KyLuong
        applyInfo.IdDonVi = Globals.IdDonVi

        If Trim(txtCongThuc01.Text) <> "" Then applyInfo.CongThuc01 = ConvertFormula(txtCongThuc01.Text)
        If Trim(txtCongThuc02.Text) <> "" Then applyInfo.CongThuc02 = ConvertFormula(txtCongThuc02.Text)
        If Trim(txtCongThuc03.Text) <> "" Then applyInfo.CongThuc03 = ConvertFormula(txtCongThuc03.Text)
        If Trim(txtCongThuc04.Text) <> "" Then applyInfo.CongThuc04 = ConvertFormula(txtCongThuc04.Text)
        If Trim(txtCongThuc05.Text) <> "" Then applyInfo.CongThuc05 = ConvertFormula(txtCongThuc05.Text)
        If Trim(txtCongThuc06.Text) <> "" Then applyInfo.CongThuc06 = ConvertFormula(txtCongThuc06.Text)
        If Trim(txtCongThuc07.Text) <> "" Then applyInfo.CongThuc07 = ConvertFormula(txtCongThuc07.Text)
        If Trim(txtCongThuc08.Text) <> "" Then applyInfo.CongThuc08 = ConvertFormula(txtCongThuc08.Text)
        If Trim(txtCongThuc09.Text) <> "" Then applyInfo.CongThuc09 = ConvertFormula(txtCongThuc09.Text)
        If Trim(txtCongThuc10.Text) <> "" Then applyInfo.CongThuc10 = ConvertFormula(txtCongThuc10.Text)
        If Trim(txtCongThuc11.Text) <> "" Then applyInfo.CongThuc11 = ConvertFormula(txtCongThuc11.Text)
        If Trim(txtCongThuc12.Text) <> "" Then applyInfo.CongThuc12 = ConvertFormula(txtCongThuc12.Text)
        If Trim(txtCongThuc13.Text) <> "" Then applyInfo.CongThuc13 = ConvertFormula(txtCongThuc13.Text)
        If Trim(txtCongThuc14.Text) <> "" Then applyInfo.CongThuc14 = ConvertFormula(txtCongThuc14.Text)
        If Trim(txtCongThuc15.Text) <> "" Then applyInfo.CongThuc15 = ConvertFormula(txtCongThuc15.Text)
        If Trim(txtCongThuc16.Text) <> "" Then applyInfo.CongThuc16 = ConvertFormula(txtCongThuc16.Text)
        If Trim(txtCongThuc17.Text) <> "" Then applyInfo.CongThuc17 = ConvertFormula(txtCongThuc17.Text)
        If Trim(txtCongThuc18.Text) <> "" Then applyInfo.CongThuc18 = ConvertFormula(txtCongThuc18.Text)

        applyInfo.DanhSachBoPhan = Trim(_danhSachBoPhan)

        ' This clears only the local alias. _congThuc still refers to the filled record.
        applyInfo = Nothing
    End Sub
End Class
