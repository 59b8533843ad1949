' Drives a voucher list form. The Load handler checks permissions, resolves the voucher type from
' Parameters, loads `_voucher`, and sets the title, date range and report menus. It also restores
' each grid's saved column layout. LoadGridWithWaitWindow runs LoadDataInBackground under a wait
' window to fill `m_dtPSTH`, then adds a computed date column, tags rows through SetState and
' binds the header grid. HandleKeyDown maps function keys to the toolbar handlers.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid

Partial Public Class BanHangListForm
    Inherits FormBase16


    ''' <summary>
    ''' Permission failure or an unresolved voucher type closes the form and returns, so none of the
    ''' setup below runs on those paths.
    ''' </summary>
    Public Sub frmChungTuNhap_Load(sender As Object, e As EventArgs)

        Dim lstColumn As List(Of DataField)

        If Not CheckPermission(Me, btnNew, btnEdit, btnDelete, btnPrint, btnPrintList, btnImport, Nothing, Nothing, Nothing) Then
            Common.MsgDialog(Common.NoPermissionMessage, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Close()
            Return
        End If

        ' The ID parameter wins over the code parameter and leaves `m_MA_LOAI_CT` untouched. The
        ' code parameter forces the ID to 0. If neither is present, both fields keep their prior
        ' values.
        If Not Parameters(CStr(GetIndexedResource(16584))) Is Nothing Then
            m_ID_LOAI_CT = DbHelper.GetValue(Of Integer)(Parameters(CStr(GetIndexedResource(16584))), 0)
        ElseIf Not Parameters(CStr(GetIndexedResource(16608))) Is Nothing Then
            m_ID_LOAI_CT = 0
            m_MA_LOAI_CT = Parameters(CStr(GetIndexedResource(16608))).ToString()
        End If

        ' Only fills `m_FormType` while it is still empty, and the first of the two keys found
        ' wins.
        If m_FormType = "" Then
            If Not Parameters(CStr(GetIndexedResource(23788))) Is Nothing Then
                m_FormType = Parameters(CStr(GetIndexedResource(23788))).ToString()
            ElseIf Not Parameters(CStr(GetIndexedResource(23800))) Is Nothing Then
                m_FormType = Parameters(CStr(GetIndexedResource(23800))).ToString()
            End If
        End If

        ' A zero ID selects the load by code. For example, parameters carrying only a code set
        ' `m_ID_LOAI_CT` to 0, which leads to `_voucher.Load(m_MA_LOAI_CT)`.
        If m_ID_LOAI_CT = 0 Then
            _voucher.Load(m_MA_LOAI_CT)
        Else
            _voucher.Load(m_ID_LOAI_CT)
        End If

        ' An ID of 0 after Load is treated as an unknown voucher type.
        If _voucher.ID = 0 Then
            Common.MsgDialog(CStr(GetIndexedResource(16658)), MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Close()
            Return
        End If

        ' The voucher type name and application title are arguments 0 and 1 of a resource format
        ' string.
        Me.Text = String.Format(CStr(GetIndexedResource(23822)), _voucher.TenLoaiCT, Common.AppTitle)

        SetEnableScreen(True)

        Common.SetDateRange(c1dTuNgay, c1dDenNgay)
        Common.LoadReportMenu(_voucher.ID, btnPrint)
        Common.LoadReportMenu(_voucher.ID, btnPrintList)

        ' Layouts are stored per form name and grid name. An empty or missing list leaves the
        ' grid's existing columns as they are.
        lstColumn = JsonSetting.GetList(Of DataField)(Me.Name, grdPSTH.Name)

        If Not lstColumn Is Nothing AndAlso lstColumn.Count > 0 Then
            grdPSTH.FormatColumns(lstColumn, AutoSizeModeEnum.Fill)
        End If

        lstColumn = JsonSetting.GetList(Of DataField)(Me.Name, grdPSCT.Name)

        If Not lstColumn Is Nothing AndAlso lstColumn.Count > 0 Then
            grdPSCT.FormatColumns(lstColumn, AutoSizeModeEnum.Fill)
        End If

        Common.InitGrid(grdPSTH)
        Common.InitGrid(grdPSCT)

        ' The detail checkbox is checked exactly when the form is not read-only.
        chkChiTiet.Checked = Not m_IsReadOnly

        UpdateTotals(True)

        SetEnableScreen(False)
    End Sub
#Region "Function"

    ''' <summary>
    ''' Adds the image column only when absent, so repeated calls on the same table reuse it. Each
    ''' row gets `lblLocked.Image` when `DA_DUYET` is True and `lblUnlocked.Image` otherwise.
    ''' </summary>
    Public Sub SetState(ByRef dtData As DataTable)

        Dim i As Integer
        Dim max As Integer

        If dtData.Columns(CStr(GetIndexedResource(24250))) Is Nothing Then
            dtData.Columns.Add(CStr(GetIndexedResource(24250)), GetType(Image))
        End If

        ' On an empty table `max` is -1 and the loop body never runs.
        max = dtData.Rows.Count - 1

        For i = 0 To max
            If dtData.Rows(i)("DA_DUYET") = True Then
                dtData.Rows(i)(CStr(GetIndexedResource(24250))) = lblLocked.Image
            Else
                dtData.Rows(i)(CStr(GetIndexedResource(24250))) = lblUnlocked.Image
            End If
        Next
    End Sub

    Private Sub LoadGridWithWaitWindow()

        Dim colNgaylap As DataColumn

        Try

            SetEnableScreen(True)

            ' Binding runs only for a non-negative result. The worker sets `e.Result` to 1 on
            ' success and -1 on failure.
            If WaitWindow.Show(AddressOf LoadDataInBackground) >= 0 Then

                ' The computed column is added once; after that the DataTable evaluates its
                ' Expression for every row.
                If m_dtPSTH.Columns.IndexOf(CStr(GetIndexedResource(24074))) < 0 Then
                    colNgaylap = New DataColumn(CStr(GetIndexedResource(24074)), GetType(DateTime))
                    colNgaylap.Expression = CStr(GetIndexedResource(24096))
                    m_dtPSTH.Columns.Add(colNgaylap)
                End If

                lblRowCount.Text = CStr(m_dtPSTH.Rows.Count)

                SetState(m_dtPSTH)

                grdPSTH.DataSource = m_dtPSTH

                grdPSTH.FormatColumns(Nothing, AutoSizeModeEnum.Fill)
                grdPSTH.SelectionMode = SelectionModeEnum.ListBox

                ' Focuses the grid only when it has rows beyond the fixed header rows. Otherwise
                ' focus moves to the control after `lblTuNgay`.
                If grdPSTH.Rows.Count > grdPSTH.Rows.Fixed Then
                    grdPSTH.Focus()
                Else
                    SelectNextControl(lblTuNgay, True, True, True, True)
                End If

            End If

        Catch ex As Exception
            Common.MsgDialog(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Finally
            ' Runs whether loading succeeded, failed or threw.
            SetEnableScreen(False)
        End Try

    End Sub

    ''' <summary>
    ''' Starts at -1 so any path that does not reach the success line reports failure.
    ''' </summary>
    Private Sub LoadDataInBackground(ByVal sender As Object, ByVal e As WaitWindowEventArgs)

        Dim intTinhGiaVao As Integer

        e.Result = -1

        Try
            e.Window.Caption = "Đang lấy chứng từ trong cùng kỳ +-5 ngày..."

            ' The tag on `c1dMaKho` becomes an integer, defaulting to 0 when unset, and is passed
            ' as `intTinhGiaVao`.
            intTinhGiaVao = CInt(DbHelper.GetValue(c1dMaKho.Tag, 0))

            m_dtPSTH = _goodsGenerator.GetPhatSinhDataTable(CDate(c1dTuNgay.Value), CDate(c1dDenNgay.Value), _voucher.ID, chkChiTietKho.Checked, intTinhGiaVao, 0)

            e.Result = 1

            SetBusy(False)

        Catch ex As Exception
            ' On error the caption shows the message and the marquee stops. The five-second sleep
            ' keeps it readable before -1 is returned.
            e.Window.Caption = String.Format(CStr(GetIndexedResource(24018)), ex.Message)
            e.Window.StopMarquee = True
            Threading.Thread.Sleep(5000)
            e.Result = -1
        End Try

    End Sub
#End Region

#Region "Ribbon Event"

    Private Sub HandleEmptyEvent(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#End Region
#Region "BottomControl Event"

#End Region
    ''' <summary>
    ''' Brings an existing detail form to the front and does nothing when none exists.
    ''' </summary>
    Private Sub DisposeIfCreated(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_DetailForm IsNot Nothing Then
            m_DetailForm.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Each shortcut calls its handler only when the matching button is Visible and Enabled, so
    ''' keys cannot reach actions the buttons hide or disable. F1, F7, F9 and F12 do nothing and are
    ''' not passed on to HandleTabKey.
    ''' </summary>
    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.F1

            Case Keys.F2
                If btnPrint.Visible AndAlso btnPrint.Enabled Then
                    OnPrintReport(btnPrint, e)
                End If

            Case Keys.F3
                If btnEdit.Visible AndAlso btnEdit.Enabled Then
                    OnEditRequested(btnEdit, e)
                End If

            Case Keys.F4
                If btnNew.Visible AndAlso btnNew.Enabled Then
                    OnOpenVoucherClick(btnNew, e)
                End If

            Case Keys.F5
                If btnRefresh.Visible AndAlso btnRefresh.Enabled Then
                    OnFormLoad(btnRefresh, e)
                End If

            Case Keys.F6
                ' Shows an alert built from a resource text plus the no-permission message.
                ShowAlert(CStr(GetIndexedResource(17168)) & Common.NoPermissionMessage, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

            Case Keys.F7

            Case Keys.F8
                ' Ctrl+F8 deletes, while plain F8 falls through to HandleTabKey like any unlisted
                ' key.
                If e.Control Then
                    If btnDelete.Visible AndAlso btnDelete.Enabled Then
                        OnDeleteClick(btnDelete, e)
                    End If
                Else
                    HandleTabKey(CType(sender, Form), e)
                End If

            Case Keys.F9

            Case Keys.F10
                ShowAlert(CStr(GetIndexedResource(17200)) & Common.NoPermissionMessage, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

            Case Keys.F11
                ' Any non-normal state, maximized or minimized, returns to Normal; only Normal
                ' switches to Maximized.
                If WindowState <> FormWindowState.Normal Then
                    WindowState = FormWindowState.Normal
                Else
                    WindowState = FormWindowState.Maximized
                End If

            Case Keys.F12

            Case Keys.Escape
                ' `btnSelect` takes priority and only needs to be visible. `btnClose` is used only
                ' when `btnSelect` is hidden, and it must be both visible and enabled.
                If btnSelect.Visible Then
                    OnSelectionChanged(btnSelect, e)
                ElseIf btnClose.Visible AndAlso btnClose.Enabled Then
                    OnReloadRequested(btnClose, e)
                End If

            Case Else
                HandleTabKey(CType(sender, Form), e)

        End Select

    End Sub


End Class
