' Handles saving, deleting, printing and loading for a form that edits one income-tax calculation
' header and its grid of detail rows. InitData loads or creates the header through
' mtbl2NhanSuBangTinhThueThuNhap, copies its fields into the controls, fetches the detail table by
' the header ID, binds it to the grid and applies the grid layout. ActionSave prunes and links the
' changed detail rows, sends only those changes to the database, then reloads everything through
' InitData. ActionPrint and ActionApprove open a report window whose parameter is preset to the
' current header ID.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class BangTinhThueThuNhapChiTietForm
    Inherits DetailFormBase
#Region " Private variable "
    ''' <summary>
    ''' Header record. Its ID links detail rows to it, and its SoHieu and TenBang fill the delete
    ''' prompt.
    ''' </summary>
    Private mtbl2NhanSuBangTinhThueThuNhap As bit2NhanSuBangTinhThueThuNhap
    ''' <summary>
    ''' Supplies the detail rows for a given header ID.
    ''' </summary>
    Private mtbl2NhanSuBangTinhThueThuNhapChiTiet As bit2NhanSuBangTinhThueThuNhapChiTiet
    ''' <summary>
    ''' Detail rows bound to the grid. InitData replaces it on each load, and ActionSave reads its
    ''' pending changes.
    ''' </summary>
    Private mtblMauBangLuong As DataTable
#End Region

#Region " Action "
    Public Overrides Function ActionSave() As Boolean
        Dim tblChanges As DataTable
        Try
            ' Commits any cell still being edited so that RowState reflects it before the loop
            ' checks rows.
            Me.grdBangTinhThueThuNhapChiTiet.FinishEditing()
            Me.BindingContext(Me.mtblMauBangLuong).EndCurrentEdit()
            ' Walks backwards because deleting a row in Added state removes it from Rows at once,
            ' which would shift the indexes of later rows in a forward loop.
            For i As Integer = Me.mtblMauBangLuong.Rows.Count - 1 To 0 Step -1
                'Make sure that we do not deali with the unchang data row
                If Me.mtblMauBangLuong.Rows(i).RowState() = DataRowState.Unchanged Or _
                    Me.mtblMauBangLuong.Rows(i).RowState() = DataRowState.Deleted Then Continue For
                With Me.mtblMauBangLuong
                    'Kiem tra va bo cac dong ko co noi dung 
                    If Db.Safe(DirectCast(Me.mtblMauBangLuong.Rows(i), DataRow).Item(ePropertyMauBangLuongBani.IsBold.ToString()), 0) = 0 Then
                        .Rows(i).Delete()                                                       'Bo dong nay luon 
                        Continue For
                    End If
                    If IsDBNull(DirectCast(Me.mtblMauBangLuong.Rows(i), DataRow).Item(BaseReport.Dictionary.eParameterNameBase.ChungTuID.ToString())) Then
                        ' Rows with no ChungTuID get the current header ID, so newly added rows
                        ' are saved under this header.
                        .Rows(i).Item(BaseReport.Dictionary.eParameterNameBase.ChungTuID.ToString()) = Me.mtbl2NhanSuBangTinhThueThuNhap.ID
                    End If
                End With
            Next
            ' GetChanges returns Nothing when no row is added, modified or deleted, so an
            ' unchanged grid skips the database call and the reload.
            tblChanges = Me.mtblMauBangLuong.GetChanges()
            If tblChanges IsNot Nothing Then
                Db.ExecuteProcedure("", tblChanges, Nothing)
                ' Clears the pending states before InitData rebuilds the table from the database,
                ' so the saved changes are not held as still pending.
                Me.mtblMauBangLuong.AcceptChanges()
                Me.InitData(Me.mtbl2NhanSuBangTinhThueThuNhap.ID)
            End If
            MessageBoxUtil.Show(TELDARA.Dictionary.StringId.SaveSuccess, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Catch ex As Exception

            ' Any failure in editing, pruning or the procedure call lands here. The form stays
            ' marked changed and the caller gets False.
            MessageBoxUtil.Show(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogManager.Logger.Write(Environment.NewLine & ex.Message, "", "")
            Return False
        End Try
        ' Runs after the Try only on success, so a failed save keeps the form marked as changed.
        Me.IsChanged = False
        Return Me.IsChanged
    End Function

    Public Overrides Function ActionDelete() As Boolean
        Dim isDeleted As Boolean
        ' The No button is the default, so pressing Enter does not delete. Only Yes deletes the
        ' header, refreshes and runs the base delete.
        If MessageBoxUtil.Show(String.Format(TELDARA.Dictionary.StringId.DeleteConfirm, Me.mtbl2NhanSuBangTinhThueThuNhap.SoHieu, Me.mtbl2NhanSuBangTinhThueThuNhap.TenBang), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
            Me.mtbl2NhanSuBangTinhThueThuNhap.Delete(0)
            Me.RefreshData()
            isDeleted = MyBase.ActionDelete()
        Else
            isDeleted = False
        End If
        Return isDeleted
    End Function

#End Region

#Region " Report "

    Public Overrides Function ActionPrint() As Boolean
        Dim rpt As Report.Common.JReportForm
        Dim parameterKeyValue As String
        Dim cboRptType As ComboBoxControl
        Dim tblData As DataTable
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        rpt = New Report.Common.JReportForm
        rpt.Text = "" & Me.lblTieuDe.Text
        parameterKeyValue = BaseReport.Dictionary.eParameterNameBase.ChungTuID.ToString()
        ' The panel is keyed by the ChungTuID name, so the parameter field is added only if no
        ' field with that key exists.
        If Not rpt.ParameterInputPanel.ContainsKey(parameterKeyValue) Then
            cboRptType = New ComboBoxControl() With {
                .Name = String.Format("", parameterKeyValue, "ID")
            }
            tblData = DirectCast(Me.mtbl2NhanSuBangTinhThueThuNhap.GetBangTinhThueThuNhap(), DataTable)
            cboRptType.SetDataSource(tblData, "", BaseReport.Dictionary.eParameterNameBase.ChungTuID.ToString())
            Dim rptField = New DataField() With {
                .Key = parameterKeyValue,
                .Control = cboRptType,
                .Name = "ID",
                .Caption = BaseReport.Dictionary.GetString(10161),
                .Description = BaseReport.Dictionary.GetString(10097),
                .Value = Me.mtbl2NhanSuBangTinhThueThuNhap.ID,
                .IsSelected = True
            }

            rpt.ParameterInputPanel.Add(rptField.Key, rptField)
        End If
        rpt.Show(Me)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Return MyBase.ActionPrint()
    End Function
    ''' <summary>
    ''' Prepares the same report window and ID parameter as ActionPrint, then returns the base
    ''' approval result.
    ''' </summary>
    Public Overrides Function ActionApprove() As Boolean
        Dim rpt As Report.Common.JReportForm
        Dim parameterKeyValue As String
        Dim cboRptType As ComboBoxControl
        Dim tblData As DataTable
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        rpt = New Report.Common.JReportForm()
        rpt.Text = "" & Me.lblTieuDe.Text
        parameterKeyValue = BaseReport.Dictionary.eParameterNameBase.ChungTuID.ToString()
        If Not rpt.ParameterInputPanel.ContainsKey(parameterKeyValue) Then
            cboRptType = New Controls.ComboBoxControl() With {
                .Name = String.Format("", parameterKeyValue, "ID")
            }
            tblData = DirectCast(Me.mtbl2NhanSuBangTinhThueThuNhap.GetBangTinhThueThuNhap(), DataTable)
            cboRptType.SetDataSource(tblData, "", BaseReport.Dictionary.eParameterNameBase.ChungTuID.ToString())
            Dim rptField = New DataField() With {
                .Key = parameterKeyValue,
                .Control = cboRptType,
                .Name = "ID",
                .Caption = BaseReport.Dictionary.GetString(10161),
                .Description = BaseReport.Dictionary.GetString(10097),
                .Value = Me.mtbl2NhanSuBangTinhThueThuNhap.ID,
                .IsSelected = True
            }

            rpt.ParameterInputPanel.Add(rptField.Key, rptField)
        End If
        rpt.Show(Me)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Return MyBase.ActionApprove()

    End Function

#End Region

#Region " Helper "

    Private Sub InitData(ByVal pIndex As Integer)
        Me.Cursor = Cursors.WaitCursor
        ' A zero index means a new record. AddNew creates the header instead of loading one.
        If pIndex <> 0 Then
            Me.mtbl2NhanSuBangTinhThueThuNhap.Load(pIndex)
        Else
            Me.mtbl2NhanSuBangTinhThueThuNhap.AddNew()
        End If
        Me.txtSoHieu.Text = Me.mtbl2NhanSuBangTinhThueThuNhap.SoHieu
        Me.txtTenBang.Text = Me.mtbl2NhanSuBangTinhThueThuNhap.TenBang
        Me.dtpKyTinhThue.Value = Me.mtbl2NhanSuBangTinhThueThuNhap.KyTinhThue
        ' A null or placeholder period (year 1900 or earlier) becomes the first day of the current
        ' month. For example, a value of 1900-01-01 read in July gives July 1 of the current year.
        If Me.dtpKyTinhThue.ValueIsDbNull OrElse CDate(Me.dtpKyTinhThue.Value).Year <= 1900 Then
            Me.dtpKyTinhThue.Value = New Date(Now.Year, Now.Month, 1)
        End If
        Me.dtpNgayTinh.Value = Me.dtpKyTinhThue.Value
        ' The month spinner follows the period. For example, a period of March 1 sets it to 3.
        Me.numThang.Value = Month(CDate(Me.dtpKyTinhThue.Value))
        Me.cboTrangThai.SelectedValue = Me.mtbl2NhanSuBangTinhThueThuNhap.TrangThai
        Me.txtGhiChu.Text = Me.mtbl2NhanSuBangTinhThueThuNhap.GhiChu
        Me.mtblMauBangLuong = DirectCast(Me.mtbl2NhanSuBangTinhThueThuNhapChiTiet.GetBangTinhThueThuNhapChiTiet(Me.mtbl2NhanSuBangTinhThueThuNhap.ID), DataTable)
        For Each row As DataRow In Me.mtblMauBangLuong.Rows
            If Db.GetValue(Of Integer)(row.Item(""), 0) = 0 Then
                ' Loaded rows are Unchanged, so Delete only marks them and the loop over Rows
                ' keeps working. The AcceptChanges call below then removes them.
                row.Delete()
            End If
        Next
        ' Leaves the table with no pending changes, so the next save sends only the user's edits.
        Me.mtblMauBangLuong.AcceptChanges()
        Me.mtblMauBangLuong.DefaultView.Sort = ""
        With Me.grdBangTinhThueThuNhapChiTiet
            ' Columns are generated from the table once while binding. Generation is then switched
            ' off before the layout code resizes and freezes them.
            .AutoGenerateColumns = True
            .DataSource = Me.mtblMauBangLuong
            .AutoGenerateColumns = False
        End With
        Me.SetBangTinhThueThuNhapChiTietLayout()
        ' Shows the number of rows that remain after the zero-valued rows are removed.
        Me.lblMessage.Text = Me.mtblMauBangLuong.Rows.Count.ToString()
        Me.grpThongTin.Enabled = True
        Me.IsChanged = False
        Me.SetMauBangLuong()
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Setting form From Umthe frm_RPT_Daotao_BangLuong"

    Public Sub SetBangTinhThueThuNhapChiTietLayout()
        'Local grid 
        With Me.grdBangTinhThueThuNhapChiTiet
            If .DataSource IsNot Nothing Then
                ' A bound grid is sized to fit every cell. An unbound grid is set up through
                ' InitGrid instead.
                .AutoSizeColumns(Nothing, CoreLib.AutoSizeModeEnum.AllCells)
            Else
                Me.InitGrid(Me.grdBangTinhThueThuNhapChiTiet, "")
            End If
            .SelectionMode = SelectionModeEnum.[Default]
            .AllowSorting = AllowSortingEnum.None
            ' Freezes every column up to and including the named column, so those columns stay
            ' visible during horizontal scrolling.
            .Cols.Frozen = .Cols("").Index
        End With
    End Sub
#End Region
End Class
