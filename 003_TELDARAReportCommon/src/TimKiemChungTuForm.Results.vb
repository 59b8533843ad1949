' Handles the search form's results grid: opening a detail view for the current row, checking or
' unchecking the CHON column, showing or hiding name columns, switching between the search and
' error panels, rebuilding subtotals, and rewriting one code value on every checked row through
' stored procedures. Double-click, Enter and btnView all lead to showDetailForm. It either hands
' the row's voucher IDs to ReportHelper.ShowDetail or builds an account-detail report from row
' values, falling back to the form's own filter fields. Most handlers share FlexGroupData.Grid,
' and the IsBusy flag stops the grid-rebuilding handlers while the form is busy.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports TELDARA.Extensions
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid

Partial Public Class TimKiemChungTuForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Functions"
    ''' <summary>
    ''' Picks one of two outputs for the current row. If autoDetect is True and both ID_PS and
    ''' ID_LOAI_CT resolve to non-zero, it calls ReportHelper.ShowDetail. Otherwise it builds and
    ''' shows the account-detail report. Passing autoDetect = False always takes the report path,
    ''' even when the row carries both IDs.
    ''' </summary>
    Private Sub showDetailForm(Optional ByVal autoDetect As Boolean = True)
        ' Exits when there is no data, when the cursor is on a fixed header row or a group node
        ' row (such as a subtotal line), or when the grid has no data rows at all.
        If FlexGroupData.Grid.DataSource Is Nothing OrElse FlexGroupData.Grid.Row < FlexGroupData.Grid.Rows.Fixed OrElse FlexGroupData.Grid.Rows(FlexGroupData.Grid.Row).IsNode OrElse (FlexGroupData.Grid.Row = -1 Or (FlexGroupData.Grid.Rows.Count - FlexGroupData.Grid.Rows.Fixed) <= 0) Then Exit Sub
        Dim ID_LOAI_CT As Integer = 0
        Dim ID_PS As Integer = 0
        ' ID_LOAI_CT is only looked up once ID_PS has a column. Without an ID_PS column both
        ' values stay 0, which forces the report path.
        If FlexGroupData.Grid.Cols.IndexOf("ID_PS") >= 0 Then
            ID_PS = Extensions.DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_PS"), 0)
            If FlexGroupData.Grid.Cols.IndexOf("ID_LOAI_CT") >= 0 Then
                ID_LOAI_CT = Extensions.DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_LOAI_CT"), 0)
            ElseIf autoDetect Then
                ' Reached only when the grid has no ID_LOAI_CT column. It looks the type up in
                ' BITvSoCai by this row's ID_PS. A Nothing result leaves ID_LOAI_CT at 0, which
                ' also falls through to the report.
                Dim r As DataRow = Db.GetRowInfo("BITvSoCai", "ID_PS", ID_PS, "ID_LOAI_CT", Nothing)
                If r IsNot Nothing Then
                    ID_LOAI_CT = Extensions.DataHelper.GetValue(r("ID_LOAI_CT"), 0)
                End If
            End If
        End If
        ' Example: autoDetect True, ID_PS = 152 and ID_LOAI_CT = 0 (lookup found nothing) fails
        ' this test, so the account-detail report opens instead of the voucher.
        If autoDetect And ID_PS <> 0 And ID_LOAI_CT <> 0 Then
            ReportHelper.ShowDetail(ID_LOAI_CT, ID_PS)
        Else
            Try

                ' These locals become the report's filter parameters. ID_TT, ID_NHOM_DT,
                ' ID_NHOM_SP and MA_TKDUs are never read from the grid, so they are always sent as
                ' 0 or an empty string.
                Dim ID_DV_DT As Integer = 0
                Dim ID_DT As Integer = 0
                Dim ID_SP As Integer = 0
                Dim ID_KM As Integer = 0
                Dim ID_VV As Integer = 0
                Dim ID_YTP As Integer = 0
                Dim ID_TT As Integer = 0
                Dim ID_NHOM_DT As Integer = 0
                Dim ID_NHOM_SP As Integer = 0
                Dim MA_TK As String = ""
                Dim MA_TKDUs As String = ""
                Dim SO_CT As String = ""

                ' Each value is read only when the grid actually has that column. A missing column
                ' leaves the local at its 0 or empty start value.
                If FlexGroupData.Grid.Cols.IndexOf("ID_DV") >= 0 Then ID_DV_DT = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_DV"), 0)
                If FlexGroupData.Grid.Cols.IndexOf("SO_CT") >= 0 Then SO_CT = FlexGroupData.Grid(FlexGroupData.Grid.Row, "SO_CT").ToString
                If FlexGroupData.Grid.Cols.IndexOf("MA_TK") >= 0 Then MA_TK = FlexGroupData.Grid(FlexGroupData.Grid.Row, "MA_TK").ToString
                If FlexGroupData.Grid.Cols.IndexOf("ID_DT") >= 0 Then ID_DT = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_DT"), 0)
                If FlexGroupData.Grid.Cols.IndexOf("ID_SP") >= 0 Then ID_SP = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_SP"), 0)
                If FlexGroupData.Grid.Cols.IndexOf("ID_KM") >= 0 Then ID_KM = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_KM"), 0)
                If FlexGroupData.Grid.Cols.IndexOf("ID_VV") >= 0 Then ID_VV = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_VV"), 0)
                If FlexGroupData.Grid.Cols.IndexOf("ID_YTP") >= 0 Then ID_YTP = DataHelper.GetValue(FlexGroupData.Grid(FlexGroupData.Grid.Row, "ID_YTP"), 0)

                ' A zero from the row falls back to the form's current filter value. For example,
                ' a row with no ID_DT column uses Me.ID_DT, so the report stays within the form's
                ' search scope.
                If ID_DV_DT = 0 Then ID_DV_DT = Me.ID_DV
                If ID_DT = 0 Then ID_DT = Me.ID_DT
                If ID_SP = 0 Then ID_SP = Me.ID_SP
                If ID_KM = 0 Then ID_KM = Me.ID_KM
                If ID_VV = 0 Then ID_VV = Me.ID_VV
                If ID_YTP = 0 Then ID_YTP = Me.ID_YTP

                ' MA_TK is a string, so its fallback tests for emptiness through
                ' DataHelper.IsEmpty rather than comparing with zero.
                If DataHelper.IsEmpty(MA_TK) Then MA_TK = Me.MA_TK

                ' The parameter names must match those declared by dbo.spSoChiTietTaiKhoan, which
                ' is set as the report source below. The date range always comes from the form's
                ' TU_NGAY and DEN_NGAY.
                Dim p As New List(Of DbParameter)
                p.Add(New DbParameter("@TU_NGAY", TU_NGAY, False))
                p.Add(New DbParameter("@DEN_NGAY", DEN_NGAY, False))
                p.Add(New DbParameter("@MA_TK", MA_TK, False))
                p.Add(New DbParameter("@MA_TKDUs", MA_TKDUs, False))
                p.Add(New DbParameter("@ID_DV", ID_DV_DT, False))
                p.Add(New DbParameter("@ID_DT", ID_DT, False))
                p.Add(New DbParameter("@ID_SP", ID_SP, False))
                p.Add(New DbParameter("@ID_KM", ID_KM, False))
                p.Add(New DbParameter("@ID_VV", ID_VV, False))
                p.Add(New DbParameter("@ID_YTP", ID_YTP, False))
                p.Add(New DbParameter("@ID_TT", ID_TT, False))
                p.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT, False))
                p.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP, False))
                ' The wait cursor is reset in Finally as well, so an exception during report setup
                ' cannot leave it stuck.
                Me.Cursor = Cursors.WaitCursor
                Dim GroupOnColumns As String = String.Empty
                Dim ColumnHidden As String = String.Empty
                ' A semicolon-separated list of "column:caption" pairs handed to
                ' ShowTableViewWithAction. Each key must match a column returned by the stored
                ' procedure for its caption to apply.
                Dim ReportColum As String = "NGAY_CT:Ngày chứng từ;SO_CT:Số chứng từ;MA_TK:Mã tài khoản;MA_TK_DU:Mã tài khoản ĐƯ;TEN_TKDU:Tên tài khoản ĐƯ;PS_NO:Phát sinh nợ;PS_CO:Phát sinh có;DIEN_GIAI:Diễn giải;DU_CUOI:Dư cuối"

                ' All report properties and the parameter list are assigned first, and
                ' ShowTableViewWithAction is called last with the column list, the group columns
                ' and the hidden columns (both empty here).
                Dim r As New ReportsClass
                r.Title = "Sổ chi tiết tài khoản"
                r.ReportSource = "dbo.spSoChiTietTaiKhoan"
                r.HasOpeningValue = True
                r.LeftColumn = "PS_NO"
                r.RightColumn = "PS_CO"
                r.AccumulatedColumn = "DU_CUOI"
                r.Accumulated = True
                r.HasGrandTotal = True
                r.GrandTotalDescription = "Tổng cộng"
                r.NOI_TE = True
                r.ShowNT = False
                r.ReportSourceParameterList = p
                r.GroupOnColumns = GroupOnColumns
                r.ShowTableViewWithAction(ReportColum, GroupOnColumns, ColumnHidden)
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                ' The error is logged under this method's name before its message is shown to the
                ' user, and the cursor is then reset in Finally.
                LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
                Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

#End Region

#Region ""
    Private Sub c1gResult_DoubleClick(sender As Object, e As EventArgs) Handles FlexGroupData.DoubleClick
        showDetailForm()
    End Sub

    ''' <summary>
    ''' Enter opens the detail view like a double-click. Ctrl+A and Ctrl+U set or clear the CHON
    ''' check on every non-fixed row, including any group node rows. Cols("CHON") assumes the grid
    ''' has that column.
    ''' </summary>
    Private Sub c1gResult_KeyDown(sender As Object, e As KeyEventArgs) Handles FlexGroupData.KeyDown
        If e.KeyCode = Keys.Enter Then
            showDetailForm()
        ElseIf e.Control AndAlso e.KeyCode = Keys.A Then
            For i As Integer = FlexGroupData.Grid.Rows.Fixed To FlexGroupData.Grid.Rows.Count - 1
                FlexGroupData.Grid.SetCellCheck(i, FlexGroupData.Grid.Cols("CHON").Index, CheckEnum.Checked)
            Next
        ElseIf e.Control AndAlso e.KeyCode = Keys.U Then
            For i As Integer = FlexGroupData.Grid.Rows.Fixed To FlexGroupData.Grid.Rows.Count - 1
                FlexGroupData.Grid.SetCellCheck(i, FlexGroupData.Grid.Cols("CHON").Index, CheckEnum.Unchecked)
            Next
        End If
    End Sub
    Private Sub btnView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnView.Click
        showDetailForm()
    End Sub

    ''' <summary>
    ''' Shows or hides every column whose name starts with "TEN_" to match the checkbox.
    ''' sender.Checked is resolved by late binding on the sender object.
    ''' </summary>
    Private Sub chkShowDetail_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowFull.CheckedChanged
        If IsBusy Then Exit Sub
        For i As Integer = FlexGroupData.Grid.Cols.Fixed To FlexGroupData.Grid.Cols.Count - 1
            If FlexGroupData.Grid.Cols(i).Name.StartsWith("TEN_") Then
                FlexGroupData.Grid.Cols(i).Visible = sender.Checked
            End If
        Next
    End Sub

    Private Sub btnShowHideAccountingConditional_Click(sender As Object, e As EventArgs) Handles btnShowHideConditional.Click
        SwichSearchingState()
    End Sub

    ''' <summary>
    ''' Swaps between the search-conditions panel and the error-conditions panel. It first binds an
    ''' empty DataTable, so results loaded in one mode never remain visible in the other.
    ''' </summary>
    Private Sub SwichSearchingState()
        Me.FlexGroupData.Grid.DataSource = New DataTable
        Me.TableLayoutPanelSearchConditional.Visible = Not Me.TableLayoutPanelSearchConditional.Visible
        If Me.TableLayoutPanelSearchConditional.Visible Then
            Me.btnShowHideConditional.Text = "Kiểm tra lỗi"
        Else
            Me.btnShowHideConditional.Text = "Tìm chứng từ"
        End If
        ' This is set after the toggle above, so the error panel is always the opposite of the
        ' search panel and exactly one of the two is visible.
        Me.TableLayoutPanelErrorConditional.Visible = Not Me.TableLayoutPanelSearchConditional.Visible
    End Sub


    Private Sub cmbDonVi_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbDonVi.SelectedValueChanged
    End Sub

#Region "Sub total"
    ''' <summary>
    ''' The same SetupSubtotals call also runs after a data refresh and after a filter, so subtotals
    ''' follow the checkbox whichever event changes the rows. The IsBusy and DataSource checks skip
    ''' it while loading or when there is nothing bound.
    ''' </summary>
    Private Sub chkSubTotal_CheckedChanged(sender As Object, e As EventArgs) Handles chkSubTotal.CheckedChanged
        If Not IsBusy AndAlso FlexGroupData.Grid.DataSource IsNot Nothing Then
            Me.FlexGroupData.Grid.SetupSubtotals(Me.FlexGroupData.Groups, Me.FlexGroupData.Groups, AggregateEnum.Sum, chkSubTotal.Checked)
        End If
    End Sub
    Private Sub FlexGroupData_Grid_AfterDataRefresh(sender As Object, e As ListChangedEventArgs) Handles FlexGroupData.AfterDataRefresh
        If Not IsBusy AndAlso FlexGroupData.Grid.DataSource IsNot Nothing Then
            Me.FlexGroupData.Grid.SetupSubtotals(Me.FlexGroupData.Groups, Me.FlexGroupData.Groups, AggregateEnum.Sum, chkSubTotal.Checked)
        End If
    End Sub

    Private Sub FlexGroupData_Grid_AfterFilter(sender As Object, e As EventArgs) Handles FlexGroupData.AfterFilter
        If Not IsBusy AndAlso FlexGroupData.Grid.DataSource IsNot Nothing Then
            Me.FlexGroupData.Grid.SetupSubtotals(Me.FlexGroupData.Groups, Me.FlexGroupData.Groups, AggregateEnum.Sum, chkSubTotal.Checked)
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Has no Handles clause, so it runs only for buttons wired to it elsewhere. sender.Tag selects
    ''' the column to replace. Each Case sets the stored procedure sp, the column name and the old
    ''' value from the matching filter control. A tag that matches no Case leaves sp and colName
    ''' empty.
    ''' </summary>
    Private Sub btnReplace_Click(sender As Object, e As EventArgs)
        Dim m As String = DataHelper.GetValue(sender.Tag, "")
        Dim sp As String = ""
        Dim colName As String = ""
        Dim ID_PS As Integer = 0
        Dim ID_PSCT As Integer = 0
        Dim ID_VAT As Integer = 0
        Dim oldValue As Integer = 0

        Dim oldTextValue As String = ""
        Dim newValue As Integer = 0
        Dim newTextValue As String = ""

        Dim _readedScretPassword As Boolean = False
        Dim TotalAmount As Integer = 0

        Select Case m
            Case "ID_DV"
                sp = "spRepalceID_DV"
                colName = "ID_DV"
                If cmbDonVi.SelectedIndex >= 0 Then
                    oldValue = Me.cmbDonVi.SelectedValue
                    oldTextValue = cmbDonVi.Text
                Else
                    oldValue = 0
                    oldTextValue = ""
                End If
            Case "ID_LOAI_CT"
                sp = "spRepalceID_LOAI_CT"
                colName = "ID_LOAI_CT"
                If cmbLoaiChungTu.SelectedIndex >= 0 Then
                    oldValue = Me.cmbLoaiChungTu.SelectedValue
                    oldTextValue = cmbLoaiChungTu.Text
                Else
                    oldValue = 0
                    oldTextValue = ""
                End If
            ' Accounts are matched by code when the account combo's value is 0. For example, value
            ' 0 with Me.MA_TK = "1111" selects spRepalceMA_TK and later sends "1111" as @MA_TK;
            ' any other value selects spRepalceID_TK and sends the ID.
            Case "ID_TK"
                oldValue = cmbTaiKhoan.SelectedValue
                oldTextValue = Me.MA_TK
                If oldValue = 0 Then
                    sp = "spRepalceMA_TK"
                    colName = "MA_TK"
                Else
                    sp = "spRepalceID_TK"
                    colName = "ID_TK"
                End If
            Case "ID_DT"
                oldValue = drdDoiTuong.ID
                oldTextValue = drdDoiTuong.Text
                sp = "spRepalceID_DT"
                colName = "ID_DT"
            Case "ID_SP"
                oldValue = drdSanPham.ID
                oldTextValue = drdSanPham.Text
                sp = "spRepalceID_SP"
                colName = "ID_SP"
            Case "ID_KM"
                oldValue = Me.cmbKhoanMuc.SelectedValue
                oldTextValue = cmbKhoanMuc.Text
                sp = "spRepalceID_KM"
                colName = "ID_KM"
            Case "ID_VV"
                oldValue = Me.cmbVuViec.SelectedValue
                oldTextValue = Me.cmbVuViec.Text
                sp = "spRepalceID_VV"
                colName = "ID_VV"
        End Select

        ' Nothing is changed unless the user answers Yes to the confirmation, which shows the
        ' column, the old value and the new value.
        If Dialogs.ThongBao("Quý vị chú ý!" & vbCrLf & "Quý vị có chắc chắn thay thế " & colName & ": '" & oldTextValue & "' (" & oldValue & ") bởi giá trị = '" & newTextValue & "' (" & newValue & ")" & vbCrLf & "(Lưu ý: nên sao lưu dự phòng dữ liệu trước khi thực hiện thao tác này)", MessageBoxButtons.YesNo, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            _readedScretPassword = False
            TotalAmount = 0
            ' The password is asked for only once, at the first checked row. A wrong entry exits
            ' before any stored procedure has run, because no earlier row was checked.
            For i As Integer = FlexGroupData.Grid.Rows.Fixed To FlexGroupData.Grid.Rows.Count - 1
                If FlexGroupData.Grid.GetCellCheck(i, FlexGroupData.Grid.Cols("CHON").Index) = CheckEnum.Checked Then
                    If Not _readedScretPassword Then
                        If Dialogs.ThongBaoNhap("Xin quý vị nhập mật mã trước khi thực hiện", "", True, MessageBoxIcon.Exclamation) <> SessionHelper.UserPassword Then
                            Exit Sub
                        End If
                        _readedScretPassword = True
                    End If
                    ' The row's record IDs are sent as 0 when the grid lacks the matching column.
                    If FlexGroupData.Grid.Cols.IndexOf("ID_PS") >= 0 Then ID_PS = DataHelper.GetValue(FlexGroupData.Grid.Rows(i)("ID_PS"), 0) Else ID_PS = 0
                    If FlexGroupData.Grid.Cols.IndexOf("ID_PSCT") >= 0 Then ID_PSCT = DataHelper.GetValue(FlexGroupData.Grid.Rows(i)("ID_PSCT"), 0) Else ID_PSCT = 0
                    If FlexGroupData.Grid.Cols.IndexOf("ID_VAT") >= 0 Then ID_VAT = DataHelper.GetValue(FlexGroupData.Grid.Rows(i)("ID_VAT"), 0) Else ID_VAT = 0
                    ' ps(4) declares five elements, 0 through 4. For colName "ID_KM" the last two
                    ' become @ID_KM (old) and @ID_KM_NEW (new). In the MA_TK case they are the old
                    ' code text as @MA_TK and the new value as @ID_TK_NEW.
                    Dim ps(4) As DbParameter
                    ps(0) = New DbParameter("@ID_PS", ID_PS, False)
                    ps(1) = New DbParameter("@ID_PSCT", ID_PSCT, False)
                    ps(2) = New DbParameter("@ID_VAT", ID_VAT, False)
                    If colName = "MA_TK" Then
                        ps(3) = New DbParameter("@" & colName, oldTextValue, False)
                        ps(4) = New DbParameter("@ID_TK_NEW", newValue, False)
                    Else
                        ps(3) = New DbParameter("@" & colName, oldValue, False)
                        ps(4) = New DbParameter("@" & colName & "_NEW", newValue, False)
                    End If
                    ' One procedure call per checked row. Each call's return value is added to
                    ' TotalAmount for the final message.
                    TotalAmount += Db.ExecuteSP(sp, ps, False)
                End If
            Next
            ' The completion message is shown only when the summed return value is positive.
            If TotalAmount > 0 Then Dialogs.ThongBao(App.Message_Updated & TotalAmount, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Each click flips the grid's filter row between shown and hidden.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        FlexGroupData.FilterRow = Not FlexGroupData.FilterRow
    End Sub
#End Region

End Class
