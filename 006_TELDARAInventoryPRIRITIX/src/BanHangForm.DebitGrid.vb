' Event handlers for the sales form's debit grid. Every handler except the empty one acts only
' while the form's action state is 21 or 31. Range changes stop the cursor from passing an empty
' key column. Shift+F8 deletes the current saved row after a lock check and a confirmation. Row
' refreshes fill a missing base-unit factor, and row/column changes prepare the editor and seed an
' empty value from saved settings. Column and member names all come from GetResourceString, so
' these handlers depend on those resources matching the grid.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Transaction
Imports C1.Win.C1FlexGrid
Partial Public Class BanHangForm
    Inherits FormBase16

    Private Sub HandleGridRangeChanged(ByVal sender As Object, ByVal e As RangeEventArgs)
        ' And binds tighter than Or, so this exits when the grid is busy, the new top row is
        ' negative, or the state is neither 21 nor 31.
        If IsGridBusy(GetDebitGrid(Me)) Or e.NewRange.TopRow < 0 Or Not GetActionState(Me) = 21 And Not GetActionState(Me) = 31 Then
            Exit Sub
        End If

        ' Only the first visible empty column applies. For example, if column 12112 has index 2
        ' and is empty while Col is 5, Col moves back to 2, and column 12306 is not checked.
        If GetDebitGrid(Me).Cols(GetResourceString(12112)).Visible AndAlso GetDebitGrid(Me).GetDataDisplay(e.NewRange.TopRow, GetResourceString(12112)) = "" Then
            If GetDebitGrid(Me).Col > GetDebitGrid(Me).Cols(GetResourceString(12112)).Index Then
                GetDebitGrid(Me).Col = GetDebitGrid(Me).Cols(GetResourceString(12112)).Index
            End If
        ElseIf GetDebitGrid(Me).Cols(GetResourceString(12306)).Visible AndAlso GetDebitGrid(Me).GetDataDisplay(e.NewRange.TopRow, GetResourceString(12306)) = "" Then
            If GetDebitGrid(Me).Col > GetDebitGrid(Me).Cols(GetResourceString(12306)).Index Then
                GetDebitGrid(Me).Col = GetDebitGrid(Me).Cols(GetResourceString(12306)).Index
            End If
        End If
    End Sub

    Private Sub OnGridRangeSelected(ByVal sender As Object, ByVal e As RangeEventArgs)
    End Sub

    Private Sub HandleKeyDownShortcut(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim idPsXuat As Integer
        Dim lockedInfo As String

        If Not GetActionState(Me) = 21 And Not GetActionState(Me) = 31 Then Exit Sub
        ' The shortcut works only on an existing data row below the fixed rows, and only for
        ' Shift+F8.
        If GetDebitGrid(Me).Row < GetDebitGrid(Me).Rows.Fixed Then Exit Sub
        If GetDebitGrid(Me).Rows(GetDebitGrid(Me).Row).IsNew Then Exit Sub
        If Not e.Shift Then Exit Sub
        If e.KeyCode <> Keys.F8 Then Exit Sub

        ' Committing the pending edit can change the row, so IsNew is tested again after it.
        GetDebitGrid(Me).FinishEditing()
        If GetDebitGrid(Me).Rows(GetDebitGrid(Me).Row).IsNew Then Exit Sub

        ' The lock check runs only when field 14024 of the sender's current row is nonzero.
        ' IsLocked fills lockedInfo, which is appended to the message.
        If GetDataValue(sender(CallByName(sender, GetResourceString(18924), CallType.Get), GetResourceString(14024)), 0) <> 0 Then
            lockedInfo = String.Empty
            If TransactionHelper.IsLocked(GetPsId(_goodsIssue), 32, lockedInfo) Then
                ShowMessage(String.Format(GetResourceString(18934), GetDocumentNumber(_goodsIssue)) & GetResourceString(19024) & lockedInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' The id is read before the prompt, while the row is still current.
        idPsXuat = CInt(GetDebitGrid(Me).GetData(GetDebitGrid(Me).Row, GetResourceString(15590)))
        If ShowMessage(GetResourceString(19032), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            ' Column 13882 is set to -1 before deletePSXUAT runs for the stored id.
            GetDebitGrid(Me).SetData(GetDebitGrid(Me).Row, GetResourceString(13882), -1)
            deletePSXUAT(idPsXuat)
        End If
        ' These three steps run whether or not the user confirmed the deletion.
        Me.BindingContext(GoodsDetailTable).EndCurrentEdit()
        CallByName(sender, GetResourceString(19142), CallType.Method)
        totalPhatSinh()
    End Sub

    Private Sub RefreshGridState(ByVal sender As Object, ByVal e As EventArgs)
        If IsFormBusy(Me) Then Exit Sub
        If IsGridBusy(GetDebitGrid(Me)) Or Not GetActionState(Me) = 21 And Not GetActionState(Me) = 31 Then Exit Sub

        If GetDebitGrid(Me).Row >= GetDebitGrid(Me).Rows.Fixed Then
            ' The DBNull test comes first, so the comparisons below see only a real value.
            If IsDBNull(GetDebitGrid(Me).GetData(GetDebitGrid(Me).Row, GetResourceString(10130))) Then Exit Sub
            If GetDebitGrid(Me).GetData(GetDebitGrid(Me).Row, GetResourceString(10130)) <> 0 Then
                If GetDataValue(GetDebitGrid(Me).GetData(GetDebitGrid(Me).Row, GetResourceString(10130)), 0) <> 0 Then
                    ' The factor is filled only when it is zero or empty, so a value already in
                    ' the row is kept.
                    If GetDataValue(GetDebitGrid(Me).GetData(GetDebitGrid(Me).Row, GetResourceString(12566)), 0) = 0 Then
                        GetDebitGrid(Me).SetData(GetDebitGrid(Me).Row, GetResourceString(12566), GetBaseUnitFactor(_fundSource, CInt(GetDebitGrid(Me).GetData(GetDebitGrid(Me).Row, GetResourceString(10130)))))
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub HandleRowColChanged(ByVal sender As Object, ByVal e As RowColEventArgs)
        Dim keyPart1 As String
        Dim keyPart2 As String
        Dim columnKey As String

        If IsFormBusy(Me) Then Exit Sub

        ' The settings key is the two sender values followed by the key of the column at e.Col.
        ' For example, parts "X", "Y" and "Z" look up "XYZ".
        keyPart1 = CStr(CallByName(sender, GetResourceString(10302), CallType.Get))
        keyPart2 = CStr(GetDataValue(CallByName(sender, GetResourceString(10314), CallType.Get), ""))
        columnKey = CStr(CallByName(CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, e.Col), GetResourceString(10302), CallType.Get), GetResourceString(18784), CallType.Get))

        Select Case columnKey
            Case GetResourceString(12112), GetResourceString(19162)
                ' This assumes the active editor is a TextBox. Both columns are edited in upper
                ' case.
                CType(GetDebitGrid(Me).Editor, TextBox).CharacterCasing = CharacterCasing.Upper
                If columnKey = GetResourceString(12112) Then
                    If GetDebitGrid(Me).Editor.Text = "" Then
                        ' An empty cell in column 12112 starts with m_MA_KHO.
                        GetDebitGrid(Me).Editor.Text = m_MA_KHO
                    End If
                End If
        End Select

        If Not GetSettingValues(GetMySettings(Me)).ContainsKey(keyPart1 & keyPart2 & columnKey) Then Exit Sub
        If CallByName(sender, GetResourceString(12276), CallType.Get) Is Nothing Then Exit Sub
        ' A saved setting is applied only when the member read through 12276 exists and 17594 is
        ' still empty, so entered values are never overwritten.
        If Not IsDataEmpty(CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Get)) Then Exit Sub

        CallByName(CallByName(sender, GetResourceString(12276), CallType.Get), GetResourceString(17594), CallType.Let, GetSettingValues(GetMySettings(Me))(keyPart1 & keyPart2 & columnKey).ToString())
    End Sub

End Class
