' Lets the user edit a tax-calculation sheet: a header record plus a grid of linked detail rows,
' and saves or deletes them. LoadBangTinhThueThuNhap fills the controls from
' bar2NhanSuBangTinhThueThuNhap and binds dtNhomBangLuong to grdChiTiet. ActionSave copies the
' controls back, writes the header, then pushes only the changed grid rows through DataProvider
' and reloads. The grid handlers limit edits to two columns, validate one of them against
' dtBangLuong, and mark rows with Ctrl+F8.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports TELDARA.LogManager

Partial Public Class BangTinhThueThuNhapForm
    Inherits DetailFormBase

    ''' <summary>
    ''' Header record shared by load, save and delete; its RowID being 0 means the sheet has never
    ''' been inserted.
    ''' </summary>
    Private bar2NhanSuBangTinhThueThuNhap As bit2NhanSuBangTinhThueThuNhap
    Private bar2NhanSuBangTinhThueThuNhapNhomBangLuong As bit2NhanSuBangTinhThueThuNhapNhomBangLuong
    ''' <summary>
    ''' Detail rows bound to grdChiTiet; ActionSave reads its row states to decide what to send.
    ''' </summary>
    Private dtNhomBangLuong As DataTable
    Private dtBangLuong As DataTable

#Region " Action "

    ''' <summary>
    ''' Only the two columns 46620 and 45774 stay editable in add or edit mode. Every other column
    ''' is locked, and outside those modes the whole grid is read-only.
    ''' </summary>
    Public Overrides Function ActionSetFormState(ByVal _ActionState As Integer) As Boolean
        If _ActionState = FormActionState.AddNew Or _ActionState = FormActionState.Edit Then
            Me.grdChiTiet.AllowEditing = True
            Me.grdChiTiet.AllowAddNew = True
            For i As Integer = 0 To Me.grdChiTiet.Cols.Count - 1
                If Me.grdChiTiet.Cols(i).Name = NCyy2qI1hLVcdZBFSyA(46620) Or Me.grdChiTiet.Cols(i).Name = NCyy2qI1hLVcdZBFSyA(45774) Then
                    Me.grdChiTiet.Cols(i).AllowEditing = True
                Else
                    Me.grdChiTiet.Cols(i).AllowEditing = False
                End If
            Next
        Else
            Me.grdChiTiet.AllowEditing = False
            Me.grdChiTiet.AllowAddNew = False
        End If
        Return MyBase.ActionSetFormState(_ActionState)
    End Function

    Public Overrides Function ActionSave() As Boolean
        Dim dtChanges As DataTable
        Dim dr0 As DataRow

        Me.bar2NhanSuBangTinhThueThuNhap.SoBangTinh = Me.txtSoBangTinh.Text
        Me.bar2NhanSuBangTinhThueThuNhap.TenBangTinh = Me.txtTenBangTinh.Text
        Me.bar2NhanSuBangTinhThueThuNhap.NgayLap = CDate(Me.dtpNgayLap.Value)
        Me.bar2NhanSuBangTinhThueThuNhap.ThangNam = CDate(Me.dtpThangNam.Value)
        Me.bar2NhanSuBangTinhThueThuNhap.DenNgay = CDate(Me.dtpDenNgay.Value)
        Me.bar2NhanSuBangTinhThueThuNhap.LoaiDuLieu = CInt(Me.nudLoaiDuLieu.Value)
        Me.bar2NhanSuBangTinhThueThuNhap.MaNhomLuong = CInt(Me.cboNhomLuong.SelectedValue)
        Me.bar2NhanSuBangTinhThueThuNhap.MaBoPhan = Me.txtMaBoPhan.Text
        Me.bar2NhanSuBangTinhThueThuNhap.NguoiLap = Me.txtNguoiLap.Text
        Me.bar2NhanSuBangTinhThueThuNhap.GhiChu = Me.txtGhiChu.Text
        Me.bar2NhanSuBangTinhThueThuNhap.HopDong = Me.txtHopDong.Text

        ' A RowID of 0 means a new sheet, so Insert is called; otherwise the existing record is
        ' updated.
        If Me.bar2NhanSuBangTinhThueThuNhap.RowID = 0 Then
            Me.bar2NhanSuBangTinhThueThuNhap.Insert()
        Else
            Me.bar2NhanSuBangTinhThueThuNhap.Update()
        End If

        Try
            ' Commits the cell editor and the binding so the last typed value is part of the table
            ' before its row states are read.
            Me.grdChiTiet.FinishEditing()
            Me.BindingContext(Me.dtNhomBangLuong).EndCurrentEdit()

            ' Runs backwards because Delete on a row that was only added removes it from Rows,
            ' which would shift later indices in a forward loop.
            For i As Integer = Me.dtNhomBangLuong.Rows.Count - 1 To 0 Step -1
                dr0 = Me.dtNhomBangLuong.Rows(i)
                If dr0.RowState = DataRowState.Unchanged Or dr0.RowState = DataRowState.Deleted Then Continue For

                ' A row whose 45304 value comes back as 0 is dropped. Other new or changed rows
                ' with no 45324 link get the header's RowID.
                If ObjectAndString.NullToDefault(dr0(NCyy2qI1hLVcdZBFSyA(45304)), 0) = 0 Then
                    dr0.Delete()
                ElseIf IsDBNull(dr0(NCyy2qI1hLVcdZBFSyA(45324))) Then
                    dr0(NCyy2qI1hLVcdZBFSyA(45324)) = Me.bar2NhanSuBangTinhThueThuNhap.RowID
                End If
            Next

            ' GetChanges returns Nothing when no row changed, so nothing is sent and no reload
            ' happens.
            dtChanges = CType(Me.dtNhomBangLuong.GetChanges(), DataTable)
            If dtChanges IsNot Nothing Then
                Call DataProvider.UpdateTable(NCyy2qI1hLVcdZBFSyA(48306), dtChanges, Nothing)
                Me.dtNhomBangLuong.AcceptChanges()
                ' Reloads so the grid shows the rows as stored after the update, all in Unchanged
                ' state.
                Call Me.LoadBangTinhThueThuNhap(Me.bar2NhanSuBangTinhThueThuNhap.RowID)
            End If

            Call NotifyMessage.Show(MessageDictionary.UpdateSuccess, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Catch ex As Exception
            Call NotifyMessage.Show(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Call LogManager.LogManager.WriteLog(MessageDictionary.UpdateError & ex.Message, "", "")
            ' On failure the message is shown and logged, and the form keeps its current state.
            Return False
        End Try

        ' Runs only when the detail save succeeded.
        Me.SetFormState(FormActionState.None)

        Return MyBase.ActionSave()
    End Function

    Public Overrides Function ActionDelete() As Boolean
        ' Asks for confirmation using the sheet's number and name. Button2 is the default, so
        ' pressing Enter answers No.
        If MessageBoxEx.Show(String.Format(NCyy2qI1hLVcdZBFSyA(45426), bar2NhanSuBangTinhThueThuNhap.SoBangTinh, bar2NhanSuBangTinhThueThuNhap.TenBangTinh), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            bar2NhanSuBangTinhThueThuNhap.Delete(0)
            Call Me.ResetForm()
            Return MyBase.ActionDelete()
        End If

        Return False
    End Function
#End Region

    ''' <summary>
    ''' A rowID of 0 clears the header instead of loading it, which leaves an empty form for a new
    ''' sheet.
    ''' </summary>
    Private Sub LoadBangTinhThueThuNhap(rowID As Integer)
        Me.Cursor = Cursors.WaitCursor

        If rowID <> 0 Then
            bar2NhanSuBangTinhThueThuNhap.Load(rowID)
        Else
            bar2NhanSuBangTinhThueThuNhap.Clear()
        End If

        With bar2NhanSuBangTinhThueThuNhap
            Me.txtSoBangTinh.Text = .SoBangTinh
            Me.txtTenBangTinh.Text = .TenBangTinh
            Me.dtpThangNam.Value = .ThangNam
        End With

        ' A missing month, or a year of 1900 or earlier, becomes the first day of the current
        ' month.
        If Me.dtpThangNam.ValueIsDbNull OrElse CDate(Me.dtpThangNam.Value).Year <= 1900 Then
            Me.dtpThangNam.Value = New Date(Date.Now.Year, Date.Now.Month, 1)
        End If

        ' DenNgay is always derived from the month, never from the stored value. A February month
        ' yields its 28th or 29th.
        Me.dtpDenNgay.Value = DateHelper.GetLastDayOfMonth(CDate(Me.dtpThangNam.Value))

        With bar2NhanSuBangTinhThueThuNhap
            Me.dtpNgayLap.Value = .NgayLap
            Me.nudLoaiDuLieu.Value = .LoaiDuLieu
            Me.cboNhomLuong.SelectedValue = .MaNhomLuong
            Me.txtMaBoPhan.Text = .MaBoPhan
            Me.txtNguoiLap.Text = .NguoiLap
            Me.txtGhiChu.Text = .GhiChu
            Me.txtHopDong.Text = .HopDong
        End With

        Me.dtNhomBangLuong = CType(Me.bar2NhanSuBangTinhThueThuNhapNhomBangLuong.GetData(bar2NhanSuBangTinhThueThuNhap.RowID), DataTable)
        ' Marks the loaded rows Unchanged so ActionSave skips them unless the user edits them.
        Me.dtNhomBangLuong.AcceptChanges()
        ' Adds the extra editable column 45774 and drops column 45744 before binding, so neither
        ' becomes a stale grid column.
        Me.dtNhomBangLuong.Columns.Add(NCyy2qI1hLVcdZBFSyA(45774))
        Me.dtNhomBangLuong.Columns.Remove(NCyy2qI1hLVcdZBFSyA(45744))

        With Me.grdChiTiet
            ' Columns are generated once from the table; switching generation off afterwards stops
            ' later rebinds from regenerating them.
            .AutoGenerateColumns = True
            .DataSource = Me.dtNhomBangLuong
            .AutoGenerateColumns = False
        End With

        Call Me.SetBangTinhThueThuNhapLayout()

        Me.lblMessage.Text = Me.dtNhomBangLuong.Rows.Count.ToString()
        ' Filling the controls counts as no user change.
        Me.DataChanged = False

        Me.Cursor = Cursors.Default
    End Sub

    Public Sub SetBangTinhThueThuNhapLayout()
        ' An unbound grid takes its saved layout; a bound grid is just sized to its contents.
        If Me.grdChiTiet.DataSource IsNot Nothing Then
            Me.grdChiTiet.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        Else
            Call Me.LoadGridLayout(Me.grdChiTiet, "")
        End If
        Me.grdChiTiet.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
    End Sub

    Private Sub nudLoaiDuLieu_ValueChanged(sender As Object, e As EventArgs)
        ' The salary-group choices depend on the data type, so the combo is refilled whenever the
        ' number changes.
        Call Me.LoadComboNhomLuong(Me.cboNhomLuong, CInt(Me.nudLoaiDuLieu.Value))
    End Sub

    Private Sub grdChiTiet_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+F8 acts only on an existing, non-new row while the form is adding or editing.
        If Me.grdChiTiet.Row < 0 Then Exit Sub
        If Me.grdChiTiet.Rows(Me.grdChiTiet.Row).IsNew Then Exit Sub
        If Me.ActionState <> FormActionState.AddNew AndAlso Me.ActionState <> FormActionState.Edit Then Exit Sub
        If Not e.Control Then Exit Sub
        If e.KeyCode <> Keys.F8 Then Exit Sub

        If MessageBoxEx.Show(NCyy2qI1hLVcdZBFSyA(48394), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            ' Sets 45304 to -1 rather than 0, so the save loop does not drop this row by the zero
            ' rule.
            Me.grdChiTiet.Rows(Me.grdChiTiet.Row)(NCyy2qI1hLVcdZBFSyA(45304)) = -1
            CallByName(sender, NCyy2qI1hLVcdZBFSyA(43720), CallType.Method)
        End If

        Me.grdChiTiet.Refresh()
    End Sub

    Private Sub grdChiTiet_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        Dim dr0 As DataRow
        Dim data As bit2NhanSuBangLuong
        Dim editor As Object
        Dim value As Object

        ' Only edits in column 46620 are checked.
        If Me.grdChiTiet.Cols(e.Col).Name <> NCyy2qI1hLVcdZBFSyA(46620) Then Exit Sub

        data = New bit2NhanSuBangLuong
        editor = CallByName(sender, NCyy2qI1hLVcdZBFSyA(48644), CallType.Get)
        value = CallByName(editor, NCyy2qI1hLVcdZBFSyA(48660), CallType.Get)
        ' The editor's current value is looked up in dtBangLuong, and the value is then written
        ' back into the editor.
        dr0 = data.SelectList(Me, sender, Me.dtBangLuong, NCyy2qI1hLVcdZBFSyA(48494), NCyy2qI1hLVcdZBFSyA(46620), value)
        CallByName(editor, NCyy2qI1hLVcdZBFSyA(48660), CallType.Let, value)

        If dr0 Is Nothing Then
            ' No matching row cancels the edit, so the cell stays in edit mode.
            e.Cancel = True
        End If
    End Sub
End Class
