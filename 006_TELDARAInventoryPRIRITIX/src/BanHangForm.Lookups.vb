' Event handlers for the lookup fields of the sales form: each opens a picker through a dictionary
' class's SelectList, passing the form, the sender control and a cached table, then acts on the
' returned row or on its absence. Customer pickers copy the chosen row into the name, address and
' tax-code boxes and into GetOptions(), so later code can read the same customer from either
' place. Validating handlers rerun the picker with the typed text and cancel validation when no
' row matches. Activate and refresh handlers reset a blank control's value member to 0 and clear
' dependent text before recalculating.
Imports TELDARA.Dictionary
Imports TELDARA.Transaction
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports System.ComponentModel
Partial Public Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Danh mục"
    ''' <summary>
    ''' Opens the picker with no preset value (Nothing); when it returns Nothing, every box and
    ''' option is left untouched.
    ''' </summary>
    Private Sub HandleObjectLookup(ByVal e As Object, ByVal o As EventArgs)
        Dim _row As DataRow
        _row = (New Dictionary.DoiTuongClass).SelectList(Me, e, _objectTable, GetResourceString(17568), m_BIT_LOAI_DT, GetResourceString(146), Nothing, False, "", "")
        If (_row Is Nothing) Then Exit Sub
        SetC1TextBoxValue(GetCustomerName(Me), _row(GetResourceString(10748)).ToString())
        ' Address and tax code always go to the box Tag, but their visible value is overwritten
        ' only when the salutation box is empty, so text already entered there is kept.
        SetC1TextBoxTag(GetAddress(Me), _row(GetResourceString(11240)).ToString())
        SetC1TextBoxTag(GetTaxCode(Me), _row(GetResourceString(11258)).ToString())
        If (GetTextBoxText2(GetSalutation(Me)) = "") Then
            SetC1TextBoxValue(GetAddress(Me), _row(GetResourceString(11240)).ToString())
            SetC1TextBoxValue(GetTaxCode(Me), _row(GetResourceString(11258)).ToString())
        End If
        ' The first option stores the raw column object without ToString, so its original type is
        ' kept; the other four are stored as strings.
        GetOptions().SetValue(GetResourceString(10764), _row(GetResourceString(10764)))
        GetOptions().SetValue(GetResourceString(146), _row(GetResourceString(146)).ToString())
        GetOptions().SetValue(GetResourceString(10748), _row(GetResourceString(10748)).ToString())
        GetOptions().SetValue(GetResourceString(11240), _row(GetResourceString(11240)).ToString())
        GetOptions().SetValue(GetResourceString(11258), _row(GetResourceString(11258)).ToString())
    End Sub
    ''' <summary>
    ''' When the sender's text member reads empty, its value member is reset to 0 and the customer
    ''' name and the address and tax tags are cleared; calculateCongNo then runs in either case, so
    ''' the result follows the current selection.
    ''' </summary>
    Private Sub HandleDebtRecalc(ByVal e As Object, ByVal o As EventArgs)
        If (LateGetMember(e, Nothing, GetResourceString(17594), New Object() {}, Nothing, Nothing, Nothing) = "") Then
            LateSetValue(e, Nothing, GetResourceString(10314), New Object() {0}, Nothing, Nothing)
            SetC1TextBoxValue(GetCustomerName(Me), "")
            SetC1TextBoxTag(GetAddress(Me), "")
            SetC1TextBoxTag(GetTaxCode(Me), "")
        End If
        calculateCongNo()
    End Sub
    ''' <summary>
    ''' Validation does nothing while the form is not editable or is busy; with _isApprovalRequired
    ''' False, an empty entry is accepted without a lookup.
    ''' </summary>
    Private Sub HandleValidatingSave(ByVal e As Object, ByVal o As System.ComponentModel.CancelEventArgs)
        Dim _row As DataRow
        If Not IsFormEditable(Me) Then Exit Sub
        If IsFormBusy(Me) Then Exit Sub
        If (Not _isApprovalRequired And LateGetMember(e, Nothing, GetResourceString(17036), New Object() {}, Nothing, Nothing, Nothing).ToString() = "") Then Exit Sub
        Dim _value As Object = LateGetMember(e, Nothing, GetResourceString(17036), New Object() {}, Nothing, Nothing, Nothing)
        ' Same picker as HandleObjectLookup but seeded with the typed value, which is then written
        ' back to the control.
        _row = (New Dictionary.DoiTuongClass).SelectList(Me, e, _objectTable, GetResourceString(17568), m_BIT_LOAI_DT, GetResourceString(146), _value, False, "", "")
        LateSetComplexValue(e, Nothing, GetResourceString(17036), New Object() {_value}, Nothing, Nothing, True, False)
        ' No match: a member of a sub-object of the control is set to False and o.Cancel keeps
        ' focus on the control, so a code that matches no row cannot be left in place.
        If (_row Is Nothing) Then
            LateSetComplexValue(LateGetMember(e, Nothing, GetResourceString(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceString(17628), New Object() {False}, Nothing, Nothing, False, True)
            o.Cancel = True
            Exit Sub
        End If
        ' From here the fill repeats HandleObjectLookup, so a change to one copy needs the same
        ' change in the other and in HandleObjectSearch.
        SetC1TextBoxValue(GetCustomerName(Me), _row(GetResourceString(10748)).ToString())
        SetC1TextBoxTag(GetAddress(Me), _row(GetResourceString(11240)).ToString())
        SetC1TextBoxTag(GetTaxCode(Me), _row(GetResourceString(11258)).ToString())
        If (GetTextBoxText2(GetSalutation(Me)) = "") Then
            SetC1TextBoxValue(GetAddress(Me), _row(GetResourceString(11240)).ToString())
            SetC1TextBoxValue(GetTaxCode(Me), _row(GetResourceString(11258)).ToString())
        End If
        GetOptions().SetValue(GetResourceString(10764), _row(GetResourceString(10764)))
        GetOptions().SetValue(GetResourceString(146), _row(GetResourceString(146)).ToString())
        GetOptions().SetValue(GetResourceString(10748), _row(GetResourceString(10748)).ToString())
        GetOptions().SetValue(GetResourceString(11240), _row(GetResourceString(11240)).ToString())
        GetOptions().SetValue(GetResourceString(11258), _row(GetResourceString(11258)).ToString())
    End Sub
    ''' <summary>
    ''' Unlike the other customer handlers, this one also fills the salutation box and sets address
    ''' and tax code as values directly, with no Tag and no salutation check; it requires only an
    ''' editable form.
    ''' </summary>
    Private Sub HandleObjectSearch(ByVal e As Object, ByVal o As EventArgs)
        Dim _row As DataRow
        If Not IsFormEditable(Me) Then Exit Sub
        _row = (New Dictionary.DoiTuongClass).SelectList(Me, e, _objectTable, GetResourceString(146), m_BIT_LOAI_DT, GetResourceString(146), Nothing, False, "", "")
        If (_row Is Nothing) Then Exit Sub
        SetC1TextBoxValue(GetSalutation(Me), _row(GetResourceString(146)).ToString())
        SetC1TextBoxValue(GetCustomerName(Me), _row(GetResourceString(10748)).ToString())
        SetC1TextBoxValue(GetAddress(Me), _row(GetResourceString(11240)).ToString())
        SetC1TextBoxValue(GetTaxCode(Me), _row(GetResourceString(11258)).ToString())
        GetOptions().SetValue(GetResourceString(10764), _row(GetResourceString(10764)))
        GetOptions().SetValue(GetResourceString(146), _row(GetResourceString(146)).ToString())
        GetOptions().SetValue(GetResourceString(10748), _row(GetResourceString(10748)).ToString())
        GetOptions().SetValue(GetResourceString(11240), _row(GetResourceString(11240)).ToString())
        GetOptions().SetValue(GetResourceString(11258), _row(GetResourceString(11258)).ToString())
    End Sub
    ''' <summary>
    ''' Item picker with no preset; the returned row is not used here, so any filling of the control
    ''' happens inside KhoanMucClass.SelectList.
    ''' </summary>
    Private Sub HandleItemLookup(ByVal e As Object, ByVal o As EventArgs)
        Dim _KhoanMucClass As New KhoanMucClass
        _KhoanMucClass.SelectList(Me, e, ItemTable, GetResourceString(17664), GetResourceString(414), Nothing)
    End Sub
    ''' <summary>
    ''' Same blank-text reset as HandleDebtRecalc, without clearing the customer boxes or
    ''' recalculating.
    ''' </summary>
    Private Sub HandleActivateDetail(ByVal e As Object, ByVal o As EventArgs)
        If (LateGetMember(e, Nothing, GetResourceString(17594), New Object() {}, Nothing, Nothing, Nothing) = "") Then
            LateSetValue(e, Nothing, GetResourceString(10314), New Object() {0}, Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Follows the HandleValidatingSave pattern with _isLocked as the guard flag; a non-Nothing
    ''' lookup result ends the handler, so only a failed lookup reaches the cancel below.
    ''' </summary>
    Private Sub HandleValidatingItem(ByVal e As Object, ByVal o As System.ComponentModel.CancelEventArgs)
        If Not IsFormEditable(Me) Then Exit Sub
        If IsFormBusy(Me) Then Exit Sub
        If (Not _isLocked And LateGetMember(e, Nothing, GetResourceString(17036), New Object() {}, Nothing, Nothing, Nothing).ToString() = "") Then Exit Sub
        Dim _KhoanMucClass As New KhoanMucClass
        If (_KhoanMucClass.SelectList(Me, e, ItemTable, GetResourceString(17664), GetResourceString(414), LateGetMember(e, Nothing, GetResourceString(17036), New Object() {}, Nothing, Nothing, Nothing).ToString()) IsNot Nothing) Then Exit Sub
        LateSetComplexValue(LateGetMember(e, Nothing, GetResourceString(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceString(17628), New Object() {False}, Nothing, Nothing, False, True)
        o.Cancel = True
    End Sub
    ''' <summary>
    ''' Task picker with no preset; as with items, the returned row is not used here.
    ''' </summary>
    Private Sub HandleTaskLookup(ByVal e As Object, ByVal o As EventArgs)
        Dim _vuviecClass As New VuViecClass
        _vuviecClass.SelectList(Me, e, TaskTable, GetResourceString(17690), GetResourceString(540), Nothing)
    End Sub
    Private Sub HandleActivateTask(ByVal e As Object, ByVal o As EventArgs)
        If (LateGetMember(e, Nothing, GetResourceString(17594), New Object() {}, Nothing, Nothing, Nothing) = "") Then
            LateSetValue(e, Nothing, GetResourceString(10314), New Object() {0}, Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Here _hasChanges is the guard flag: when it is False, an empty entry skips the lookup,
    ''' otherwise the typed text must match a task row or validation is cancelled.
    ''' </summary>
    Private Sub HandleValidatingTask(ByVal e As Object, ByVal o As System.ComponentModel.CancelEventArgs)
        If Not IsFormEditable(Me) Then Exit Sub
        If IsFormBusy(Me) Then Exit Sub
        If (Not _hasChanges And LateGetMember(e, Nothing, GetResourceString(17036), New Object() {}, Nothing, Nothing, Nothing).ToString() = "") Then Exit Sub
        Dim _vuviecClass As New VuViecClass

        If (_vuviecClass.SelectList(Me, e, TaskTable, GetResourceString(17690), GetResourceString(540), LateGetMember(e, Nothing, GetResourceString(17036), New Object() {}, Nothing, Nothing, Nothing).ToString()) IsNot Nothing) Then Exit Sub
        LateSetComplexValue(LateGetMember(e, Nothing, GetResourceString(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceString(17628), New Object() {False}, Nothing, Nothing, False, True)
        o.Cancel = True
    End Sub
    Private Sub HandleWarehouseLookup(ByVal e As Object, ByVal o As EventArgs)
        Dim _kho As New KhoClass
        ' Unlike the other pickers, the warehouse picker takes two extra arguments, 0 and True,
        ' passed straight to KhoClass.SelectList.
        _kho.SelectList(Me, e, WarehouseTable, GetResourceString(17716), GetResourceString(12112), Nothing, 0, True)
    End Sub
    ''' <summary>
    ''' A blank warehouse control resets its value to 0, zeroes _loadCounter and clears the
    ''' warehouse name; setviewMA_KHO then runs in every case.
    ''' </summary>
    Private Sub HandleRefreshWarehouse(ByVal e As Object, ByVal o As EventArgs)
        If (LateGetMember(e, Nothing, GetResourceString(17594), New Object() {}, Nothing, Nothing, Nothing) = "") Then
            LateSetValue(e, Nothing, GetResourceString(10314), New Object() {0}, Nothing, Nothing)
            _loadCounter = 0
            SetC1TextBoxValue(GetWarehouseName(Me), "")
        End If
        setviewMA_KHO()
    End Sub
#End Region
End Class
