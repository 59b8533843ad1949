' Sets the search form's button and input enablement from the current mode and result count, and
' prepares search-key text before a search. SetButtonLayout decides all button states, while the
' combo box handlers change the detail inputs only in Insert or Copy mode. Pressing Enter in the
' search key box starts a search. FormatSearchConditions turns a key into trimmed upper case, and
' wraps non-numeric text according to the forward and backward match check boxes.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common
Imports C1.Win.C1FlexGrid

Partial Public Class SearchForm
    Inherits FormBase16

#Region " LAYOUT "

    ''' <summary>
    ''' A baseline is applied first, then each branch overrides it; because each SetEnabled call
    ''' overwrites earlier ones, the order of calls decides the final state. For example, with
    ''' resultCount 3 in Copy mode, Add Row, Delete Row, Register and Cancel end enabled, while New,
    ''' Search and Clear end disabled.
    ''' </summary>
    Private Sub SetButtonLayout(ByVal resultCount As Integer)
        SetEnabled(False, btnNew, btnAddRow, btnDeleteRow)
        SetEnabled(True, btnSearch, btnClear, btnRegister, btnCancel)

        If resultCount > 0 Then
            SetEnabled(False, btnRegister, btnCancel)
            SetEnabled(True, btnSearch, btnClear)
            If CurrentMode = ControlMode.Insert Then
                SetEnabled(True, btnNew, btnAddRow, btnDeleteRow)
                SetEnabled(True, btnRegister, btnCancel)
                SetEnabled(False, btnSearch, btnClear)
            ElseIf CurrentMode = ControlMode.Copy Then
                SetEnabled(True, btnAddRow, btnDeleteRow)
                SetEnabled(True, btnRegister, btnCancel)
                SetEnabled(False, btnNew, btnSearch, btnClear)
            Else
                SetEnabled(False, btnRegister, btnCancel)
                SetEnabled(True, btnSearch, btnClear)
                SetEnabled(False, btnNew, btnAddRow, btnDeleteRow)
            End If
        Else
            ' With zero results in Search mode, only Search is enabled, since Add Row and Delete
            ' Row keep their baseline disabled state. Any mode other than Insert or Search enables
            ' Register and Cancel and disables New, Search and Clear.
            SetEnabled(False, btnClear, btnRegister, btnCancel)
            SetEnabled(True, btnSearch)
            If CurrentMode = ControlMode.Insert Then
                SetEnabled(True, btnNew, btnRegister, btnCancel)
                SetEnabled(False, btnSearch, btnClear)
            ElseIf CurrentMode = ControlMode.Search Then
                SetEnabled(False, btnNew)
                SetEnabled(True, btnSearch)
            Else
                SetEnabled(True, btnRegister, btnCancel)
                SetEnabled(False, btnNew, btnSearch, btnClear)
            End If
        End If
    End Sub

#End Region

#Region " FUNC "

    Private Sub DefaultCmbIndex(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim value As String
        ' Only Insert and Copy react to the combo box; the sender must be a BitsComboBox, or CType
        ' throws an InvalidCastException.
        If CurrentMode = ControlMode.Insert Or CurrentMode = ControlMode.Copy Then
            value = Trim(CStr(CType(sender, BitsComboBox).GetExValue()))
            SetEnabledByKind(value)
        End If
    End Sub

    Private Sub SetEnabledByKind(ByVal kindCode As String)
        ' Matching uses the upper-cased code, so lowercase input picks the same branch; a code
        ' that matches no case leaves both text boxes as they were.
        Select Case UCase(kindCode)
            Case ""
                txtDetailCode.Enabled = True
                txtDetailName.Enabled = False
            Case ""
                txtDetailCode.Enabled = True
                txtDetailName.Enabled = False
            Case ""
                txtDetailCode.Enabled = True
                txtDetailName.Enabled = False
            Case ""
                txtDetailCode.Enabled = True
                txtDetailName.Enabled = False
            Case ""
                txtDetailCode.Enabled = False
                txtDetailName.Enabled = False
            Case ""
                txtDetailCode.Enabled = False
                txtDetailName.Enabled = False
            Case ""
                txtDetailCode.Enabled = True
                txtDetailName.Enabled = True
            Case ""
                txtDetailCode.Enabled = True
                txtDetailName.Enabled = False
            Case ""
                txtDetailCode.Enabled = True
                txtDetailName.Enabled = False
            Case ""
                txtDetailCode.Enabled = True
                txtDetailName.Enabled = False
            Case ""
                txtDetailCode.Enabled = True
                txtDetailName.Enabled = False
        End Select
    End Sub

    Private Function FormatSearchConditions(prmValue As String) As String

        If prmValue = "" Then
            prmValue = ""
        Else
            Try

                ' Numeric keys skip wrapping and are only trimmed and upper-cased at the end; a
                ' date check comes before the match check boxes, so dates ignore them.
                If Not IsNumeric(prmValue) Then
                    If IsDate(prmValue) Then
                        prmValue = "" & prmValue & ""
                    ElseIf chkForwardMatch.Checked AndAlso chkBackwardMatch.Checked Then
                        prmValue = "" & Replace(prmValue, "", "") & ""
                    ElseIf chkForwardMatch.Checked Then
                        prmValue = "" & Replace(prmValue, "", "") & ""
                    ElseIf chkBackwardMatch.Checked Then
                        prmValue = "" & Replace(prmValue, "", "") & ""
                    Else
                        prmValue = "" & Replace(prmValue, "", "") & ""
                    End If
                End If

            Catch ex As Exception
                ' After a failure the user is told, and whatever value prmValue holds at that
                ' point still flows on to the return.
                TELDARA.CoreLib.MessageBox.Show("検索キー文字列の変換に失敗しました。", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End Try
        End If

        ' Every branch, including the failure path, returns the key trimmed and upper-cased.
        Return UCase(Trim(prmValue))

    End Function

    Private Sub ClearDetail()
    End Sub

#End Region

#Region " EVENT "

    Private Sub cmbType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If CurrentMode = ControlMode.Copy Then
            ' A SelectedIndex of -1 means no item is chosen; SelectedValue would then be Nothing
            ' and ToString would fail.
            If cmbType.SelectedIndex > -1 Then
                txtTypeCode.Text = cmbType.SelectedValue.ToString()
            End If
        End If
    End Sub

    Private Sub txtSearchKey_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Enter calls ExecuteSearch directly, so the user can search without clicking a button.
        If e.KeyCode = Keys.Return Then
            ExecuteSearch()
        End If
    End Sub

    Private Sub SearchForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    End Sub

#End Region
End Class
