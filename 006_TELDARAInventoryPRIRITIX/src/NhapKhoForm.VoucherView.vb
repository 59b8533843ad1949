' Switches the voucher form between an editing state and a viewing state and keeps the toolbar
' buttons, grids and a status message in step with that state. UpdateVoucherView first records the
' action state for the given function id, then reads it back to decide whether editing is allowed.
' Editing shows Save and Cancel, while viewing shows the other toolbar buttons. ShowMessage is
' used by UpdateVoucherView to write the status text into the subtotal grid. RefInfo creates its
' transaction reference on first read.
Partial Public Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    Private WithEvents ReceiptDetailGrid As TELDARA.Controls.GridControl
    Private WithEvents DebitDetailGrid As TELDARA.Controls.GridControl

    Private Property ExtraValues As System.Collections.Generic.Dictionary(Of String, Object)
        Get
            Return _extraValues
        End Get
        Set(ByVal value As System.Collections.Generic.Dictionary(Of String, Object))
            _extraValues = value
        End Set
    End Property

    Public Property RefInfo As TELDARA.Transaction.TransactionRef
        Get
            ' Created on demand, so callers never get Nothing from the getter; assigning Nothing
            ' makes the next read build a fresh instance.
            If _transactionRef Is Nothing Then _transactionRef = New TELDARA.Transaction.TransactionRef
            Return _transactionRef
        End Get
        Set(ByVal value As TELDARA.Transaction.TransactionRef)
            _transactionRef = value
        End Set
    End Property

    Private Sub UpdateVoucherView(ByVal functionId As Integer)
        Dim allowEdit As Boolean = False
        SetActionState(Me, functionId)

        ' Edit mode applies when the state read back after SetActionState is 21, or when
        ' functionId is 31 whatever that state is.
        If GetActionState(Me) = 21 Or functionId = 31 Then
            allowEdit = True
            SetActiveControl(Me, GetSoCtBox(Me))
            FocusControl(GetSoCtBox(Me))
            ShowMessage(CStr(LookupText(29658)))
        Else
            allowEdit = False
            ClearErrorProvider(GetActiveGrid(Me))
            ' The second print button is shown only for vouchers whose GetVoucherTypeId2 result is
            ' 4.
            If GetVoucherTypeId2(_voucher) = 4 Then
                ApplyControlsVisibility(Me, True, GetSecondPrintButton(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Else
                ApplyControlsVisibility(Me, False, GetSecondPrintButton(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
            ShowMessage(String.Empty)
        End If

        ' These two calls are exact opposites, so the view-mode buttons and Save/Cancel are never
        ' visible together.
        ApplyControlsVisibility(Me, Not allowEdit, GetAddButton(Me), GetEditButton(Me), GetDeleteButton(Me), GetPrintButton(Me), GetSecondPrintButton(Me), GetCopyButton(Me), GetCreateVoucherPaymentButton(Me), Nothing, Nothing)
        ApplyControlsVisibility(Me, allowEdit, GetSaveButton(Me), GetCancelButton(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        ' In view mode the second print button follows the voucher-type rule set above.
        If Not allowEdit AndAlso GetVoucherTypeId2(_voucher) <> 4 Then
            SetItemVisible(GetSecondPrintButton(Me), False)
        End If

        ' This check runs after the toolbar pass above, so the payment button stays hidden in both
        ' modes when m_ID_LOAI_CT2 is 0.
        If m_ID_LOAI_CT2 = 0 Then
            SetItemVisible(GetCreateVoucherPaymentButton(Me), False)
        End If

        InitDefaultValue()

        ' Only the Ct, Vat and Cp grids also get new-row entry; the rest allow editing of existing
        ' rows only.
        SetGridAllowEditing(GetCtGrid(Me), allowEdit)
        SetGridAllowAddNew(GetCtGrid(Me), allowEdit)
        SetGridAllowEditing(GetVatGrid(Me), allowEdit)
        SetGridAllowAddNew(GetVatGrid(Me), allowEdit)
        SetGridAllowEditing(GetCpGrid(Me), allowEdit)
        SetGridAllowAddNew(GetCpGrid(Me), allowEdit)
        SetGridAllowEditing(GetCkGrid(Me), allowEdit)
        SetGridAllowEditing(GetGgGrid(Me), allowEdit)
        SetGridAllowEditing(GetTnkGrid(Me), allowEdit)
        SetGridAllowEditing(GetTdbGrid(Me), allowEdit)
        SetGridAllowEditing(GetPstsTabGroup(Me), allowEdit)
    End Sub

    Private Sub ShowMessage(ByVal message As String)
        ' The text goes into the first row after the fixed rows, so with one fixed row it lands in
        ' row 1. An empty message clears the cell.
        SetGridCellValue(GetSubtotalEdit(Me), GetGridFixedRowCount(GetGridRows(GetSubtotalEdit(Me))), LookupText(11362), message)
    End Sub
End Class
