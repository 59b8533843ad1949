' Runs the commands of a goods-receipt form: building a linked voucher, stepping through a list of
' transaction ids, deleting, saving, cancelling edits and closing. m_dtINDEX holds one column of
' transaction ids and _currentPageIndex points into it. UpdatePositionItem keeps both in step and
' refreshes the position label, and cmdMove_Click reads them to pick the id it passes to
' loadChungTu. Save and delete both set ReLoad on the owner form when there is one, then raise a
' data-changed event built from _goodsTransaction.
#Region "Imports"

Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.Transaction

#End Region

Partial Public Class NhapKhoForm : Inherits FormBase16

#Region "Private fields"

    ''' <summary>
    ''' Table handed to GoodsTransaction.SaveAll as its third argument when saving.
    ''' </summary>
    Private m_dtKHO As DataTable

#End Region

#Region "Base Method"

    ''' <summary>
    ''' Builds a TransactionRef for a new document of type m_ID_LOAI_CT2 that points back to the
    ''' current goods transaction, then opens the reference dialog with it. When m_ID_LOAI_CT2 is 0
    ''' the user only gets a message and nothing is built.
    ''' </summary>
    Private Sub CreateLinkedVoucher_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_ID_LOAI_CT2 = 0 Then
            ShowNotification(GetNoPermissionMessage() & LookupText(18442), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        ' Runs before any value is read from _goodsTransaction below.
        BindReceiptControls()

        Dim r As New TransactionRef()
        SetTransCommand(r, 51)
        SetTransId(r, 0)
        SetTransDocumentType(r, m_ID_LOAI_CT2)
        SetRefTransId(r, GetTransactionId(_goodsTransaction))
        SetRefTransCode(r, GetVoucherNo(_goodsTransaction))
        SetRefTransDocumentType(r, GetVoucherTypeId(_goodsTransaction))
        SetRefTransType(r, 32)
        SetNote(r, FormatText(LookupText(31218), GetVoucherNo(_goodsTransaction)))

        ' A nonzero VAT amount adds 128 to the reference type, so 32 becomes 160. A zero amount
        ' leaves it at 32.
        If GetVatAmount(_goodsTransaction) <> 0D Then
            SetRefTransType(r, GetRefTransType(r) + 128)
        End If

        ShowRefTransactionDialog(r, Me)
    End Sub

    ''' <summary>
    ''' Updates m_dtINDEX and _currentPageIndex for ID_PS, then shows "position of count" using the
    ''' format string kept in the position label's tag.
    ''' </summary>
    Public Sub UpdatePositionItem(ByVal ID_PS As Integer, ByVal action As Integer)
        Dim m_dr As DataRow

        ' The one-column id table is created on first use, so every later branch can assume it
        ' exists.
        If m_dtINDEX Is Nothing Then
            m_dtINDEX = New DataTable()
            AddDataColumn(GetTableColumns(m_dtINDEX), LookupText(14010), ConvertHandleToType(ResolveTypeHandle(16777219)))
        End If

        If GetActionState(Me) = 21 Then
            ' State 21 appends ID_PS as the last row only when ComputeTableValue gives 0 or less
            ' for it, and points the index at that row. For example, with 3 rows the new row gets
            ' index 3.
            If ComputeTableValue(m_dtINDEX, LookupText(18586), LookupText(18614) & ID_PS) <= 0 Then
                m_dr = CType(NewDataRow(m_dtINDEX), DataRow)
                SetRowValue(m_dr, LookupText(14010), ID_PS)
                AddDataRow(GetRows(m_dtINDEX), m_dr)
                AcceptTableChanges(m_dtINDEX)
                _currentPageIndex = GetRowCount2(GetRows(m_dtINDEX)) - 1
            End If
        ElseIf action = 40 Then
            ' Action 40 removes ID_PS's row. If the removed row was the last one, the index falls
            ' back to the new last row: deleting index 4 of 5 rows leaves 4 rows and index 3. If
            ' the list empties, the index becomes -1.
            _currentPageIndex = FindRowIndex(m_dtINDEX, LookupText(14010), ID_PS)
            If _currentPageIndex >= 0 Then
                DeleteDataRow(GetRowAt(GetRows(m_dtINDEX), _currentPageIndex))
                AcceptTableChanges(m_dtINDEX)
                If _currentPageIndex >= GetRowCount2(GetRows(m_dtINDEX)) Then
                    _currentPageIndex = GetRowCount2(GetRows(m_dtINDEX)) - 1
                End If
            End If
        Else
            _currentPageIndex = FindRowIndex(m_dtINDEX, LookupText(14010), ID_PS)
        End If

        ' An empty list shows plain "1" instead of the formatted position.
        If GetRowCount2(GetRows(m_dtINDEX)) > 0 Then
            SetItemText(GetPositionLabel(Me), FormatString(CStr(GetItemTag(GetPositionLabel(Me))), _currentPageIndex + 1, GetRowCount2(GetRows(m_dtINDEX))))
        Else
            SetItemText(GetPositionLabel(Me), CStr(1))
        End If
    End Sub

    ''' <summary>
    ''' Picks the new index from the clicked button's name, clamping at both ends, and reloads only
    ''' when the index actually changed.
    ''' </summary>
    Private Sub cmdMove_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oldIndex As Integer = _currentPageIndex
        Dim buttonName As String

        If GetRowCount2(GetRows(m_dtINDEX)) <= 0 Then
            Exit Sub
        End If

        ' sender is typed Object, so Name is read late-bound.
        buttonName = CStr(sender.Name)

        If buttonName = GetItemName(GetMoveFirstButton(Me)) Then
            _currentPageIndex = 0
        ElseIf buttonName = GetItemName(GetMovePreviousButton(Me)) Then
            If _currentPageIndex > 0 Then
                _currentPageIndex -= 1
            End If
        ElseIf buttonName = GetItemName(GetMoveNextButton(Me)) Then
            If _currentPageIndex < GetRowCount2(GetRows(m_dtINDEX)) - 1 Then
                _currentPageIndex += 1
            End If
        ElseIf buttonName = GetItemName(GetMoveLastButton(Me)) Then
            _currentPageIndex = GetRowCount2(GetRows(m_dtINDEX)) - 1
        End If

        ' For example, Previous at index 0 or Next on the last row leaves the index unchanged, so
        ' nothing is reloaded.
        If _currentPageIndex = oldIndex Then
            Exit Sub
        End If

        ' A negative index loads transaction id 0.
        If _currentPageIndex < 0 Then
            TransactionId = 0
        Else
            TransactionId = CInt(GetRowField(GetRowAt(GetRows(m_dtINDEX), _currentPageIndex), LookupText(14010)))
        End If

        loadChungTu(TransactionId)
    End Sub
#End Region

    ''' <summary>
    ''' Stops for an unsaved transaction (id 0), refuses a locked one with lockInfo appended to the
    ''' message, then asks for confirmation. Asset transactions need a second confirmation and call
    ''' DeleteGoodsRecord before DeleteItem.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If GetTransactionId(_goodsTransaction) = 0 Then
            Exit Sub
        End If

        Dim lockInfo As String = String.Empty
        If TransactionHelper.IsLocked(GetTransactionId(_goodsTransaction), 32, lockInfo) Then
            ShowNotification(LookupText(17354) & lockInfo, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        If ShowNotification(LookupText(31270) & GetVoucherNo(_goodsTransaction) & LookupText(31350), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then
            Exit Sub
        End If

        GetTransactionId(_goodsTransaction)

        If IsAssetTransaction Then
            If ShowNotification(LookupText(31396), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then
                Exit Sub
            End If
            DeleteGoodsRecord(GoodsTransaction, GetTransactionId(_goodsTransaction))
        End If

        ' Only a successful DeleteItem reloads the owner, raises the event with action 40 and
        ' closes the form. On failure the form stays open.
        If DeleteItem(_goodsTransaction, GetTransactionId(_goodsTransaction)) Then
            If GetOwnerForm(Me) IsNot Nothing Then
                SetPropertyValue(GetOwnerForm(Me), PropertyHelper.GetName(Of FormBase, Boolean)(Function(f) f.ReLoad), True)
            End If
            RaiseDataChanged(Me, New DataActionEventArgs(_goodsTransaction, 40))
            CloseForm(Me)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Commits pending edits in all four grids and recalculates before binding, so
        ' PrepairUpdateSub, ValidForm and SaveAll work on the final values.
        FinishGridEditing(GetCtGrid(Me))
        FinishGridEditing(GetCpGrid(Me))
        FinishGridEditing(GetCkGrid(Me))
        FinishGridEditing(GetVatGrid(Me))
        CalculateCP()
        BindReceiptControls()
        PrepairUpdateSub()

        If Not ValidForm() Then
            Exit Sub
        End If

        ' SaveAll also receives the voucher's four tab flags, the asset flag and _lotNumber
        ' alongside the tables.
        Dim bResult As Boolean = GoodsTransaction.SaveAll(_goodsTransaction, RefInfo, m_dtKHO, ItemTable, _
                                                      Nothing, DetailTable, IsCkTabEnabled(_voucher), IsGgTabEnabled(_voucher), IsTnkTabEnabled(_voucher), _
                                                      IsTdbTabEnabled(_voucher), IsAssetTransaction, False, _lotNumber)

        If bResult Then
            SetDocumentNumber(_voucher, GetVoucherNo(_goodsTransaction))
            SetFormDefaultValue(Me, LookupText(11348), GetVoucherNumber(_voucher))

            ' TryGet defaults to 0, so a missing key takes the Else branch and stores empty
            ' strings in place of the three VAT grid defaults.
            If DirectCast(DirectCast(_voucher, LoaiChungTuClass).CustomConfig, Dictionary(Of String, Object)).TryGet(Of Integer)(LookupText(17530), 0) <> 0 Then
                UpdateDefaultValues(_voucher, CStr(GetFormDefaultValue(Me, LookupText(11348), Nothing)), _
                                    CStr(GetFormDefaultValue(Me, GetControlName(GetVatGrid(Me)) & LookupText(802), Nothing)), _
                                    CStr(GetFormDefaultValue(Me, GetControlName(GetVatGrid(Me)) & LookupText(11164), Nothing)), _
                                    CStr(GetFormDefaultValue(Me, GetControlName(GetVatGrid(Me)) & LookupText(11182), Nothing)))
            Else
                UpdateDefaultValues(_voucher, CStr(GetFormDefaultValue(Me, LookupText(11348), Nothing)), "", "", "")
            End If

            ' The form's TransactionId is refreshed from _goodsTransaction after SaveAll returns
            ' true.
            TransactionId = GetTransactionId(_goodsTransaction)
            SetReload(Me, True)

            If GetOwnerForm(Me) IsNot Nothing Then
                SetPropertyValue(GetOwnerForm(Me), PropertyHelper.GetName(Of FormBase, Boolean)(Function(f) f.ReLoad), True)
            End If

            ' Unlike delete's fixed 40, the event carries the form's current action state.
            RaiseDataChanged(Me, New DataActionEventArgs(_goodsTransaction, GetActionState(Me)))
            UpdateVoucherView(12)
            ShowAlert(GetUpdatedMessage(), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End If
    End Sub

    Private Sub CancelEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Works only in states 21 or 31. After confirmation it reloads the id returned by
        ' GetSavedSessionId for the voucher type, discarding the unsaved edits.
        If GetActionState(Me) = 21 Or GetActionState(Me) = 31 Then
            If ShowNotification(GetConfirmCancelUpdateMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
                TransactionId = GetSavedSessionId(GetVoucherTypeId3(_voucher))
                loadChungTu(TransactionId)
                UpdateVoucherView(37)
            End If
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CloseForm(Me)
    End Sub

End Class
