' Event handlers and the error search for the voucher search form. SearchError sums the Tag values
' of the checked option boxes, runs the spCheckAccountingTransactions stored procedure with the
' date range, ID_DV and that sum, and binds the sorted result to FlexGroupData. Function keys are
' routed to the same button handlers as mouse clicks, and only when the target button is visible
' and enabled. When the form is shown, it sets up the combos and dates, then either hides the
' condition panels and runs SearchBiLL when m_ParentCall is set, or binds an empty DataTable.
' Print and Excel export both build a ReportsClass from the filter controls and the grid's current
' data source.
Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem


Partial Public Class TimKiemChungTuForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Class Variables"
#End Region

#Region "Class Functions"

    Public Sub SearchError()

        Try

            ' The check type is the sum of the Tags of the checked boxes, each read with a default
            ' of 0. For example, two checked boxes with Tags 1 and 4 send 5, and nothing checked
            ' sends 0.
            Dim intBIT_LOAI_TK = 0
            If chkBIT_TKDU.Checked Then intBIT_LOAI_TK += (DataHelper.GetValue(chkBIT_TKDU.Tag, 0))
            If chkBIT_CT.Checked Then intBIT_LOAI_TK += (DataHelper.GetValue(chkBIT_CT.Tag, 0))
            If chkBIT_DT.Checked Then intBIT_LOAI_TK += (DataHelper.GetValue(chkBIT_DT.Tag, 0))
            If chkBIT_SP.Checked Then intBIT_LOAI_TK += (DataHelper.GetValue(chkBIT_SP.Tag, 0))
            If chkBIT_KM.Checked Then intBIT_LOAI_TK += (DataHelper.GetValue(chkBIT_KM.Tag, 0))
            If chkBIT_VV.Checked Then intBIT_LOAI_TK += (DataHelper.GetValue(chkBIT_VV.Tag, 0))
            If chkBIT_YTP.Checked Then intBIT_LOAI_TK += (DataHelper.GetValue(chkBIT_YTP.Tag, 0))

            Dim strSQL As String = "spCheckAccountingTransactions"
            Dim listParam As New List(Of DbParameter)
            With listParam
                .Add(New DbParameter("@TU_NGAY", TU_NGAY))
                .Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
                .Add(New DbParameter("@ID_DV", ID_DV))
                .Add(New DbParameter("@BIT_LOAI_TK", intBIT_LOAI_TK))
            End With

            ' Each search replaces m_DataSource, which may come back as Nothing, so every later
            ' use tests for that first.
            m_DataSource = Db.SelectTableSP(strSQL, listParam)

            ' The sort is set on DefaultView, the view a bound DataTable exposes, so the grid
            ' shows rows by date, then voucher type, then number, all ascending.
            If Not m_DataSource Is Nothing Then m_DataSource.DefaultView.Sort = "NGAY_CT,ID_LOAI_CT,SO_CT"

            FlexGroupData.Grid.DataSource = m_DataSource
            ' Column formatting runs after binding, once the grid's columns come from the new
            ' table.
            FlexGroupData.Grid.FormatColumns(ColumnInfo)

            FlexGroupData.AllowFiltering = True
            FlexGroupData.Visible = True

            If Not m_DataSource Is Nothing AndAlso m_DataSource.Rows.Count > 0 Then
                ' lblRecNo.Tag holds the format string, and the row count fills its {0}
                ' placeholder.
                lblRecNo.Text = String.Format(lblRecNo.Tag, m_DataSource.Rows.Count)
                lblRecNo.Visible = True

                FlexGroupData.Grid.AllowEditing = False
                ' The lookup assumes the result has a DIEN_GIAI_LOI column. Any exception raised
                ' anywhere in this block lands in the Catch below.
                FlexGroupData.Grid.AutoSizeCol(FlexGroupData.Grid.Cols("DIEN_GIAI_LOI").Index)
            Else
                lblRecNo.Visible = False
            End If

        Catch ex As Exception
            ' The error is only shown, not rethrown, and the grid keeps whatever was bound before
            ' the failure.
            Dialogs.ThongBao(ex.Message)
        End Try
    End Sub

#End Region

#Region "Handles"

#Region "Class Events"

    ''' <summary>
    ''' Shortcut map: F1 help, F2 print, F7 search, F8 clear, F9 options, F11 maximize toggle, F12
    ''' Excel, Esc close. F3 to F6 and F10 do nothing, and any other key goes to HandleNextTAB.
    ''' IsBusy is cleared after every key.
    ''' </summary>
    Private Sub frmTimKiemChungTu_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F1 Then
            If btnHelp.Visible AndAlso btnHelp.Enabled Then btnHelp_Click(btnHelp, e)

        ElseIf e.KeyCode = Keys.F2 Then
            If btnPrint.Visible AndAlso btnPrint.Enabled Then btnPrint_Click(btnPrint, e)

        ElseIf e.KeyCode = Keys.F3 Then

        ElseIf e.KeyCode = Keys.F4 Then

        ElseIf e.KeyCode = Keys.F5 Then

        ElseIf e.KeyCode = Keys.F6 Then

        ElseIf e.KeyCode = Keys.F7 Then
            If btnSearch.Visible AndAlso btnSearch.Enabled Then btnSearch_Click(btnSearch, e)

        ElseIf e.KeyCode = Keys.F8 Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(btnDelete, e)

        ElseIf e.KeyCode = Keys.F9 Then
            If btnOption.Visible AndAlso btnOption.Enabled Then btnOption_Click(btnOption, e)

        ElseIf e.KeyCode = Keys.F10 Then

        ElseIf e.KeyCode = Keys.F11 Then
            ' Any state other than Normal, including Minimized, goes back to Normal.
            If WindowState = FormWindowState.Normal Then
                WindowState = FormWindowState.Maximized
            Else
                WindowState = FormWindowState.Normal
            End If

        ElseIf e.KeyCode = Keys.F12 Then
            If btnSave.Visible AndAlso btnSave.Enabled Then btnSave_Click(btnSave, e)

        ElseIf e.KeyCode = Keys.Escape Then
            If btnClose.Visible AndAlso btnClose.Enabled Then btnClose_Click(btnClose, e)
        Else
            Dialogs.HandleNextTAB(sender, e)
        End If

        IsBusy = False

    End Sub

    ''' <summary>
    ''' This handler is wired to Shown rather than Load, so it runs once the form is first
    ''' displayed.
    ''' </summary>
    Private Sub frmTimKiemChungTu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        cmbTaiKhoan.SetupDefaultProperties()
        cmbTaiKhoan.UsingBindingSource = True

        cmbTaiKhoanDoiUng.SetupDefaultProperties()
        cmbTaiKhoanDoiUng.UsingBindingSource = True

        cmbTaiKhoan.SelectListMode = eSelectListMode.SharpColumns
        cmbTaiKhoanDoiUng.SelectListMode = eSelectListMode.SharpColumns

        drdSanPham.BIT_LOAI_NL = 540

        cmbKhoanMuc.SetupDefaultProperties()

        cmbVuViec.SetupDefaultProperties()

        cmbYeuToPhi.SetupDefaultProperties()

        cmbNhomDoiTuong.SetupDefaultProperties()

        cmbNhomNguonLuc.SetupDefaultProperties()

        cmbKho.SetupDefaultProperties()
        cmbKho.DataSourceByUserRight = True

        cmbLoaiChungTu.SetupDefaultProperties()

        cmbTienTe.SetupDefaultProperties()
        cmbTienTe.DataSourceWithExtraValue = True

        cmbDonVi.SetupDefaultProperties()
        cmbDonVi.DataSourceType = DonViClass.LoadingEnum.TatCa
        ' The unit list is loaded only if the combo has no data source yet.
        If cmbDonVi.DataSource Is Nothing Then
            cmbDonVi.LoadDataSource(DonViClass.LoadingEnum.TatCa)
        End If
        ' ID_DV defaults to the session unit only when nothing is selected and the form was not
        ' opened by a parent call.
        If cmbDonVi.SelectedIndex < 0 And Not m_ParentCall Then ID_DV = SessionHelper.ID_DV

        'keep structure
        FlexGroupData.Grid.Rows.Count = FlexGroupData.Grid.Rows.Fixed

        ' ShowDate fills the two date pickers, and the search buttons store the chosen range back
        ' through SaveDate.
        KyBaoCao.ShowDate(c1dTU_NGAY, c1dDEN_NGAY)
        c1dTU_NGAY.Focus()

        ' A parent call hides the condition panels and searches at once. Otherwise an empty
        ' DataTable is bound, so the print and Excel checks for Nothing pass on an empty grid.
        If m_ParentCall Then
            TableLayoutPanelErrorConditional.Visible = False
            btnShowHideConditional.Visible = False

            If FlexGroupData.Grid.Rows.Count > FlexGroupData.Grid.Rows.Fixed Then
                TableLayoutPanelSearchConditional.Visible = False
            Else
                TableLayoutPanelSearchConditional.Visible = False
            End If

            SearchBiLL()

        Else
            FlexGroupData.Grid.DataSource = New DataTable
        End If

        IsBusy = False
    End Sub

    Private Sub frmForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing asks for confirmation only while adding or updating, and any answer other than
        ' Yes cancels the close.
        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
            If Dialogs.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft) <> DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Focus goes back to the owner form, when there is one.
        If Owner IsNot Nothing Then Owner.Activate()
    End Sub

#End Region

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ActionHelp()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        If FlexGroupData.Grid.DataSource Is Nothing Then
            Dialogs.ThongBao("Dữ liệu không xác định.")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim myReports As New ReportsClass
        myReports.ReferenceForm = Me

        myReports.NOI_TE = cmbTienTe.NOI_TE
        ' For a non-local currency, the second column names get an "_NT" suffix. For example, a
        ' LeftColumn of X gives a LeftColumn2 of X_NT.
        If myReports.NOI_TE = False Then
            myReports.LeftColumn2 = myReports.LeftColumn & "_" & "NT"
            myReports.RightColumn2 = myReports.RightColumn & "_" & "NT"
        End If

        myReports.varMA_TK = MA_TK
        myReports.varID_DT = drdDoiTuong.ID
        myReports.varID_SP = drdSanPham.ID
        myReports.varID_KM = cmbKhoanMuc.SelectedValue
        myReports.varID_VV = cmbVuViec.SelectedValue

        myReports.varTU_NGAY = c1dTU_NGAY.Value
        myReports.varDEN_NGAY = c1dDEN_NGAY.Value

        myReports.DefinitionFile = String.Empty

        myReports.Title = Me.Text
        ' The report name comes from the form caption, passed through ToUnSignString and then
        ' GetPascalCaseName.
        myReports.Name = Me.Text.ToUnSignString.GetPascalCaseName

        myReports.ReportSourceSet = FlexGroupData.Grid.DataSource
        myReports.ColumnInfo = FlexGroupData.Grid.GetColumnInfo()

        myReports.ShowPreview(Me)

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' Pending edits are committed first, so TU_NGAY and DEN_NGAY hold the latest values before
        ' the dates are saved and the search runs.
        Dialogs.EndCurrentEdit(Me)
        KyBaoCao.SaveDate(TU_NGAY, DEN_NGAY)
        SearchBiLL()
        IsBusy = False

    End Sub

    Private Sub btnSearch2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch2.Click

        Dialogs.EndCurrentEdit(Me)
        KyBaoCao.SaveDate(TU_NGAY, DEN_NGAY)
        ' Same sequence as btnSearch_Click, but it runs the error check instead of SearchBiLL.
        SearchError()
        IsBusy = False

    End Sub

    ''' <summary>
    ''' Resets every filter control. The amount bounds get DBNull rather than 0, which leaves them
    ''' empty.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        drdDoiTuong.Text = String.Empty
        cmbKho.SelectedIndex = -1
        cmbKhoanMuc.SelectedIndex = -1
        drdSanPham.Text = String.Empty
        cmbTaiKhoan.Text = String.Empty
        cmbTaiKhoanDoiUng.Text = String.Empty
        cmbVuViec.SelectedIndex = -1
        cmbLoaiChungTu.SelectedIndex = -1

        cmbLoaiChungTu.SelectedIndex = -1
        txtONG_BA.Value = String.Empty
        txtSO_CT.Value = String.Empty
        cmbLoaiChungTu.Focus()

        c1nTIEN_MIN.Value = DBNull.Value
        c1nTIEN_MAX.Value = DBNull.Value
        chkNULL_CP.Checked = False
        chkNULL_DA.Checked = False
        chkNULL_DT.Checked = False
        chkNULL_KHO.Checked = False
        chkNULL_NL.Checked = False

    End Sub

    Private Sub btnOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOption.Click
    End Sub

    ''' <summary>
    ''' Same setup as printing, but NOI_TE is fixed to False and the output goes to SaveExcel
    ''' instead of a preview.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If FlexGroupData.Grid.DataSource Is Nothing Then
            Dialogs.ThongBao("Dữ liệu không xác định.")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim myReports As New ReportsClass
        myReports.ReferenceForm = Me

        myReports.NOI_TE = False
        myReports.LeftColumn2 = "_" & "NT"

        myReports.varMA_TK = MA_TK
        myReports.varID_DT = drdDoiTuong.ID
        myReports.varID_SP = drdSanPham.ID
        myReports.varID_KM = cmbKhoanMuc.SelectedValue
        myReports.varID_VV = cmbVuViec.SelectedValue

        myReports.varTU_NGAY = c1dTU_NGAY.Value
        myReports.varDEN_NGAY = c1dDEN_NGAY.Value

        myReports.DefinitionFile = String.Empty

        myReports.Title = Me.Text
        myReports.Name = Me.Text.ToUnSignString.GetPascalCaseName

        myReports.ReportSourceSet = FlexGroupData.Grid.DataSource
        myReports.ColumnInfo = FlexGroupData.Grid.GetColumnInfo()

        myReports.SaveExcel()

        Me.Cursor = Cursors.Default

    End Sub

    'Tiện ích cho format excel
    Private Sub btnSaveGrid_Click(sender As Object, e As EventArgs) Handles btnSaveGrid.Click
        Try
            If FlexGroupData.Grid.DataSource IsNot Nothing Then
                Me.Cursor = Cursors.WaitCursor
                ' The file name comes from the caption through GetPascalCaseName only, without the
                ' ToUnSignString step used for reports.
                FlexGroupData.Grid.SaveToExcel(Me.Text.GetPascalCaseName)
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message)
        Finally
            ' The Finally block resets the cursor on the error path as well.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub drdLoHang_ModalButtonClick(sender As Object, e As EventArgs) Handles drdLoHang.ModalButtonClick
        ' Opens the lot picker over m_dtLO with the columns ID_LO and SO_LO, matching on SO_LO
        ' with no starting value.
        SelectListLoHang(Me, sender, m_dtLO, "ID_LO;SO_LO", "SO_LO", Nothing)
    End Sub

    Private Sub drdLoHang_Validated(sender As Object, e As EventArgs) Handles drdLoHang.Validated
        ' Late-bound access on sender. An emptied lot box resets its Tag to 0.
        If sender.Value.ToString = "" Then
            sender.Tag = 0
        End If
    End Sub

    Private Sub drdLoHang_Validating(sender As Object, e As CancelEventArgs) Handles drdLoHang.Validating
        ' Typed text is passed to the lot picker as the value to look up. An empty box skips the
        ' lookup and is handled by drdLoHang_Validated.
        If sender.Value.ToString <> "" Then
            SelectListLoHang(Me, sender, m_dtLO, "ID_LO;SO_LO", "SO_LO", sender.Value)
        End If
    End Sub

#End Region

End Class
