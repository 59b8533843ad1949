' Validates and looks up the codes typed into the lookup fields of the inventory receipt form.
' Each field has up to three handlers. An open handler calls a dictionary class's SelectList with
' no current value. A prompt handler sets the member named by LookupText(10314) to 0 when the
' sender's LookupText(17594) member is empty. A validate handler passes the current value to
' SelectList and cancels validation when no row comes back. Warehouse validation also stores a
' field of the chosen row in _lineCounter, and the last handlers only move focus to grids and edit
' controls.
Imports TELDARA.CoreLib
Imports System.ComponentModel

Partial Public Class NhapKhoForm
    Inherits FormBase16

    ''' <summary>
    ''' Leaves an empty field alone and skips the check while the form is busy. Otherwise it
    ''' resolves the value against _warehouseTable and keeps focus on the control if nothing
    ''' matches.
    ''' </summary>
    Private Sub ValidateWarehouse(sender As Object, e As CancelEventArgs)
        If GetIsBusy(Me) Then Exit Sub
        If LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then Exit Sub
        Dim selectedKhoRow As DataRow
        Dim selectedValue As Object
        With New TELDARA.Dictionary.KhoClass
            ' The value is read before SelectList and written back to the same member afterwards
            ' with LateSetComplexMember, so the sender ends up holding whatever selectedValue is
            ' once the lookup returns.
            selectedValue = LateGetMember(sender, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing)
            selectedKhoRow = .SelectList(Me, sender, _warehouseTable, LookupText(17716), LookupText(12112), selectedValue, 0, True)
            LateSetComplexMember(sender, Nothing, LookupText(17036), New Object() {selectedValue}, Nothing, Nothing, True, False)
        End With
        If selectedKhoRow IsNot Nothing Then
            ' Stores the LookupText(17764) field of the chosen warehouse row in the form-level
            ' _lineCounter, with 0 handed to GetDataValue as the fallback. Other code reading
            ' _lineCounter therefore sees the last warehouse that validated successfully.
            _lineCounter = CInt(GetDataValue(GetRowField(selectedKhoRow, LookupText(17764)), 0))
        Else
            ' When no row matches, LookupText(17628) is set to False on the object returned by the
            ' sender's LookupText(17606) member. Setting e.Cancel stops the Validating event from
            ' completing, so focus stays on the field.
            LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17628), New Object() {False}, Nothing, Nothing, False, True)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the NguonLucClass list over _contractTable2 without a current value. It uses the same
    ''' table and LookupText arguments as ValidateResourceSource, so both handlers search the same
    ''' list.
    ''' </summary>
    Private Sub OpenResourceSourceLookup(sender As Object, e As EventArgs)
        With New TELDARA.Dictionary.NguonLucClass
            .SelectList(Me, sender, _contractTable2, LookupText(31634), LookupText(31660), LookupText(12306), Nothing, "", "")
        End With
    End Sub

    ''' <summary>
    ''' Unlike the other prompt handlers, this one calls setviewMA_SP on every call, whether or not
    ''' the field was empty.
    ''' </summary>
    Private Sub ResetAndRefreshView(sender As Object, e As EventArgs)
        If LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
            LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
        End If
        setviewMA_SP()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as ValidateWarehouse but changes no form state. A null SelectList
    ''' result is the only thing that cancels validation.
    ''' </summary>
    Private Sub ValidateResourceSource(sender As Object, e As CancelEventArgs)
        If GetIsBusy(Me) Then Exit Sub
        If LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then Exit Sub
        Dim selectedRow As DataRow
        Dim selectedValue As Object
        With New TELDARA.Dictionary.NguonLucClass
            selectedValue = LateGetMember(sender, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing)
            selectedRow = .SelectList(Me, sender, _contractTable2, LookupText(31634), LookupText(31660), LookupText(12306), selectedValue, "", "")
            LateSetComplexMember(sender, Nothing, LookupText(17036), New Object() {selectedValue}, Nothing, Nothing, True, False)
        End With
        If selectedRow Is Nothing Then
            LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17628), New Object() {False}, Nothing, Nothing, False, True)
            e.Cancel = True
        End If
    End Sub

    Private Sub OpenItemCategoryLookup(sender As Object, e As EventArgs)
        With New TELDARA.Dictionary.KhoanMucClass
            .SelectList(Me, sender, _itemCategoryTable, LookupText(17664), LookupText(414), Nothing)
        End With
    End Sub

    Private Sub ShowItemCategoryPrompt(sender As Object, e As EventArgs)
        If LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
            LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Follows the pattern of the other validators, but the early exit for an empty value also
    ''' depends on _hasAccessRightI.
    ''' </summary>
    Private Sub ValidateItemCategory(sender As Object, e As CancelEventArgs)
        If GetIsBusy(Me) Then Exit Sub
        ' The early exit happens only when _hasAccessRightI is False and the value's text is
        ' empty. When _hasAccessRightI is True, an empty value still goes through SelectList, and
        ' if no row is found, validation is cancelled.
        If Not _hasAccessRightI And LateGetMember(sender, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing).ToString() = "" Then Exit Sub
        Dim selectedRow As DataRow
        Dim selectedValue As Object
        With New TELDARA.Dictionary.KhoanMucClass
            selectedValue = LateGetMember(sender, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing)
            selectedRow = .SelectList(Me, sender, _itemCategoryTable, LookupText(17664), LookupText(414), selectedValue)
            LateSetComplexMember(sender, Nothing, LookupText(17036), New Object() {selectedValue}, Nothing, Nothing, True, False)
        End With
        If selectedRow Is Nothing Then
            LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17628), New Object() {False}, Nothing, Nothing, False, True)
            e.Cancel = True
        End If
    End Sub

    Private Sub OpenTaskLookup(sender As Object, e As EventArgs)
        With New TELDARA.Dictionary.VuViecClass
            .SelectList(Me, sender, _taskTable, LookupText(17690), LookupText(540), Nothing)
        End With
    End Sub

    Private Sub ShowTaskPrompt(sender As Object, e As EventArgs)
        If LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
            LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same layout as ValidateItemCategory, with _disableFilter as the flag that
    ''' controls the empty-value exit.
    ''' </summary>
    Private Sub ValidateTask(sender As Object, e As CancelEventArgs)
        If GetIsBusy(Me) Then Exit Sub
        ' When _disableFilter is True, an empty value is still looked up in _taskTable and can
        ' cancel validation. When it is False, an empty field is accepted as is.
        If Not _disableFilter And LateGetMember(sender, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing).ToString() = "" Then Exit Sub
        Dim selectedRow As DataRow
        Dim selectedValue As Object
        With New TELDARA.Dictionary.VuViecClass
            selectedValue = LateGetMember(sender, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing)
            selectedRow = .SelectList(Me, sender, _taskTable, LookupText(17690), LookupText(540), selectedValue)
            LateSetComplexMember(sender, Nothing, LookupText(17036), New Object() {selectedValue}, Nothing, Nothing, True, False)
        End With
        If selectedRow Is Nothing Then
            LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17628), New Object() {False}, Nothing, Nothing, False, True)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The list opens only while IsFormEditable(Me) holds, and it uses the form's
    ''' _contractIncurredMain instance.
    ''' </summary>
    Private Sub OpenContractIncurredLookup(sender As Object, e As EventArgs)
        If IsFormEditable(Me) Then
            _contractIncurredMain.SelectList(Me, sender, _contractTable, LookupText(31688), LookupText(930), Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Applies the empty-field reset only when the form is editable; in any other state the handler
    ''' does nothing.
    ''' </summary>
    Private Sub CheckContractIncurred(sender As Object, e As EventArgs)
        If IsFormEditable(Me) Then
            If LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
                LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a new PhatSinhHopDongMainClass for each validation and passes the same table,
    ''' LookupText arguments and False flag as OpenContractIncurredLookup.
    ''' </summary>
    Private Sub ValidateContractIncurred(sender As Object, e As CancelEventArgs)
        If GetIsBusy(Me) Then Exit Sub
        If LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then Exit Sub
        Dim selectedRow As DataRow
        Dim selectedValue As Object
        With New PhatSinhHopDongMainClass
            selectedValue = LateGetMember(sender, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing)
            selectedRow = .SelectList(Me, sender, _contractTable, LookupText(31688), LookupText(930), selectedValue, False)
            LateSetComplexMember(sender, Nothing, LookupText(17036), New Object() {selectedValue}, Nothing, Nothing, True, False)
        End With
        If selectedRow Is Nothing Then
            LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17628), New Object() {False}, Nothing, Nothing, False, True)
            e.Cancel = True
        End If
    End Sub

    Private Sub OpenLotLookup(sender As Object, e As EventArgs)
        ' DirectCast throws InvalidCastException if _currentLotBatch does not hold a
        ' TELDARA.Transaction.bit2LoHang.
        DirectCast(_currentLotBatch, TELDARA.Transaction.bit2LoHang).SelectList(Me, sender, _lotTable, LookupText(31726), LookupText(11976), Nothing)
    End Sub

    ''' <summary>
    ''' Unlike the other validators, this one does not check GetIsBusy and never sets e.Cancel. A
    ''' non-empty code is passed to SelectList as a String, and the field can be left whatever the
    ''' lookup finds.
    ''' </summary>
    Private Sub ValidateLot(sender As Object, e As CancelEventArgs)
        Dim lotCode As String
        If LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) <> "" Then
            lotCode = CStr(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing))
            Dim selectedRow As DataRow = DirectCast(_currentLotBatch, TELDARA.Transaction.bit2LoHang).SelectList(Me, sender, _lotTable, LookupText(31726), LookupText(11976), lotCode)
        End If
    End Sub

    Private Sub ShowLotPrompt(sender As Object, e As EventArgs)
        ' Converts the value with CStr and tests it with IsTextEmpty instead of comparing it to ""
        ' as the other prompt handlers do.
        If IsTextEmpty(CStr(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing))) Then
            LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
        End If
    End Sub

    Private Sub SyncSelectedValue(sender As Object, e As EventArgs)
        ' Shows or hides the control from GetDependentControl according to the sender's Boolean
        ' member LookupText(1264). CBool throws if that member cannot be converted.
        SetControlVisible(GetDependentControl(Me), CBool(LateGetMember(sender, Nothing, LookupText(1264), New Object() {}, Nothing, Nothing, Nothing)))
    End Sub

    ''' <summary>
    ''' The remaining handlers only move focus. Two of them target the detail grids and the rest
    ''' target the edit controls returned by the GetPtr helpers; none of them reads the sender.
    ''' </summary>
    Private Sub ShowWarehouseDialog(sender As Object, e As EventArgs)
        FocusGrid(GetCtGrid(Me))
    End Sub

    Private Sub ShowVatDialog(sender As Object, e As EventArgs)
        FocusGrid(GetVatGrid(Me))
    End Sub

    Private Sub ShowItemCategoryDialog(sender As Object, e As EventArgs)
        FocusControl(GetPtrCkEdit(Me))
    End Sub

    Private Sub ShowTaskDialog(sender As Object, e As EventArgs)
        FocusControl(GetPtrGgEdit(Me))
    End Sub

    Private Sub ShowTnkEditDialog(sender As Object, e As EventArgs)
        FocusControl(GetPtrTnkEdit(Me))
    End Sub

    Private Sub ShowLotDialog(sender As Object, e As EventArgs)
        FocusControl(GetPtrTdbEdit(Me))
    End Sub

End Class
