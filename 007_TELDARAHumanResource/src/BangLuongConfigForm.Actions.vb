' Edits one payroll header record together with a grid of per-employee detail rows.
' ActionLoadSettings fills the unit and department pickers, and ActionLoadData then fills the
' header and the staff table. ActionSave copies the controls into mBangLuong and writes the header
' first. It then writes each changed row of mDtNhanSu, so detail rows without a parent ID take the
' header's ID as it stands after that write. ActionDelete removes the header and then its details.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Partial Public Class BangLuongConfigForm
    Inherits TELDARA.CoreLib.DetailFormBase

    ''' <summary>
    ''' Header record shared by every action; an ID of 0 makes ActionSave insert instead of update.
    ''' </summary>
    Private mBangLuong As bit2NhanSuBangLuong

#Region "BindingProperties"
    Public Property ID_BANG_LUONG As Integer
        Get
            Return mBangLuong.ID
        End Get
        Set(value As Integer)
            mBangLuong.ID = value
        End Set
    End Property

    Public Property ID_DV As Integer
        Get
            Return CInt(cmbDonVi.SelectedValue)
        End Get
        Set(value As Integer)
            cmbDonVi.SelectedValue = value
        End Set
    End Property

    ''' <summary>
    ''' Parent ID of the first row selected in cmbBangLuong; 0 when nothing is selected, the row is
    ''' Nothing or ID_CHA is null.
    ''' </summary>
    Public ReadOnly Property ID_BP As Integer
        Get
            Dim rs As Integer = 0
            If cmbBangLuong.DataSelectList.Length > 0 Then
                Dim r As DataRow = CType(cmbBangLuong.DataSelectList(0), DataRow)
                If r IsNot Nothing Then
                    rs = CInt(NZ(r("ID_CHA"), 0))
                End If
            End If
            Return rs
        End Get
    End Property
#End Region

#Region "Load Form State"
    ''' <summary>
    ''' The unit list is loaded and the session unit selected before cmbBoPhan reads it, so
    ''' departments follow that unit.
    ''' </summary>
    Public Overrides Function ActionLoadSettings() As Boolean
        cmbDonVi.LoadDonVi(DonViClass.LoadingEnum.TheoPhanQuyen)
        cmbDonVi.SelectedValue = cboSession.ID_DV
        cmbBoPhan.ID_DV = CInt(cmbDonVi.SelectedValue)
        pnTruongPhong.MaChucNang = 540
        pnBoPhan.LoadDanhMuc()
        Me.WindowState = FormWindowState.Maximized
        Return MyBase.ActionLoadSettings()
    End Function
    ''' <summary>
    ''' Header first, then the staff rows for the grid.
    ''' </summary>
    Public Overrides Function ActionLoadData() As Boolean
        LoadBangLuong(mBangLuong.ID)
        LoadNhanSuBoPhan()
        Return MyBase.ActionLoadData()
    End Function

    ''' <summary>
    ''' ID 0 loads a blank header.
    ''' </summary>
    Public Overrides Function ActionAdd() As Boolean
        LoadBangLuong(0)
        Return MyBase.ActionAdd()
    End Function
    ''' <summary>
    ''' The state is switched before reloading the current ID, so the reload runs under the
    ''' copy-load state.
    ''' </summary>
    Public Overrides Function ActionCopy() As Boolean
        Me.ActionState = ActionStateEnum.ActionCopyLoad
        LoadBangLuong(mBangLuong.ID)
        Return MyBase.ActionCopy()
    End Function

    ''' <summary>
    ''' The grid is editable only in copy and edit states, and read-only in add and every other
    ''' state.
    ''' </summary>
    Public Overrides Function ActionSetFormState(ByVal _ActionState As Integer) As Boolean
        If _ActionState = ActionStateEnum.ActionCopy Or _ActionState = ActionStateEnum.ActionEdit Then
            grdNhanSuBoPhan.AllowEditing = True
        Else
            grdNhanSuBoPhan.AllowEditing = False
        End If
        Return MyBase.ActionSetFormState(_ActionState)
    End Function

#End Region

#Region "Actions"
    ''' <summary>
    ''' The header write sits outside the Try, so its exceptions reach the caller without the
    ''' message or the log.
    ''' </summary>
    Public Overrides Function ActionSave() As Boolean
        With mBangLuong
            .SoChungTu = txtSoChungTu.Text
            .GhiChu = txtGhiChu.Text
            ' Year and month both come from dtpTuNgay; a March value gives ThangChamCong 3.
            .NamChamCong = CDate(dtpTuNgay.Value).Year
            .ThangChamCong = CDate(dtpTuNgay.Value).Month
            .NgayLap = CDate(dtpNgayLap.Value)
            .NgayChi = CDate(dtpNgayChi.Value)
            .SoNgayCong = CDec(numSoNgayCong.Value)
            .ID_DV = CInt(cmbDonVi.SelectedValue)
            .ID_BP = CInt(cmbBoPhan.EditValue)
            .ChuTruongId = pnTruongPhong.ID
            .DuyetChiId = pnDuyetChi.ID
            .TinhLuongId = pnTinhLuong.ID
            .ID_LOAI_BANG_LUONG = cmbLoaiBangLuong.ID
            .STT = CInt(numSTT.Value)
            If .ID = 0 Then
                .Insert()
            Else
                .Update()
            End If
        End With

        Dim dt As DataTable
        Try
            grdNhanSuBoPhan.RemoveFormat()
            ' Commits a pending cell edit so GetChanges includes it.
            Me.BindingContext(mDtNhanSu).EndCurrentEdit()
            ' GetChanges is Nothing when no row changed; saving then skips the loop and the
            ' reload, but still reports success.
            dt = mDtNhanSu.GetChanges()
            If dt IsNot Nothing Then
                For row As Integer = dt.Rows.Count - 1 To 0 Step -1
                    ' Deleted rows are skipped and not written.
                    If dt.Rows(row).RowState = DataRowState.Unchanged Or dt.Rows(row).RowState = DataRowState.Deleted Then
                        Continue For
                    End If
                    Dim chiTiet As New bit2NhanSuBangLuongChiTiet
                    chiTiet.LoadDataRow(dt.Rows(row))
                    ' An existing row whose NhanSu is null or 0 is deleted, while a new row with
                    ' NhanSu 0 still reaches the insert branch.
                    If chiTiet.ID <> 0 AndAlso NZ(dt.Rows(row)("NhanSu"), 0) = 0 Then
                        chiTiet.Delete(0)
                    Else
                        If chiTiet.ID_BANG_LUONG = 0 Then
                            chiTiet.ID_BANG_LUONG = mBangLuong.ID
                        End If
                        If chiTiet.ID = 0 Then
                            chiTiet.Insert()
                        Else
                            chiTiet.Update()
                        End If
                    End If
                Next
                Me.ActionState = ActionStateEnum.ActionAddSaved
                LoadBangLuong(mBangLuong.ID)
            End If
            ShowMessage(ModuleHeader.MsgSaveSuccess, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' None keeps the form open after saving.
            Me.DialogResult = DialogResult.None
        Catch ex As Exception
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Logger.WriteLog(Logger.ErrorTitle & ex.Message, "", "")
        End Try
        Return MyBase.ActionSave()
    End Function

    Public Overrides Function ActionDelete() As Boolean
        ' Default button is Button2, so Enter answers No; No returns False and skips the base
        ' delete.
        Select Case Alert(ModuleHeader.Strings.GetText(6001) & mBangLuong.GhiChu & mBangLuong.SoChungTu, MessageBoxButtons.YesNo, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes
        Case True
            mBangLuong.Delete(0)
            DeleteDanhMucDetail()
        Case Else
            Return False
        End Select
        Return MyBase.ActionDelete()
    End Function

#End Region

#Region "Members & Datatables"

    Private mDtNhanSu As DataTable

#End Region

End Class
