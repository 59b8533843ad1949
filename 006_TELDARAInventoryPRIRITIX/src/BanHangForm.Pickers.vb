' Event handlers for the lookup fields of a sales form: warehouse, account, sales employee and
' contract. Validating handlers ask a dictionary class's SelectList to resolve the typed code
' against a table the form holds, and on no match set e.Cancel with the error message hidden, so
' focus stays in the field. Picker handlers copy the chosen row into companion controls, and for
' the employee also into _goodsIssue.Mnhanvien. The employee, contract and tooltip handlers do
' nothing unless gType is Add or Edit.
Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Importer
Imports TELDARA.Transaction

Partial Public Class BanHangForm
    Inherits FormBase16
#Region "Dim"
#End Region

    ''' <summary>
    ''' The Do Until 1 = 0 loop runs once and serves as a block that Exit Do leaves early. On a
    ''' match it fills the warehouse name and _loadCounter from the returned row.
    ''' </summary>
    Private Sub ValidateWarehouse(sender As Object, e As CancelEventArgs)
        Dim _Kho As DataRow
        Do Until 1 = 0
            If Not IsFormEditable Then Exit Do
            If IsReadOnly() Then Exit Do
            ' An empty code is accepted only when _isBatchTracked is False. With batch tracking
            ' on, an empty code still goes to the lookup and is rejected if no row comes back.
            If Not _isBatchTracked And sender.CodeValue.ToString = "" Then Exit Do
            Dim khoDictionary As New KhoClass
            _Kho = khoDictionary.SelectList(Me, sender, WarehouseTable, "MAKHO", "TENKHO", sender.CodeValue.ToString, 0, True)
            If _Kho Is Nothing Then
                sender.ErrorInfo.ShowErrorMessage = False
                ' Cancelling the Validating event keeps focus in the field until a known warehouse
                ' code is entered.
                e.Cancel = True
                Exit Do
            End If
            txtTenKho.Value = _Kho(GetResourceString(17746))
            ' The column value passes through GetDataValue with 0 as its second argument before
            ' CInt.
            _loadCounter = CInt(GetDataValue(_Kho(GetResourceString(17764)), 0))

            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Passes Nothing where the validators pass the typed code. It does not write back any result
    ''' itself.
    ''' </summary>
    Private Sub OpenAccountLookup(ByVal sender As Object, e As EventArgs)
        With New TaiKhoanClass
            .SelectList(Me, sender, AccountTable, "SOHIEUTK", "KM", Nothing, AccountKind.No_He_Thong)
        End With
    End Sub

    ''' <summary>
    ''' This does not move focus. It turns a cleared field into the value 0, so the account field
    ''' never holds an empty value.
    ''' </summary>
    Private Sub FocusOnEmptyAccount(sender As System.Object, e As System.EventArgs)
        If sender.Text = "" Then
            sender.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Unlike ValidateWarehouse, this does not check IsFormEditable or IsReadOnly, so it validates
    ''' any non-empty text in every mode.
    ''' </summary>
    Private Sub ValidateAccount2(ByVal sender As Object, e As System.ComponentModel.CancelEventArgs)
        Do Until 1 = 0
            If sender.Text = "" Then Exit Do
            Dim taiKhoanDictionary As New TaiKhoanClass
            Dim _TaiKhoan As DataRow = taiKhoanDictionary.SelectList(Me, sender, AccountTable, "SOHIEUTK", "KM", sender.CodeValue, AccountKind.No_He_Thong)
            If _TaiKhoan Is Nothing Then
                sender.ErrorInfo.ShowErrorMessage = False
                e.Cancel = True
                Exit Do
            End If

            Exit Do
        Loop
    End Sub

    Private Sub OpenAccountPicker(ByVal sender As Object, e As EventArgs)
        With New TaiKhoanClass
            .SelectList(Me, sender, AccountTable, "SOHIEUTK", "KM", Nothing, AccountKind.No_He_Thong)
        End With
    End Sub

    Private Sub FocusOnEmptyField(sender As System.Object, e As System.EventArgs)
        If sender.Text = "" Then
            sender.Value = 0
        End If
    End Sub

    Private Sub ValidateAccountInput(ByVal sender As Object, e As System.ComponentModel.CancelEventArgs)
        Do Until 1 = 0
            If sender.Text = "" Then Exit Do
            Dim taiKhoanDictionary As New TaiKhoanClass
            Dim _TaiKhoan As DataRow = taiKhoanDictionary.SelectList(Me, sender, AccountTable, "SOHIEUTK", "KM", sender.CodeValue, AccountKind.No_He_Thong)
            If _TaiKhoan Is Nothing Then
                sender.ErrorInfo.ShowErrorMessage = False
                e.Cancel = True
                Exit Do
            End If

            Exit Do
        Loop
    End Sub

    Private Sub OpenEmployeePicker(ByVal sender As Object, ByVal e As EventArgs)
        ' The field is editable only when adding or editing. Any other gType leaves it untouched.
        If Not gType = eType.Add And Not gType = eType.Edit Then Exit Sub
        If IsReadOnly() Then Exit Sub
        Try
            Dim _nhanVien As DataRow = _salesCustomer.SelectListDT_BH(Me, sender, m_dtNV,
                                                           "SOHIEUMNV", "TENNHANVIEN", cbxNVBH.Value)
            If _nhanVien Is Nothing Then Exit Sub
            ' CInt throws if ID is DBNull. The Catch below then shows the message, and the fields
            ' after this line are left unchanged.
            _goodsIssue.Mnhanvien = CInt(_nhanVien("ID"))
            cbxNVBH.Tag = _nhanVien("ID")
            cbxNVBH.Value = _nhanVien("TENNHANVIEN")
            txtTennvBanhang.Value = _nhanVien(GetResourceString(10748))

        Catch ex As Exception
            MsgBoxWarning(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike OpenEmployeePicker, an empty field or an unmatched entry resets the ID to 0 and
    ''' clears both controls. This keeps _goodsIssue.Mnhanvien from holding the previous employee.
    ''' </summary>
    Private Sub SelectEmployeeFromDropDown(ByVal sender As Object, ByVal e As EventArgs)
        If Not gType = eType.Add And Not gType = eType.Edit Then Exit Sub
        If IsReadOnly() Then Exit Sub
        ' Only the ID is reset here. The Tag and the name text box keep their old values.
        If cbxNVBH.Text = "" Then
            _goodsIssue.Mnhanvien = 0
            Exit Sub
        End If
        Try
            Dim _nhanVien As DataRow = _salesCustomer.SelectListDT_BH(Me, sender, m_dtNV,
                                                           "SOHIEUMNV", "TENNHANVIEN", cbxNVBH.Value)
            If _nhanVien Is Nothing Then
                _goodsIssue.Mnhanvien = 0
                cbxNVBH.Tag = 0
                cbxNVBH.Value = ""
                txtTennvBanhang.Value = ""
            Else
                _goodsIssue.Mnhanvien = CInt(_nhanVien("ID"))
                cbxNVBH.Tag = _nhanVien("ID")
                cbxNVBH.Value = _nhanVien("TENNHANVIEN")
                txtTennvBanhang.Value = _nhanVien(GetResourceString(10748))
            End If
        Catch ex As Exception
            MsgBoxWarning(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    Private Sub ShowTooltip(ByVal sender As Object, ByVal e As EventArgs)
        If Not gType = eType.Add And Not gType = eType.Edit Then Exit Sub
        ' The message is shown only while adding or editing.
        ShowAlert(CType(sender, Control), GetResourceString(17844), False, ToolTipIcon.None, "", 5000)
    End Sub

    Private Sub HandleSpaceKeyForContract(ByVal sender As Object, ByVal e As KeyEventArgs)
        If Not gType = eType.Add And Not gType = eType.Edit Then Exit Sub
        If IsReadOnly() Then Exit Sub
        ' Only Ctrl+Space opens the contract list. Plain Space and other Ctrl combinations are
        ' ignored.
        If Not e.Control Then Exit Sub
        If e.KeyCode <> Keys.Space Then Exit Sub
        Try
            Dim _soHopDong As String = sender.Text
            Dim hopDongDictionary As New PhatSinhHopDongMainClass
            ' The current text is passed as the search code, so typing part of a contract number
            ' before pressing Ctrl+Space narrows the lookup.
            Dim _hopDong As DataRow = hopDongDictionary.SelectList(Me, sender, _contractTable, GetResourceString(930), GetResourceString(930), _soHopDong, False)
            If _hopDong Is Nothing Then Exit Sub
            ' Tag keeps the row's key column and Value its display column, the same split that
            ' OpenContractPicker uses.
            cbHopdong.Tag = _hopDong(GetResourceString(17928))
            cbHopdong.Value = _hopDong(GetResourceString(930)).ToString
        Catch ex As Exception
            MsgBoxWarning(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    Private Sub OpenContractPicker(ByVal sender As Object, ByVal e As EventArgs)
        If Not gType = eType.Add And Not gType = eType.Edit Then Exit Sub
        If IsReadOnly() Then Exit Sub
        Try
            Dim hopDongDictionary As New PhatSinhHopDongMainClass
            ' Same lookup as the Ctrl+Space handler, but with Nothing instead of the typed text.
            Dim _hopDong As DataRow = hopDongDictionary.SelectList(Me, sender, _contractTable, GetResourceString(930), GetResourceString(930), Nothing, False)
            If _hopDong Is Nothing Then Exit Sub
            cbHopdong.Tag = _hopDong(GetResourceString(17928))
            cbHopdong.Value = _hopDong(GetResourceString(930)).ToString
        Catch ex As Exception
            MsgBoxWarning(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
End Class
