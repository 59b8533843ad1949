' Event handlers for lookup controls on the form. Each lookup follows the same pattern: a list
' handler opens a selection list, an entry handler sets a default index, and a validating handler
' checks the typed value. One set of lookups uses DoiTuongClass over _objectTable filtered by
' m_BIT_LOAI_DT. The others use TaiKhoanClass over AccountTable, restricted to AccountKind.Detail.
' Control properties are read and written late-bound through CallByName, with property names taken
' from resource strings. Two further handlers place the CalculateCP button in or out of the tab
' order, then recalculate and move focus forward.
Imports TELDARA.Transaction
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports System.ComponentModel
Imports TELDARA.Inventory
Imports System.Data.SqlClient
Imports TELDARA.Extensions
Imports TELDARA.Report.Common
Imports TELDARA.Resources
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports TELDARA.Report.Common.ReportValueList
Imports C1.Framework

Partial Public Class BanHangForm
    Inherits FormBase16

    Private Sub GridRangeChanged(sender As Object, e As RangeEventArgs)
    End Sub

    ''' <summary>
    ''' Opens the object lookup with no preselected value (Nothing), drawing rows from _objectTable
    ''' filtered by m_BIT_LOAI_DT.
    ''' </summary>
    Private Sub ShowObjectList(sender As Object, e As EventArgs)
        Dim objectList As New DoiTuongClass
        objectList.SelectList(Me, sender, _objectTable, GetResourceString(17568), m_BIT_LOAI_DT, GetResourceString(146), Nothing, False, "", "")
    End Sub

    ''' <summary>
    ''' When the property named by resource 17594 reads as empty, sets the property named by
    ''' resource 10314 to 0.
    ''' </summary>
    Private Sub SelectFirstOption(sender As Object, e As EventArgs)
        If CallByName(sender, GetResourceString(17594), CallType.Get) = "" Then
            CallByName(sender, GetResourceString(10314), CallType.Let, 0)
        End If
    End Sub

    Private Sub ValidateAndSave(sender As Object, e As CancelEventArgs)
        ' While IsFormBusy reports the form busy, no lookup runs and validation is never
        ' cancelled.
        If IsFormBusy(Me) Then Return
        ' Empty input is accepted without any lookup.
        If CallByName(sender, GetResourceString(17594), CallType.Get) = "" Then Return
        Dim objectList As New DoiTuongClass
        Dim value As Object = CallByName(sender, GetResourceString(17036), CallType.Get)
        ' Passing the current value makes SelectList search for a matching row; Nothing returned
        ' means no match was found.
        Dim row As DataRow = objectList.SelectList(Me, sender, _objectTable, GetResourceString(17568), m_BIT_LOAI_DT, GetResourceString(146), value, False, "", "")
        ' The variable handed to SelectList is assigned back to the same property once the lookup
        ' returns.
        CallByName(sender, GetResourceString(17036), CallType.Let, value)
        If row Is Nothing Then
            ' On no match, sets to False the resource-17628 property of the object read from
            ' sender through resource 17606. The event is then cancelled.
            CallByName(CallByName(sender, GetResourceString(17606), CallType.Get), GetResourceString(17628), CallType.Let, False)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the account lookup over AccountTable, restricted to AccountKind.Detail, with no
    ''' preselected value; the other account handlers use the same arguments.
    ''' </summary>
    Private Sub ShowAccountList(sender As Object, e As EventArgs)
        Dim accountList As New TaiKhoanClass
        accountList.SelectList(Me, sender, AccountTable, GetResourceString(17790), GetResourceString(10558), Nothing, AccountKind.Detail)
    End Sub

    Private Sub SelectFirstItem(sender As Object, e As EventArgs)
        If CallByName(sender, GetResourceString(17594), CallType.Get) = "" Then
            CallByName(sender, GetResourceString(10314), CallType.Let, 0)
        End If
    End Sub

    ''' <summary>
    ''' Unlike ValidateAndSave, there is no IsFormBusy guard, so the lookup runs even while the form
    ''' is busy.
    ''' </summary>
    Private Sub ValidateAccount(sender As Object, e As CancelEventArgs)
        If CallByName(sender, GetResourceString(17594), CallType.Get) = "" Then Return
        Dim accountList As New TaiKhoanClass
        Dim value As Object = CallByName(sender, GetResourceString(17036), CallType.Get)
        Dim row As DataRow = accountList.SelectList(Me, sender, AccountTable, GetResourceString(17790), GetResourceString(10558), value, AccountKind.Detail)
        CallByName(sender, GetResourceString(17036), CallType.Let, value)
        If row Is Nothing Then
            CallByName(CallByName(sender, GetResourceString(17606), CallType.Get), GetResourceString(17628), CallType.Let, False)
            e.Cancel = True
        End If
    End Sub

    Private Sub LoadAccountList(sender As Object, e As EventArgs)
        Dim accountList As New TaiKhoanClass
        accountList.SelectList(Me, sender, AccountTable, GetResourceString(17790), GetResourceString(10558), Nothing, AccountKind.Detail)
    End Sub

    Private Sub SelectFirstEntry(sender As Object, e As EventArgs)
        If CallByName(sender, GetResourceString(17594), CallType.Get) = "" Then
            CallByName(sender, GetResourceString(10314), CallType.Let, 0)
        End If
    End Sub

    ''' <summary>
    ''' Performs the same check as ValidateAccount, against the same AccountTable and the same
    ''' AccountKind.Detail filter.
    ''' </summary>
    Private Sub ValidateOrder(sender As Object, e As CancelEventArgs)
        If CallByName(sender, GetResourceString(17594), CallType.Get) = "" Then Return
        Dim accountList As New TaiKhoanClass
        Dim value As Object = CallByName(sender, GetResourceString(17036), CallType.Get)
        Dim row As DataRow = accountList.SelectList(Me, sender, AccountTable, GetResourceString(17790), GetResourceString(10558), value, AccountKind.Detail)
        CallByName(sender, GetResourceString(17036), CallType.Let, value)
        If row Is Nothing Then
            CallByName(CallByName(sender, GetResourceString(17606), CallType.Get), GetResourceString(17628), CallType.Let, False)
            e.Cancel = True
        End If
    End Sub

    Private Sub UpdateControlState(sender As Object, e As EventArgs)
        ' GetDataValue receives 0 as its second argument. A value of 5 puts the CalculateCP button
        ' into the tab order, while 0 takes it out.
        If GetDataValue(CallByName(sender, GetResourceString(17036), CallType.Get), 0) <> 0 Then
            SetControlTabStop(GetCalculateCpButton(Me), True)
        Else
            SetControlTabStop(GetCalculateCpButton(Me), False)
        End If
    End Sub

    Private Sub RecalculateAndLayout(sender As Object, e As EventArgs)
        ' Recalculates before moving focus. SelectNextControl moves forward over tab-stop controls
        ' only, including nested ones, and wraps at the end. The tab stop set by
        ' UpdateControlState therefore decides whether focus can land on the CalculateCP button.
        CalculateCP()
        SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

End Class
