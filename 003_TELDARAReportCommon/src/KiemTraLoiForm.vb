' Checks accounting transactions for errors over a date range and unit, and shows the offending
' rows in a grouped flex grid. ActionLoadSettings stores a flag value in each option check box's
' Tag. SearchError adds up the flags of the checked boxes and sends them, with the dates and unit,
' to spCheckAccountingTransactions, then binds the returned table to the grid. A double-click,
' Enter or the View button calls showDetailForm, which opens either the source voucher or a detail
' ledger report for the selected row. Empty date pickers fall back to the shared reporting period,
' and the search button saves the chosen dates back to that period before searching.
Imports C1.Win.C1Input
Imports C1.Win.C1List
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid

Public Class KiemTraLoiForm
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Reading this property has a side effect: an empty picker is first filled from the shared
    ''' reporting period, so callers always get a date and the control shows it afterwards.
    ''' </summary>
    Public Property TU_NGAY As Date
        Get
            If c1dTU_NGAY.ValueIsDbNull Then
                c1dTU_NGAY.Value = TELDARA.CoreSystem.KyBaoCao.TU_NGAY
            End If
            Return CDate(c1dTU_NGAY.Value)
        End Get
        Set(value As Date)
            c1dTU_NGAY.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Same fallback as TU_NGAY, using the end of the shared reporting period.
    ''' </summary>
    Public Property DEN_NGAY As Date
        Get
            If c1dDEN_NGAY.ValueIsDbNull Then
                c1dDEN_NGAY.Value = TELDARA.CoreSystem.KyBaoCao.DEN_NGAY
            End If
            Return CDate(c1dDEN_NGAY.Value)
        End Get
        Set(value As Date)
            c1dDEN_NGAY.Value = value
        End Set
    End Property
    Public Property ID_DV As Integer
        Get
            ' CInt converts the combo's selected value, so a non-numeric selection throws here;
            ' both callers read it inside a Try.
            Return CInt(cmbDonVi.SelectedValue)
        End Get
        Set(value As Integer)
            cmbDonVi.SelectedValue = value
        End Set
    End Property
    Private m_ParentCall As Boolean = False
    Public Property ParentCall As Boolean   ' them bien nay de kiem tra co phai dc goi boi form to hop bao cao hay ko
        Get
            Return m_ParentCall
        End Get
        Set(value As Boolean)
            m_ParentCall = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the table returned by the last SearchError, the same table that is bound to the grid.
    ''' </summary>
    Private m_DataSource As DataTable = Nothing
    Public Property DataSource As DataTable
        Get
            Return m_DataSource
        End Get
        Set(value As DataTable)
            m_DataSource = value
        End Set
    End Property

    Private m_ColumnInfoString As String = String.Empty
    Public Property ColumnInfoString As String
        Get
            Return m_ColumnInfoString
        End Get
        Set(ByVal value As String)
            ' The string is parsed with ';' between entries and ':' between a column name and its
            ' caption, the same "NAME:Caption;..." layout built in showDetailForm. An empty string
            ' leaves any previously parsed list in place.
            m_ColumnInfoString = value
            If Not m_ColumnInfoString.IsEmpty Then
                m_ColumnInfo = Dialogs.GetColumnInfo(m_ColumnInfoString, ";"c, ":"c)
            End If
        End Set
    End Property
    Private m_ColumnInfo As List(Of DataField)
    Public Property ColumnInfo() As List(Of DataField)
        Get
            ' Loaded lazily from the locale settings of this form's SettingName. While that list
            ' is empty, each read retries the "Common" section instead.
            If m_ColumnInfo Is Nothing Then
                m_ColumnInfo = LocaleHelper.CurrentLocale.GetList(Of TELDARA.CoreLib.DataField)(SettingName, "ColumnInfo")
            End If
            If m_ColumnInfo.Count <= 0 Then
                m_ColumnInfo = LocaleHelper.CurrentLocale.GetList(Of TELDARA.CoreLib.DataField)("Common", "ColumnInfo")
            End If
            Return m_ColumnInfo
        End Get
        Set(ByVal Value As List(Of DataField))
            m_ColumnInfo = Value
        End Set
    End Property

    Public Overrides Function ActionLoadSettings() As Boolean
        ' SearchError reads these Tags as the flag values to add up, so this must run before a
        ' search for checked boxes to contribute anything.
        chkBIT_TKDU.Tag = BIT_TKA.BIT_KDU_TK
        chkBIT_CT.Tag = BIT_TKA.BIT_TK_NOT_CT
        chkBIT_DT.Tag = BIT_TKA.BIT_DT
        chkBIT_SP.Tag = BIT_TKA.BIT_SP
        chkBIT_KM.Tag = BIT_TKA.BIT_KM
        chkBIT_VV.Tag = BIT_TKA.BIT_VV
        chkBIT_YTP.Tag = BIT_TKA.BIT_YTP

        Return MyBase.ActionLoadSettings()
    End Function

    Public Sub SearchError()
        Try

            ' Sums the flags of the checked boxes, and stays 0 when none are checked. If each
            ' BIT_TKA value is a distinct bit, the sum equals combining them; for example, boxes
            ' tagged 1 and 4 give 5.
            Dim iBIT_LOAI_TK As Integer = 0
            If chkBIT_TKDU.Checked Then
                iBIT_LOAI_TK += DataHelper.GetValue(chkBIT_TKDU.Tag, 0)
            End If
            If chkBIT_CT.Checked Then
                iBIT_LOAI_TK += DataHelper.GetValue(chkBIT_CT.Tag, 0)
            End If
            If chkBIT_DT.Checked Then
                iBIT_LOAI_TK += DataHelper.GetValue(chkBIT_DT.Tag, 0)
            End If
            If chkBIT_SP.Checked Then
                iBIT_LOAI_TK += DataHelper.GetValue(chkBIT_SP.Tag, 0)
            End If
            If chkBIT_KM.Checked Then
                iBIT_LOAI_TK += DataHelper.GetValue(chkBIT_KM.Tag, 0)
            End If
            If chkBIT_VV.Checked Then
                iBIT_LOAI_TK += DataHelper.GetValue(chkBIT_VV.Tag, 0)
            End If
            If chkBIT_YTP.Checked Then
                iBIT_LOAI_TK += DataHelper.GetValue(chkBIT_YTP.Tag, 0)
            End If

            Dim _spName As String = "spCheckAccountingTransactions"
            Dim _args As New List(Of TELDARA.CoreLib.DbParameter)
            ' The dates go through the properties, so empty pickers send the reporting-period
            ' defaults rather than a null.
            _args.Add(New DbParameter("@TU_NGAY", TU_NGAY, False))
            _args.Add(New DbParameter("@DEN_NGAY", DEN_NGAY, False))
            _args.Add(New DbParameter("@ID_DV", ID_DV, False))
            _args.Add(New DbParameter("@BIT_LOAI_TK", iBIT_LOAI_TK, False))

            ' Each search replaces the previous table. The sort is set on DefaultView, which is
            ' the view a bound DataTable presents, so the grid lists rows by voucher date, voucher
            ' type and voucher number.
            m_DataSource = Db.SelectTableSP(_spName, _args, False)
            If (m_DataSource IsNot Nothing) Then
                m_DataSource.DefaultView.Sort = "NGAY_CT,ID_LOAI_CT,SO_CT"
            End If
            FlexGroupData.Grid.DataSource = m_DataSource

            ' Formatting and showing the grid also run when the procedure returned no table, so
            ' the grid area stays visible but empty.
            FlexGroupData.Grid.FormatColumns(ColumnInfo, AutoSizeModeEnum.AllColumns)
            FlexGroupData.AllowFiltering = True
            FlexGroupData.Visible = True
            If m_DataSource IsNot Nothing AndAlso m_DataSource.Rows.Count > 0 Then
                ' The label's Tag is used as the composite format string, with the row count
                ' passed as argument 0.
                lblRecNo.Text = String.Format(CStr(lblRecNo.Tag), m_DataSource.Rows.Count)
                lblRecNo.Visible = True
                FlexGroupData.Grid.AllowEditing = False
                FlexGroupData.Grid.AutoSizeCol(FlexGroupData.Grid.Cols("DIEN_GIAI_LOI").Index)     ' Ho tro hien thi day du noi dung loi
            Else
                lblRecNo.Visible = False
            End If
        Catch ex As Exception
            ' Any failure, including one inside the procedure call, is only shown to the user.
            ' Whatever was bound before the failure stays in the grid.
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    '#Region "Event handled"

    Private Sub frmTimKiemChungTu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Function keys call the matching button handlers only when that button is visible and
        ' enabled. F3 to F6 and F10 do nothing.
        If e.KeyCode = Keys.F1 Then
            If btnHelp.Visible AndAlso btnHelp.Enabled Then btnHelp_Click(btnHelp, e)
        ElseIf e.KeyCode = Keys.F2 Then
            If btnPrint.Visible AndAlso btnPrint.Enabled Then btnPrint_Click(btnPrint, e)
        ElseIf e.KeyCode = Keys.F3 Then

        ElseIf e.KeyCode = Keys.F4 Then

        ElseIf e.KeyCode = Keys.F5 Then

        ElseIf e.KeyCode = Keys.F6 Then

        ElseIf e.KeyCode = Keys.F8 Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = Keys.F9 Then
            If btnOption.Visible AndAlso btnOption.Enabled Then btnOption_Click(btnOption, e)
        ElseIf e.KeyCode = Keys.F10 Then

        ElseIf e.KeyCode = Keys.F11 Then
            ' F11 toggles between maximized and normal; a minimized form also goes to normal.
            If WindowState = System.Windows.Forms.FormWindowState.Normal Then
                WindowState = System.Windows.Forms.FormWindowState.Maximized
            Else
                WindowState = System.Windows.Forms.FormWindowState.Normal
            End If
        ElseIf e.KeyCode = Keys.F12 Then
            If btnSave.Visible AndAlso btnSave.Enabled Then btnSave_Click(btnSave, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If btnClose.Visible AndAlso btnClose.Enabled Then btnClose_Click(btnClose, e)
        Else
            ' Every other key goes to HandleNextTAB together with the form.
            Dialogs.HandleNextTAB(CType(sender, Form), e)
        End If
        ' IsBusy is cleared after every key, whichever branch ran.
        Me.IsBusy = False
    End Sub

    Private Sub frmForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The user is asked to confirm only while the form is in ADD or EDIT state. Any answer
        ' other than Yes cancels the close.
        If Me.ActionState = FormStateEnum.ADD OrElse Me.ActionState = FormStateEnum.EDIT Then
            Dim _result As DialogResult = Dialogs.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            If _result <> Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Focus goes back to the owning form, if any, once this form has closed.
        If (Me.Owner IsNot Nothing) Then Me.Owner.Activate()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ActionHelp()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Warns and stops when nothing is bound to the grid.
        If FlexGroupData.Grid.DataSource Is Nothing Then
            Dialogs.ThongBao("Dữ liệu không xác định.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor


        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnSearch2_Click(sender As Object, e As EventArgs) Handles btnSearch2.Click
        ' Pending edits are committed first, so the date pickers hold their final values before
        ' the dates are saved as the shared period and used for the search.
        Dialogs.EndCurrentEdit(Me)
        TELDARA.CoreSystem.KyBaoCao.SaveDate(TU_NGAY, DEN_NGAY)
        SearchError()
        ' IsBusy is cleared after the search, whether or not it succeeded.
        Me.IsBusy = False
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
    End Sub

    Private Sub btnOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOption.Click
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
    End Sub

    Private Sub btnSaveGrid_Click(sender As Object, e As EventArgs) Handles btnSaveGrid.Click
        Try
            If FlexGroupData.Grid.DataSource IsNot Nothing Then
                Me.Cursor = Cursors.WaitCursor
                ' The Excel file name is the form caption turned into Pascal case with accents
                ' removed.
                FlexGroupData.Grid.SaveToExcel(DataHelper.GetPascalCaseName(Me.Text, DataHelper.PascalCasingStyle.RemoveAccents))
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Finally
            ' The cursor is restored here too, so it is reset even when the export throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub drdLoHang_ModalButtonClick(sender As Object, e As EventArgs)
        ' Opens the lot picker over m_dtLO, using ID_LO;SO_LO as the columns and SO_LO as the
        ' displayed text.
        SelectListLoHang(Me, sender, m_dtLO, "ID_LO;SO_LO", "SO_LO", Nothing)
    End Sub

    Private Sub drdLoHang_Validated(sender As Object, e As EventArgs)
        ' `sender` is late-bound. Clearing the text resets the stored lot id in Tag to 0.
        If sender.Value.ToString = String.Empty Then
            sender.Tag = 0
        End If
    End Sub

    Private Sub drdLoHang_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' A typed value is looked up in the same lot list. An empty value is left for Validated to
        ' reset.
        If sender.Value.ToString <> String.Empty Then SelectListLoHang(Me, sender, m_dtLO, "ID_LO;SO_LO", "SO_LO", sender.Value)
    End Sub

    Private m_dtLO As DataTable
    Private m_LoHangModeEnum As Integer = -1

    Private Sub showDetailForm(Optional ByVal autoDetect As Boolean = True)
        ' Exits when there is no data, when no data row is selected, when the current row is a
        ' group node (which has no single transaction behind it), or when the grid has only fixed
        ' rows.
        If FlexGroupData.Grid.DataSource Is Nothing OrElse FlexGroupData.Grid.Row < FlexGroupData.Grid.Rows.Fixed OrElse FlexGroupData.Grid.Rows(FlexGroupData.Grid.Row).IsNode _
            OrElse FlexGroupData.Grid.Row = -1 Or FlexGroupData.Grid.Rows.Count - FlexGroupData.Grid.Rows.Fixed <= 0 Then
            Exit Sub
        End If
        ' rowid comes from ID_PS. The voucher type comes from the ID_LOAI_CT column when the grid
        ' has one; otherwise, when autoDetect is on, it is looked up in BITvSoCai by that ID_PS.
        Dim rowid As Integer = 0, typeId As Integer = 0
        If FlexGroupData.Grid.Cols.IndexOf("ID_PS") >= 0 Then
            rowid = CInt(DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_PS"), 0))
            If FlexGroupData.Grid.Cols.IndexOf("ID_LOAI_CT") >= 0 Then
                typeId = CInt(DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_LOAI_CT"), 0))
            Else
                If autoDetect Then
                    ' Lay kieu chung tu và ID chung tu
                    Dim _rowInfo As DataRow = Db.GetRowInfo("BITvSoCai", "ID_PS", rowid, "ID_LOAI_CT", Nothing)
                    If _rowInfo IsNot Nothing Then typeId = CInt(DataHelper.GetValue(_rowInfo!ID_LOAI_CT, 0))
                End If
            End If
        End If
        ' The voucher opens only when autoDetect is on and both ids are non-zero. For example, a
        ' row whose ID_PS is 0 falls through to the ledger report.
        If autoDetect And rowid <> 0 And typeId <> 0 Then
            ReportHelper.ShowDetail(typeId, rowid)
        Else
            Try
#Region "Dựng tham số bao gồm grid lưới"
                ' Each filter takes the row's value when the grid has that column and otherwise
                ' keeps 0 or an empty string. MA_TKDU, ID_TT and the two group ids always keep
                ' their defaults.
                Dim ID_DV As Integer = 0
                Dim ID_DT As Integer = 0
                Dim ID_SP As Integer = 0
                Dim ID_KM As Integer = 0
                Dim ID_VV As Integer = 0
                Dim ID_YTP As Integer = 0
                Dim ID_NHOM_DT As Integer = 0
                Dim ID_NHOM_SP As Integer = 0
                Dim ID_TT As Integer = 0
                Dim MA_TK As String = ""
                Dim MA_TKDU As String = ""
                If FlexGroupData.Grid.Cols.IndexOf("ID_DV") >= 0 Then
                    ID_DV = CInt(DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_DV"), 0))
                End If
                Dim SO_CT As String = ""
                If FlexGroupData.Grid.Cols.IndexOf("SO_CT") >= 0 Then
                    SO_CT = FlexGroupData.Grid(FlexGroupData.Grid.Row, "SO_CT").ToString
                End If
                If FlexGroupData.Grid.Cols.IndexOf("MA_TK") >= 0 Then
                    MA_TK = FlexGroupData.Grid(FlexGroupData.Grid.Row, "MA_TK").ToString
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_DT") >= 0 Then
                    ID_DT = CInt(DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_DT"), 0))
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_SP") >= 0 Then
                    ID_SP = CInt(DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_SP"), 0))
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_KM") >= 0 Then
                    ID_KM = CInt(DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_KM"), 0))
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_VV") >= 0 Then
                    ID_VV = CInt(DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_VV"), 0))
                End If
                If FlexGroupData.Grid.Cols.IndexOf("ID_YTP") >= 0 Then
                    ID_YTP = CInt(DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_YTP"), 0))
                End If
                ' This local shadows the form property, so Me.ID_DV is needed to fall back to the
                ' unit chosen on the form when the row carries none.
                If ID_DV = 0 Then ID_DV = Me.ID_DV
#End Region
                Dim _args As New List(Of DbParameter)
                _args.Add(New DbParameter("@TU_NGAY", Me.TU_NGAY, False))
                _args.Add(New DbParameter("@DEN_NGAY", Me.DEN_NGAY, False))
                _args.Add(New DbParameter("@MA_TK", MA_TK, False))
                _args.Add(New DbParameter("@MA_TKDUs", MA_TKDU, False))
                _args.Add(New DbParameter("@ID_DV", ID_DV, False))
                _args.Add(New DbParameter("@ID_DT", ID_DT, False))
                _args.Add(New DbParameter("@ID_SP", ID_SP, False))
                _args.Add(New DbParameter("@ID_KM", ID_KM, False))
                _args.Add(New DbParameter("@ID_VV", ID_VV, False))
                _args.Add(New DbParameter("@ID_YTP", ID_YTP, False))
                _args.Add(New DbParameter("@ID_TT", ID_TT, False))
                _args.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT, False))
                _args.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP, False))

                Me.Cursor = Cursors.WaitCursor
                Dim _groupColumn As String = String.Empty
                Dim summaryInfo As String = String.Empty
                ' Uses the same "NAME:Caption;..." layout that ColumnInfoString parses, and fixes
                ' both the order and the captions of the report columns.
                Dim _columnInfoString As String = "NGAY_CT:Ngày chứng từ;SO_CT:Số chứng từ;MA_TK:Mã tài khoản;MA_TK_DU:Mã tài khoản ĐƯ;TEN_TKDU:Tên tài khoản ĐƯ"
                _columnInfoString &= ";PS_NO:Phát sinh nợ;PS_CO:Phát sinh có;DIEN_GIAI:Diễn giải;DU_CUOI:Dư cuối"

                ' The ledger report starts from an opening balance. It treats PS_NO and PS_CO as
                ' the two sides, carries a running balance in DU_CUOI and ends with a grand total
                ' row labelled "Tổng cộng".
                Dim rpt As New ReportsClass
                rpt.Title = "Sổ chi tiết tài khoản"
                rpt.ReportSource = "dbo.spSoChiTietTaiKhoan"
                rpt.HasOpeningValue = True
                rpt.LeftColumn = "PS_NO"
                rpt.RightColumn = "PS_CO"
                rpt.AccumulatedColumn = "DU_CUOI"
                rpt.Accumulated = True
                rpt.HasGrandTotal = True
                rpt.GrandTotalDescription = "Tổng cộng"
                rpt.NOI_TE = True
                rpt.ShowNT = False
                rpt.ReportSourceParameterList = _args
                rpt.GroupOnColumns = _groupColumn
                ' The group column and the summary info are both empty, so the report is shown
                ' ungrouped and with no summary settings.
                rpt.ShowTableViewWithAction(_columnInfoString, _groupColumn, summaryInfo)

                Me.Cursor = Cursors.Default

            Catch ex As Exception
                TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
                Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub c1gResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlexGroupData.Grid.DoubleClick
        showDetailForm()
    End Sub

    Private Sub c1gResult_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles FlexGroupData.Grid.KeyDown
        ' Enter opens the detail. Ctrl+A and Ctrl+U check or uncheck the CHON cell of every
        ' non-fixed row; this relies on the grid having a CHON column.
        If e.KeyCode = Keys.Enter Then
            showDetailForm()
        ElseIf e.Control AndAlso e.KeyCode = Keys.A Then
            Dim i As Integer
            For i = FlexGroupData.Grid.Rows.Fixed To FlexGroupData.Grid.Rows.Count - 1
                FlexGroupData.Grid.SetCellCheck(i, FlexGroupData.Grid.Cols("CHON").Index, CheckEnum.Checked)
            Next
        ElseIf e.Control AndAlso e.KeyCode = Keys.U Then
            Dim i As Integer
            For i = FlexGroupData.Grid.Rows.Fixed To FlexGroupData.Grid.Rows.Count - 1
                FlexGroupData.Grid.SetCellCheck(i, FlexGroupData.Grid.Cols("CHON").Index, CheckEnum.Unchecked)
            Next
        End If
    End Sub

    Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        showDetailForm()
    End Sub

    Private Sub chkShowDetail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shows or hides every column whose name starts with "TEN_" to follow the check box.
        ' Nothing changes while IsBusy is set.
        If Not Me.IsBusy Then
            For index As Integer = FlexGroupData.Grid.Cols.Fixed To FlexGroupData.Grid.Cols.Count - 1
                If FlexGroupData.Grid.Cols(index).Name.StartsWith("TEN_") Then
                    FlexGroupData.Grid.Cols(index).Visible = CBool(sender.Checked)
                End If
            Next
        End If
    End Sub

    Private Sub btnShowHideAccountingConditional_Click(sender As Object, e As EventArgs) Handles btnShowHideConditional.Click
        SwichSearchingState()
    End Sub

    Private Sub SwichSearchingState()
        ' The grid is cleared with an empty table first, so results from one mode never stay on
        ' screen in the other.
        FlexGroupData.Grid.DataSource = New DataTable
        TableLayoutPanelSearchConditional.Visible = Not TableLayoutPanelSearchConditional.Visible
        If TableLayoutPanelSearchConditional.Visible Then
            btnShowHideConditional.Text = "Kiểm tra lỗi"
        Else
            btnShowHideConditional.Text = "Tìm chứng từ"
        End If
        ' The error panel always gets the opposite visibility of the search panel, so exactly one
        ' condition panel is shown. The button caption names the mode the user can switch to.
        TableLayoutPanelErrorConditional.Visible = Not TableLayoutPanelSearchConditional.Visible
    End Sub

    Private Sub cmbDonVi_SelectedValueChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click
        ' Each click shows or hides the grid's filter row.
        FlexGroupData.FilterRow = Not FlexGroupData.FilterRow
    End Sub
End Class
