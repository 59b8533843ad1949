' Checks a grid cell edit on the sales form against the matching lookup list, and refuses the edit
' when the lookup returns no row. The edited column's upper-cased name, minus the grid's Tag
' prefix, picks the lookup: account, customer, resource, product, expense item or case. Each
' lookup gets the form, the grid, a source table, a LIKE filter, a key column and the typed text.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Partial Public Class BanHangForm
    Inherits FormBase16

#Region "CurrencyManager"
    ''' <summary>
    ''' The sender is declared As Object, so Name, Tag, Cols, Editor and GetData are resolved at run
    ''' time. Setting e.Cancel to True keeps the grid in edit mode on the rejected cell.
    ''' </summary>
    Private Sub OnGridValidateEdit2(sender As Object, e As ValidateEditEventArgs)
        Dim prefix As String
        Dim col As String
        Dim resultRow As DataRow

        Try
            Dim gridName As String = CStr(sender.Name)
            ' The Tag prefix lets several grids share this handler. It also goes into every LIKE
            ' filter below. The typed text is passed to SelectList as a separate argument.
            prefix = CStr(GetDataValue(sender.Tag, ""))
            ' Only the column name is upper-cased, not the prefix. A Tag of "X" matches a column
            ' named "xma_dt" through Case "XMA_DT", but a Tag of "x" matches no case, so the edit
            ' passes unchecked.
            col = CStr(sender.Cols(e.Col).Name.ToUpper)

            Select Case col
                Case prefix & "TK"
                    ' The account column is always looked up, even when the editor is blank. Any
                    ' Nothing result cancels the edit.
                    resultRow = _account.SelectList(Me, sender, AccountTable, "(TK LIKE '" & prefix & "%' OR TEN_TK LIKE '" & prefix & "%')", "TK", sender.Editor.Text, AccountKind.eNoButChiet)
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If

                Case prefix & "TEN_TK"
                    ' Name columns match the name anywhere ('%prefix%'). Code columns only match
                    ' the name from its start ('prefix%').
                    resultRow = _account.SelectList(Me, sender, AccountTable, "(TK LIKE '" & prefix & "%' OR TEN_TK LIKE '%" & prefix & "%')", "TK", sender.Editor.Text, AccountKind.eNoButChiet)
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If

                Case prefix & "MA_DT"
                    ' The lookup runs only if something is typed, or the row already holds a code
                    ' or a name. A blank edit on a blank row is accepted without opening the list.
                    If sender.Editor.Text <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "MA_DT"), "")) <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "TEN_DT"), "")) <> "" Then
                        resultRow = DirectCast(_salesCustomer, DoiTuongClass).SelectList(Me, sender, _objectTable, "(MA_DT LIKE '" & prefix & "%' OR TEN_DT LIKE '" & prefix & "%')", m_BIT_LOAI_DT, "MA_DT", sender.Editor.Text, False, "", "")
                        If resultRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                Case prefix & "TEN_DT"
                    ' The name guard checks only the typed text and the existing name, not the
                    ' code cell.
                    If sender.Editor.Text <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "TEN_DT"), "")) <> "" Then
                        resultRow = DirectCast(_salesCustomer, DoiTuongClass).SelectList(Me, sender, _objectTable, "(MA_DT LIKE '" & prefix & "%' OR TEN_DT LIKE '%" & prefix & "%')", m_BIT_LOAI_DT, "MA_DT", sender.Editor.Text, False, "", "")
                        If resultRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                Case prefix & "MA_NX"
                    ' The resource lookup also matches MA_VACH. It takes its kind from
                    ' _lastSavedId and its rows from m_dtNL. Like the account case, it has no
                    ' blank guard.
                    resultRow = _fundSource.SelectList(Me, sender, _lastSavedId, m_dtNL, "(MA_NX LIKE '" & prefix & "%' OR TEN_NX LIKE '" & prefix & "%' OR MA_VACH LIKE '" & prefix & "%')", "MA_NX", sender.Editor.Text, "", "")
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If

                Case prefix & "MA_SP"
                    If sender.Editor.Text <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "MA_SP"), "")) <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "TEN_SP"), "")) <> "" Then
                        ' The product columns use the resource lookup with the fixed kind
                        ' eLoaiNguonLuc.eTonKho over ProductTable. So the filter and key name
                        ' MA_NX/TEN_NX, not MA_SP.
                        resultRow = _fundSource.SelectList(Me, sender, eLoaiNguonLuc.eTonKho, ProductTable, "(MA_NX LIKE '" & prefix & "%' OR TEN_NX LIKE '" & prefix & "%')", "MA_NX", sender.Editor.Text, "", "")
                        If resultRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                Case prefix & "TEN_SP"
                    If sender.Editor.Text <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "TEN_SP"), "")) <> "" Then
                        resultRow = _fundSource.SelectList(Me, sender, eLoaiNguonLuc.eTonKho, ProductTable, "(MA_NX LIKE '" & prefix & "%' OR TEN_NX LIKE '%" & prefix & "%')", "MA_NX", sender.Editor.Text, "", "")
                        If resultRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                Case prefix & "MA_KM"
                    If sender.Editor.Text <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "MA_KM"), "")) <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "TEN_KM"), "")) <> "" Then
                        ' Expense items follow the same guard pattern against m_dtKM. Case items
                        ' do the same against m_dtVV.
                        resultRow = _expenseItem.SelectList(Me, sender, m_dtKM, "(MA_KM LIKE '" & prefix & "%' OR TEN_KM LIKE '" & prefix & "%')", "MA_KM", sender.Editor.Text)
                        If resultRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                Case prefix & "TEN_KM"
                    If sender.Editor.Text <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "TEN_KM"), "")) <> "" Then
                        resultRow = _expenseItem.SelectList(Me, sender, m_dtKM, "(MA_KM LIKE '" & prefix & "%' OR TEN_KM LIKE '%" & prefix & "%')", "MA_KM", sender.Editor.Text)
                        If resultRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                Case prefix & "MA_VV"
                    If sender.Editor.Text <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "MA_VV"), "")) <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "TEN_VV"), "")) <> "" Then
                        resultRow = _caseData.SelectList(Me, sender, m_dtVV, "(MA_VV LIKE '" & prefix & "%' OR TEN_VV LIKE '" & prefix & "%')", "MA_VV", sender.Editor.Text)
                        If resultRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                Case prefix & "TEN_VV"
                    If sender.Editor.Text <> "" OrElse CStr(GetDataValue(sender.GetData(sender.Row, prefix & "TEN_VV"), "")) <> "" Then
                        resultRow = _caseData.SelectList(Me, sender, m_dtVV, "(MA_VV LIKE '" & prefix & "%' OR TEN_VV LIKE '%" & prefix & "%')", "MA_VV", sender.Editor.Text)
                        If resultRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

            End Select

        Catch ex As Exception
            ' A failure here only shows the message. e.Cancel is left as it was, so an exception
            ' thrown before a cancel lets the edit through.
            ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
#End Region

End Class
