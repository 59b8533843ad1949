' Loads a list of transactions for the chosen date range and warehouse into a master grid, then
' loads detail rows for the selected master row into a second grid. loadData runs FetchDataWorker
' inside a wait window, which fills the shared _gridData. After a successful fetch, loadData binds
' the table, marks each row with an image through SetState and builds subtotals using the GroupOn
' and TotalOn columns. loadPSCT is called at the end of every loadData. Change handlers rebuild
' the subtotals, RefreshFormState picks which buttons are visible, and HandleDataAction keeps the
' master grid in step with add, edit and delete actions raised elsewhere.
Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid
Imports TELDARA.Resources
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Inventory
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Partial Public Class NhapKhoListForm : Inherits FormBase16


#Region " Declartion "
    ''' <summary>
    ''' Column that subtotal rows group by. It is read each time SetupGridSubtotals runs, so a new
    ''' value only shows on the next load or data change.
    ''' </summary>
    Property GroupOn() As String
        Get
            Return _groupOnColumn
        End Get
        Set(ByVal Value As String)
            _groupOnColumn = Value
        End Set
    End Property
    ''' <summary>
    ''' Column whose values are summed in the subtotal rows, read at the same points as GroupOn.
    ''' </summary>
    Property TotalOn() As String
        Get
            Return _totalOnColumn
        End Get
        Set(ByVal value As String)
            _totalOnColumn = value
        End Set
    End Property

#End Region

#Region " Manager Form Controls "
    ''' <summary>
    ''' When index is non-zero it is stored as the new action state before the buttons are laid out.
    ''' States 21 and 31 hide every action button including Select. State 16 shows only Select. Any
    ''' other state shows add, edit, delete and print and hides Select. The extra button is hidden
    ''' in states 21, 31 and 16 but is not touched in the last branch, so it keeps whatever
    ''' visibility it had.
    ''' </summary>
    Private Sub RefreshFormState(Optional ByVal index As Integer = 0)
        If index <> 0 Then
            SetActionState(Me, index)
        End If
        If GetActionState(Me) = 21 Or GetActionState(Me) = 31 Then
            SetControlsVisible2(Me, False, GetBtnAdd(Me), GetBtnEdit(Me), GetBtnDelete(Me), GetBtnPrint(Me), GetExtraButton(Me), Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible2(Me, False, GetBtnSelect(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ElseIf GetActionState(Me) = 16 Then
            SetControlsVisible2(Me, False, GetBtnAdd(Me), GetBtnEdit(Me), GetBtnDelete(Me), GetBtnPrint(Me), GetExtraButton(Me), Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible2(Me, True, GetBtnSelect(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            SetControlsVisible2(Me, True, GetBtnAdd(Me), GetBtnEdit(Me), GetBtnDelete(Me), GetBtnPrint(Me), Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible2(Me, False, GetBtnSelect(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub
#End Region

#Region " Valid Form Data "
    Function validFormData() As Boolean
        Dim iResult As Integer = 0
        Dim sSaveError As String = ""
        If iResult > 0 Then
            If sSaveError <> "" Then
                Dim msg As String = imsgEMSG20160 & vbNewLine
                msg += sSaveError
                ShowNotification(msg, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            Return False
        End If
        Dim menhGia As Integer = 0
        If menhGia > 0 Then
            Return True
        Else
            ShowNotification(GetInvalidDataMessage(), MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        End If
    End Function
#End Region

#Region " Load data "
    ''' <summary>
    ''' Runs inside the wait window. The result starts at -1 so any exit other than the success path
    ''' reports failure; it becomes 1 only after _gridData is filled. On error the message stays up
    ''' for five seconds before the result is set back to -1.
    ''' </summary>
    Private Sub FetchDataWorker(ByVal sender As System.Object, ByVal e As TELDARA.CoreLib.WaitWindowEventArgs)
        SetWaitResult(e, -1)
        Try
            SetWaitMessage(GetWaitWindow(e), iLoadding)
            ' The warehouse id comes from the dropdown's tag, with 0 passed to GetDataValue as the
            ' fallback.
            Dim maKho As Integer = CInt(GetDataValue(GetTextBoxTag(GetC1ddMaKho(Me)), 0))
            _gridData = CType(LoadProductTransactions(_goodsTransaction, CDate(GetTextBoxValue(GetC1dTuNgay(Me))), CDate(GetTextBoxValue(GetC1dDenNgay(Me))), GetVoucherTypeId(_voucher), IsCheckBoxChecked(GetChkChiTietKho(Me)), maKho, 0), DataTable)
            SetWaitResult(e, 1)
            SetReloadFlag(Me, False)
        Catch ex As Exception
            SetWaitMessage(GetWaitWindow(e), FormatString(iLoadDataError, GetExceptionMessage(ex)))
            SetStopMarquee(GetWaitWindow(e), True)
            SleepThread(5000)
            SetWaitResult(e, -1)
        End Try
    End Sub

    ''' <summary>
    ''' Without ForceLoad nothing happens. The grid is rebound only when the worker reports a result
    ''' of 0 or more, so a failed fetch leaves the previous rows in place; the detail reload at the
    ''' end runs either way.
    ''' </summary>
    Public Sub loadData(Optional ByVal ForceLoad As Boolean = False)
        If Not ForceLoad Then Exit Sub
        SetControlCursor(Me, GetWaitCursor())
        If WaitWindow.Show(AddressOf FetchDataWorker) >= 0 Then
            SetGridIsBusy(GetC1gPsth(Me), True)
            SetGridDataSource(GetC1gPsth(Me), _gridData)
            ' The computed MaMH column is added only when the table lacks it, so a table that
            ' already carries it does not get it twice.
            If FindColumnIndex(GetTableColumns(_gridData), FIELD_MaMH) < 0 Then
                Dim dcMaMH As New DataColumn(FIELD_MaMH, GetType(System.String))
                SetColumnExpression(dcMaMH, iMaMH)
                AddColumn(GetTableColumns(_gridData), dcMaMH)
            End If
            SetState(_gridData)
            RestoreGridCaption(GetC1gPsth(Me), Nothing, AutoSizeModeEnum.AllCells)
            SetGridSelectionMode(GetC1gPsth(Me), SelectionModeEnum.ListBox)
            SetGridIsBusy(GetC1gPsth(Me), False)
            SetToolStripItemText(GetLblSoBanGhi(Me), CStr(GetRowCount(GetTableRows(_gridData))))
            ' Focus goes to the grid only if it has rows beyond its fixed header rows; otherwise
            ' it moves to the control after the from-date label.
            If GetFlexRowCount(GetFlexGridRows(GetC1gPsth(Me))) > GetFixedRowCount(GetFlexGridRows(GetC1gPsth(Me))) Then
                FocusGrid(GetC1gPsth(Me))
            Else
                SelectNextFormControl(Me, GetLblTuNgay(Me), True, True, True, True)
            End If
            SetReloadFlag(Me, False)
            SetupGridSubtotals(GetC1gPsth(Me), TotalOn, GroupOn, AggregateEnum.Sum, IsCheckBoxChecked(GetChkSubTotal(Me)))
        End If
        SetControlCursor(Me, GetDefaultCursor())
        loadPSCT(0)
    End Sub

    ''' <summary>
    ''' Adds the image column if it is missing, then fills it for every row: rows whose IsDelete
    ''' value is True get the locked label's image, and all other rows get the unlocked one.
    ''' </summary>
    Public Sub SetState(ByRef dtData As DataTable)
        If GetColumnByName(GetTableColumns(dtData), FIELD_ID_ChungTu) Is Nothing Then
            AddTypedColumn(GetTableColumns(dtData), FIELD_ID_ChungTu, GetType(Image))
        End If
        For i As Integer = 0 To GetRowCount(GetTableRows(dtData)) - 1
            If GetRowValue2(GetRowAt(GetTableRows(dtData), i), FIELD_IsDelete) = True Then
                SetRowValue(GetRowAt(GetTableRows(dtData), i), FIELD_ID_ChungTu, GetLabelImage(GetLblLocked(Me)))
            Else
                SetRowValue(GetRowAt(GetTableRows(dtData), i), FIELD_ID_ChungTu, GetLabelImage(GetLblUnLocked(Me)))
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Does nothing while the detail panel is collapsed or the master grid is unbound. With ID_PS 0
    ''' and the cursor on a data row, the id is read from that row's ID_MH cell, and a null cell
    ''' gives 0. For example, with one fixed row and the cursor on row 3, row 3's ID_MH is used. If
    ''' the cursor is on a header row, the details load for id 0.
    ''' </summary>
    Public Sub loadPSCT(Optional ByVal ID_PS As Integer = 0)
        If IsPanel2Collapsed(GetSplitContainer1(Me)) Or GetGridDataSource(GetC1gPsth(Me)) Is Nothing Then Exit Sub
        If ID_PS = 0 And GetCurrentRow(GetC1gPsth(Me)) >= GetFixedRowCount(GetFlexGridRows(GetC1gPsth(Me))) Then
            ID_PS = CInt(IIf(IsNullValue(GetCellValue(GetC1gPsth(Me), GetCurrentRow(GetC1gPsth(Me)), FIELD_ID_MH)), 0, GetCellValue(GetC1gPsth(Me), GetCurrentRow(GetC1gPsth(Me)), FIELD_ID_MH)))
        End If
        SetControlCursor(Me, GetWaitCursor())
        _detailTable = CType(LoadProductDetails(_goodsTransaction, ID_PS, False, False, False, False, False), DataTable)
        SetGridIsBusy(GetC1gPsct(Me), True)
        SetGridDataSource(GetC1gPsct(Me), _detailTable)
        RestoreGridCaption(GetC1gPsct(Me), Nothing, AutoSizeModeEnum.AllCells)
        ' The grid passes through an Object variable into SetStyleDonViTinh and is then stored
        ' back on the form, cast to GridControl.
        Dim grid As Object = GetC1gPsct(Me)
        _donViTinh.SetStyleDonViTinh(grid, LookupText(12566), LookupText(14092), Nothing)
        SetC1gPsct(Me, CType(grid, GridControl))
        SetGridIsBusy(GetC1gPsct(Me), False)
        SetControlCursor(Me, GetDefaultCursor())
    End Sub

    ''' <summary>
    ''' This handler and the two below share the same guard. Subtotals are rebuilt only when the
    ''' form is not busy and the master grid has a data source.
    ''' </summary>
    Private Sub OnAfterDataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsFormBusy(Me) AndAlso Not GetGridDataSource(GetC1gPsth(Me)) Is Nothing Then
            SetupGridSubtotals(GetC1gPsth(Me), TotalOn, GroupOn, AggregateEnum.Sum, IsCheckBoxChecked(GetChkSubTotal(Me)))
        End If
    End Sub

    Private Sub HandleDataListChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        If Not IsFormBusy(Me) AndAlso Not GetGridDataSource(GetC1gPsth(Me)) Is Nothing Then
            SetupGridSubtotals(GetC1gPsth(Me), TotalOn, GroupOn, AggregateEnum.Sum, IsCheckBoxChecked(GetChkSubTotal(Me)))
        End If
    End Sub

    Private Sub UpdateGridAggregates(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsFormBusy(Me) AndAlso Not GetGridDataSource(GetC1gPsth(Me)) Is Nothing Then
            SetupGridSubtotals(GetC1gPsth(Me), TotalOn, GroupOn, AggregateEnum.Sum, IsCheckBoxChecked(GetChkSubTotal(Me)))
        End If
    End Sub

    ''' <summary>
    ''' Finds the master row whose ID_MH matches the action data, searching from the first row after
    ''' the fixed rows. Action code 40 removes that row when it is found.
    ''' </summary>
    Private Sub HandleDataAction(ByVal e As TELDARA.CoreLib.DataActionEventArgs)
        Try
            Dim bookmark As Integer = FindGridRow(GetC1gPsth(Me), CallByName(GetActionData(e), FIELD_ID_MH, CallType.Get), GetFixedRowCount(GetFlexGridRows(GetC1gPsth(Me))), GetColumnIndex(GetFlexColumnByName(GetFlexGridColumns(GetC1gPsth(Me)), FIELD_ID_MH)), False)
            If GetActionCode(e) = 40 Then
                'Delete row
                If bookmark >= GetFixedRowCount(GetFlexGridRows(GetC1gPsth(Me))) Then
                    RemoveFlexRow(GetFlexGridRows(GetC1gPsth(Me)), bookmark)
                End If
            Else
                ' For other codes, a matching row is overwritten with the action data; otherwise a
                ' new row is appended.
                If bookmark >= 0 Then
                    ImportRowObject(GetFlexRowAt(GetFlexGridRows(GetC1gPsth(Me)), bookmark), GetActionData(e))
                Else
                    Dim row As Object = AddFlexRow(GetFlexGridRows(GetC1gPsth(Me)))
                    ImportRowObject(row, GetActionData(e))
                    ' A new row gets today's date in both date fields, the current user's name and
                    ' the unlocked image, the same image SetState gives rows that are not marked
                    ' deleted.
                    SetRowCell(row, FIELD_ID_DV, GetToday().Date)
                    SetRowCell(row, FIELD_ID_PSKho, GetToday().Date)
                    SetRowCell(row, FIELD_ID_NHANVIEN, GetUserName())
                    SetRowCell(row, FIELD_ID_ChungTu, GetLabelImage(GetLblUnLocked(Me)))
                End If
            End If
        Catch ex As Exception
            ' Any exception is shown as a notification. Changes made to the grid before the
            ' failure stay in place.
            ShowNotification(GetExceptionMessage(ex), MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

End Class
