' Prints this form's voucher and runs the DoiTuong and Kho lookup boxes. Printing looks for a
' saved report setting keyed by unit, voucher type and the clicked control. If there is none, it
' falls back to built-in receipt or issue printing. Picker handlers open a SelectList over
' ObjectTable or _warehouseTable and copy the chosen row into the sender, the related text boxes
' and, for DoiTuong, the GetExtraValues dictionary. Validating handlers cancel when the typed text
' matches no row, and clearing handlers reset the stored id to 0 when the text is empty.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Partial Public Class NhapKhoForm
    Inherits FormBase16

#Region "Member Variable"
#End Region

#Region "Reports"

    ''' <summary>
    ''' Needs a saved transaction, because its id is the only parameter any report receives.
    ''' </summary>
    Private Sub PrintVoucher(ByVal sender As Object, ByVal e As EventArgs)
        Dim transactionId As Integer
        Dim report As ReportInfo
        Dim title As String
        Dim showPreview As Boolean

        transactionId = GetTransactionId(_goodsTransaction)
        ' An id of 0 means there is nothing to print, so the user gets an alert and nothing else
        ' runs.
        If transactionId = 0 Then
            ShowAlert(LookupText(18304), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return
        End If

        ' The wait cursor is put back to the default at the end of both branches.
        SetControlCursor(Me, GetWaitCursor())
        ' The setting name fills GetSettingKeyFormat with the unit id, the voucher type id and a
        ' member read late-bound from the sender, so each clicking control can have its own layout
        ' per unit and voucher type.
        report = DirectCast(LoadReportSettingByName(FormatTemplate(GetSettingKeyFormat(), GetUnitId(), GetVoucherTypeId3(_voucher), GetRawValue(LateGetMember(sender, Nothing, LookupText(10302), New Object() {}, Nothing, Nothing, Nothing)))), ReportInfo)
        If report IsNot Nothing Then
            ' A non-empty definition file path has a looked-up token replaced by GetReportFolder,
            ' which lets stored paths point inside the report folder.
            If CompareStrings(GetDefinitionFile(report), "", False) <> 0 Then
                SetDefinitionFile(report, ReplaceText(GetDefinitionFile(report), LookupText(18390), GetReportFolder()))
            End If
            ' The main and sub report sources each get one parameter holding the transaction id,
            ' but only when that source is set; an empty source keeps its existing parameter list.
            If CompareStrings(GetReportSource(report), "", False) <> 0 Then
                report.ReportSourceParameterList = New List(Of DbParameter) From {
                    New DbParameter(CStr(LookupText(18416)), transactionId, False)
                }
            End If
            If CompareStrings(GetReportSourceSub(report), "", False) <> 0 Then
                report.ReportSourceSubParameterList = New List(Of DbParameter) From {
                    New DbParameter(CStr(LookupText(18416)), transactionId, False)
                }
            End If
            PrintVoucherTemplate(report, True)
            SetCursor(GetDefaultCursor())
        Else
            ' With no saved setting, printing falls back to built-in code with preview on. The
            ' title is the voucher type description, or its name when the description is empty.
            title = ""
            showPreview = True
            title = CStr(GetVoucherTypeDescription(_voucher))
            If CompareStrings(title, "", False) = 0 Then
                title = CStr(GetVoucherTypeName(_voucher))
            End If
            ' The same sender member used in the setting key decides the fallback. Matching the
            ' print button's item name prints a receipt voucher with m_TienNT; anything else
            ' prints an issue voucher.
            If IsEqualValue(LateGetMember(sender, Nothing, LookupText(10302), New Object() {}, Nothing, Nothing, Nothing), GetItemName(GetPrintButton(Me)), False) Then
                PrintReceiptVoucher(transactionId, GetVoucherTypeCode(_voucher), m_TienNT, title, showPreview, IsAssetTransaction)
            Else
                PrintIssueVoucher(transactionId, GetVoucherTypeCode(_voucher), title, showPreview, IsAssetTransaction)
            End If
        End If
        SetCursor(GetDefaultCursor())
    End Sub

    Private Sub OnLoadPlaceholder(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub OpenReportForm(ByVal sender As Object, ByVal e As EventArgs)
        ' The dialog name is a looked-up prefix followed by the voucher type code, so each voucher
        ' type opens its own report form.
        ShowFormDialog(ConcatStrings(LookupText(18218), GetVoucherTypeCode(_voucher)), Nothing, False, FormStartPosition.CenterScreen, True)
    End Sub

#End Region

#Region "Đối tượng"

    ''' <summary>
    ''' Opens the DoiTuong picker with no search text. A picked row fills the sender, the name,
    ''' address and tax boxes, and GetExtraValues; closing the picker without a choice changes
    ''' nothing.
    ''' </summary>
    Private Sub ApplyRowSelection(ByVal sender As Object, ByVal e As EventArgs)
        Dim row As DataRow
        row = New DoiTuongClass().SelectList(Me, GetRawValue(sender), ObjectTable, CStr(LookupText(17568)), CType(m_BIT_LOAI_DT, eLoaiDoiTuong), CStr(LookupText(146)), Nothing, False, "", "")
        If row Is Nothing Then Return

        ' The row id goes to one sender member, and the row's code as text goes to the member that
        ' the validating handler reads back.
        LateSetMember(sender, Nothing, LookupText(10314), New Object() {GetRowField(row, LookupText(10764))}, Nothing, Nothing)
        LateSetMember(sender, Nothing, LookupText(17036), New Object() {GetRowField(row, LookupText(146)).ToString()}, Nothing, Nothing)
        SetTextBoxValue(GetTenDtBox(Me), GetRowField(row, LookupText(10748)).ToString())
        SetTextBoxValue(GetDiaChiTextBox(Me), GetRowField(row, LookupText(11240)).ToString())
        SetTextBoxValue(GetMsThueTextBox(Me), GetRowField(row, LookupText(11258)).ToString())
        ' Each extra value is stored under the same key used to read its row column, so readers of
        ' GetExtraValues find the picked values by column key.
        DirectCast(GetExtraValues(), IDictionary(Of String, Object)).SetValue(CStr(LookupText(10764)), GetRawValue(GetRowField(row, LookupText(10764))))
        DirectCast(GetExtraValues(), IDictionary(Of String, Object)).SetValue(CStr(LookupText(146)), GetRowField(row, LookupText(146)).ToString())
        DirectCast(GetExtraValues(), IDictionary(Of String, Object)).SetValue(CStr(LookupText(10748)), GetRowField(row, LookupText(10748)).ToString())
        DirectCast(GetExtraValues(), IDictionary(Of String, Object)).SetValue(CStr(LookupText(11240)), GetRowField(row, LookupText(11240)).ToString())
        DirectCast(GetExtraValues(), IDictionary(Of String, Object)).SetValue(CStr(LookupText(11258)), GetRowField(row, LookupText(11258)).ToString())
    End Sub

    ''' <summary>
    ''' Empty text resets the stored id to 0 and clears the name box; the address and tax boxes keep
    ''' their values.
    ''' </summary>
    Private Sub ValidateEntry(ByVal sender As Object, ByVal e As EventArgs)
        If IsEqualValue(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing), "", False) Then
            LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
            SetTextBoxValue(GetTenDtBox(Me), "")
        End If
    End Sub

    ''' <summary>
    ''' Validates the DoiTuong box by checking the typed text against ObjectTable, and cancels when
    ''' no row matches.
    ''' </summary>
    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Not IsFormEditable(Me) Then Return
        If GetIsBusy(Me) Then Return
        ' Without _hasAccessRightH, empty text is accepted as it is; with it, even empty text goes
        ' through the lookup.
        If Not _hasAccessRightH And CompareStrings(LateGetMember(sender, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing).ToString(), "", False) = 0 Then Return

        Dim target As Object = sender
        ' The text is captured before SelectList runs and written back right after it, so the box
        ' keeps what the user typed whatever the picker does.
        Dim currentText As Object = GetRawValue(LateGetMember(target, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing))
        Dim row As DataRow = New DoiTuongClass().SelectList(Me, GetRawValue(sender), ObjectTable, CStr(LookupText(17568)), CType(m_BIT_LOAI_DT, eLoaiDoiTuong), CStr(LookupText(146)), currentText, False, "", "")
        LateSetComplexMember(target, Nothing, LookupText(17036), New Object() {currentText}, Nothing, Nothing, True, False)

        If row Is Nothing Then
            ' On no match, a flag on a member object of the sender is set to False and the event
            ' is cancelled, so the user stays on the box with no fields changed.
            LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17628), New Object() {False}, Nothing, Nothing, False, True)
            SetCancel2(e, True)
            Return
        End If

        ' A match fills the same targets as ApplyRowSelection and replaces the typed text with the
        ' row's code.
        LateSetMember(sender, Nothing, LookupText(10314), New Object() {GetRowField(row, LookupText(10764))}, Nothing, Nothing)
        LateSetMember(sender, Nothing, LookupText(17036), New Object() {GetRowField(row, LookupText(146)).ToString()}, Nothing, Nothing)
        SetTextBoxValue(GetTenDtBox(Me), GetRowField(row, LookupText(10748)).ToString())
        SetTextBoxValue(GetDiaChiTextBox(Me), GetRowField(row, LookupText(11240)).ToString())
        SetTextBoxValue(GetMsThueTextBox(Me), GetRowField(row, LookupText(11258)).ToString())
        DirectCast(GetExtraValues(), IDictionary(Of String, Object)).SetValue(CStr(LookupText(10764)), GetRawValue(GetRowField(row, LookupText(10764))))
        DirectCast(GetExtraValues(), IDictionary(Of String, Object)).SetValue(CStr(LookupText(146)), GetRowField(row, LookupText(146)).ToString())
        DirectCast(GetExtraValues(), IDictionary(Of String, Object)).SetValue(CStr(LookupText(10748)), GetRowField(row, LookupText(10748)).ToString())
        DirectCast(GetExtraValues(), IDictionary(Of String, Object)).SetValue(CStr(LookupText(11240)), GetRowField(row, LookupText(11240)).ToString())
        DirectCast(GetExtraValues(), IDictionary(Of String, Object)).SetValue(CStr(LookupText(11258)), GetRowField(row, LookupText(11258)).ToString())
    End Sub

#End Region

#Region "Kho"

    ''' <summary>
    ''' Opens the Kho picker over _warehouseTable with no search text. A picked row sets the name
    ''' box and _nextLineNumber; a cancelled pick leaves both unchanged.
    ''' </summary>
    Private Sub RecalculateTotal(ByVal sender As Object, ByVal e As EventArgs)
        Dim row As DataRow
        row = New KhoClass().SelectList(Me, GetRawValue(sender), _warehouseTable, CStr(LookupText(17716)), CStr(LookupText(12112)), Nothing, 0, True)
        If row IsNot Nothing Then
            SetTextBoxValue(GetTenKhoBox(Me), GetRawValue(GetRowField(row, LookupText(17746))))
            ' GetDataValue is given 0 as its fallback before the value is converted to an integer.
            _nextLineNumber = ToIntValue(GetDataValue(GetRawValue(GetRowField(row, LookupText(17764))), 0))
        End If
    End Sub

    Private Sub OnViewChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Empty text clears the stored id, _nextLineNumber and the name box together.
        ' setviewMA_KHO runs in either case.
        If IsEqualValue(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing), "", False) Then
            LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
            _nextLineNumber = 0
            SetTextBoxValue(GetTenKhoBox(Me), "")
        End If
        setviewMA_KHO()
    End Sub

    Private Sub OnValidatingGrid(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Not IsFormEditable(Me) Then Return
        If GetIsBusy(Me) Then Return
        ' This mirrors the DoiTuong validation but is gated by _hasAccessRightK. The typed text is
        ' passed as search text and is not restored afterwards.
        If Not _hasAccessRightK And CompareStrings(LateGetMember(sender, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing).ToString(), "", False) = 0 Then Return

        Dim row As DataRow
        row = New KhoClass().SelectList(Me, GetRawValue(sender), _warehouseTable, CStr(LookupText(17716)), CStr(LookupText(12112)), LateGetMember(sender, Nothing, LookupText(17036), New Object() {}, Nothing, Nothing, Nothing).ToString(), 0, True)
        ' On no match, validation is cancelled just as in the DoiTuong handler.
        If row Is Nothing Then
            LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(17606), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17628), New Object() {False}, Nothing, Nothing, False, True)
            SetCancel2(e, True)
            Return
        End If

        SetTextBoxValue(GetTenKhoBox(Me), GetRawValue(GetRowField(row, LookupText(17746))))
        _nextLineNumber = ToIntValue(GetDataValue(GetRawValue(GetRowField(row, LookupText(17764))), 0))
    End Sub

    Private Sub LoadWarehouseData(ByVal sender As Object, ByVal e As EventArgs)
        Dim kho As New KhoClass()
        ' The picker's result is discarded, so the choice made here updates nothing on the form.
        kho.SelectList(Me, GetRawValue(sender), _warehouseTable, CStr(LookupText(17716)), CStr(LookupText(12112)), Nothing, 0, True)
    End Sub

    Private Sub OnReceiveViewChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Empty text resets the stored id and _lineCounter but clears no name box.
        ' setviewMA_KHO_NHAN runs in either case.
        If IsEqualValue(LateGetMember(sender, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing), "", False) Then
            LateSetMember(sender, Nothing, LookupText(10314), New Object() {0}, Nothing, Nothing)
            _lineCounter = 0
        End If
        setviewMA_KHO_NHAN()
    End Sub

#End Region

End Class
