' Command and keyboard handling for a form that lists BHXH records by unit, built around a mode
' value stored with xPQlbfFMdFKjObgVdI4S and read back with b0vIvHFKd9KJEEZAAj6x. VanChuyen_Click
' sets mode 31, while Cancel_Click and a successful first-case delete set mode 0.
' UpdateControlState then re-enables controls by that mode and by whether three cached DataTables
' hold rows. sVidonsYNaO gates both UpdateControlState and BoPhan_Click, and ReloadDonVi clears it
' before reloading units. Delete, cancel and selection changes all end by calling BZ2dTJE6IwI.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary
Imports TELDARA.HumanResource.Creator
Imports TELDARA.CoreLib.LogManager
Imports TELDARA.Controls
Imports TELDARA.Common.Report
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.SQLHelper
Imports TELDARA.CoreLib.Utils

Partial Public Class QuaTrinhBHXHForm : Inherits FormBase16

    ''' <summary>
    ''' Cleared by ReloadDonVi; while False, UpdateControlState stops right after storing the mode
    ''' and BoPhan_Click does nothing.
    ''' </summary>
    Private sVidonsYNaO As Boolean

    ''' <summary>
    ''' These three tables are only tested for content in UpdateControlState, and a table that is
    ''' Nothing is treated the same as one whose count is above zero.
    ''' </summary>
    Private gGIdoc2qHlL As DataTable
    Private L46douFOKGG As DataTable
    Private KB0doMUSRjx As DataTable

    ''' <summary>
    ''' The mode is stored before the flag check, so it is recorded even when no control state
    ''' changes.
    ''' </summary>
    Private Sub UpdateControlState(action As Integer)
        xPQlbfFMdFKjObgVdI4S(Me, action)
        If Not sVidonsYNaO Then Exit Sub

        ' Nothing or a count above zero passes True; a count of zero or less passes False. The
        ' same control is passed again further down in the tYiMqaFJJYx5UkGYrqXj branch, after this
        ' call.
        If KB0doMUSRjx Is Nothing OrElse HOepT3FKOmOZx7XEGtlD(PD0pKgFKVcOMusnluOdH(KB0doMUSRjx)) > 0 Then
            AEp7FtF1fWOo8Jc75rRp(Me, True, F6MQ50FiucjXXbaiQhEv(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            AEp7FtF1fWOo8Jc75rRp(Me, False, F6MQ50FiucjXXbaiQhEv(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If

        ' Both arms touch the same controls with opposite booleans. They differ only in that this
        ' arm calls wMThOZF1ndsSiBGRAobS on mkireiFJDM9Qnt77RvqG, the other calls
        ' UtyMtBF1GvE6axc3KLcp on gvRg6HFJeePEjvKskN8J, and the dgJJNYF1yT5Pkqha2bol argument
        ' order is swapped.
        If b0vIvHFKd9KJEEZAAj6x(Me) <> 31 Then
            AEp7FtF1fWOo8Jc75rRp(Me, True, sV8EptFgSHFsQIh0tAc2(Me), WmKUH7FJw7a0q41Zc6g0(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            fxAbBnF1rQvj2D0W1lBs(phWWr0FWvZcgkbut6FAl(Me), True)
            fxAbBnF1rQvj2D0W1lBs(AUj4XxFWa8GFECliZwiM(Me), True)
            fxAbBnF1rQvj2D0W1lBs(arMu0EFWcSBgLdW2BU4r(Me), True)
            eNMJNaF1V2C6VDinmV8K(jaF7mUFMcyuRvWHJRGCN(Me), True)
            eNMJNaF1V2C6VDinmV8K(YmjWrrFMvhxqrpBs9bjR(Me), True)
            eNMJNaF1V2C6VDinmV8K(CaThq2FMHtaT2SvRVKyL(Me), True)
            AEp7FtF1fWOo8Jc75rRp(Me, False, fFZ0N2FWN1C4YJYJWm6n(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            OHWVu8FJi7A8apMl2nT2(gvRg6HFJeePEjvKskN8J(Me), False)
            YxFrV1F1OcIYrQm0JLUL(gvRg6HFJeePEjvKskN8J(Me), False)
            wMThOZF1ndsSiBGRAobS(mkireiFJDM9Qnt77RvqG(Me))
            dgJJNYF1yT5Pkqha2bol(Me, True, F6MQ50FiucjXXbaiQhEv(Me), SfVevuFiGDBGSNWUUDhh(Me), uBg1ReFiPF67T1DNKbAQ(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            dgJJNYF1yT5Pkqha2bol(Me, False, O20So7Fi8Fouv2KlJOG7(Me), iqbro9FiRxRw9rXoFDol(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            ' If the name matches neither of the two names below, no per-table toggles run.
            Dim functionName As String = CStr(hhD5bGF1tJ6H7Umq7ZaI(vTFxVTF15jdpRUgG2Iu1(fLjgMhFJlaw2bLFgQ8ES(Me))))
            If functionName = hhD5bGF1tJ6H7Umq7ZaI(F841o7FJMNOKgMa1JLWD(Me)) Then
                If gGIdoc2qHlL Is Nothing OrElse HOepT3FKOmOZx7XEGtlD(PD0pKgFKVcOMusnluOdH(gGIdoc2qHlL)) > 0 Then
                    AEp7FtF1fWOo8Jc75rRp(Me, True, uBg1ReFiPF67T1DNKbAQ(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Else
                    AEp7FtF1fWOo8Jc75rRp(Me, False, uBg1ReFiPF67T1DNKbAQ(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If
            ElseIf functionName = hhD5bGF1tJ6H7Umq7ZaI(tYiMqaFJJYx5UkGYrqXj(Me)) Then
                ' In this branch gGIdoc2qHlL drives F6MQ50FiucjXXbaiQhEv and L46douFOKGG drives
                ' uBg1ReFiPF67T1DNKbAQ, whereas the branch above lets gGIdoc2qHlL drive
                ' uBg1ReFiPF67T1DNKbAQ.
                If gGIdoc2qHlL Is Nothing OrElse HOepT3FKOmOZx7XEGtlD(PD0pKgFKVcOMusnluOdH(gGIdoc2qHlL)) > 0 Then
                    AEp7FtF1fWOo8Jc75rRp(Me, True, F6MQ50FiucjXXbaiQhEv(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Else
                    AEp7FtF1fWOo8Jc75rRp(Me, False, F6MQ50FiucjXXbaiQhEv(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If
                If L46douFOKGG Is Nothing OrElse HOepT3FKOmOZx7XEGtlD(PD0pKgFKVcOMusnluOdH(L46douFOKGG)) > 0 Then
                    AEp7FtF1fWOo8Jc75rRp(Me, True, uBg1ReFiPF67T1DNKbAQ(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Else
                    AEp7FtF1fWOo8Jc75rRp(Me, False, uBg1ReFiPF67T1DNKbAQ(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If
            End If
        Else
            ' Mode 31 mirrors the other arm, so adding a control to one arm needs the inverse line
            ' here.
            AEp7FtF1fWOo8Jc75rRp(Me, False, sV8EptFgSHFsQIh0tAc2(Me), WmKUH7FJw7a0q41Zc6g0(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            fxAbBnF1rQvj2D0W1lBs(phWWr0FWvZcgkbut6FAl(Me), False)
            fxAbBnF1rQvj2D0W1lBs(AUj4XxFWa8GFECliZwiM(Me), False)
            fxAbBnF1rQvj2D0W1lBs(arMu0EFWcSBgLdW2BU4r(Me), False)
            eNMJNaF1V2C6VDinmV8K(jaF7mUFMcyuRvWHJRGCN(Me), False)
            eNMJNaF1V2C6VDinmV8K(YmjWrrFMvhxqrpBs9bjR(Me), False)
            eNMJNaF1V2C6VDinmV8K(CaThq2FMHtaT2SvRVKyL(Me), False)
            AEp7FtF1fWOo8Jc75rRp(Me, True, fFZ0N2FWN1C4YJYJWm6n(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            OHWVu8FJi7A8apMl2nT2(gvRg6HFJeePEjvKskN8J(Me), True)
            YxFrV1F1OcIYrQm0JLUL(gvRg6HFJeePEjvKskN8J(Me), True)
            UtyMtBF1GvE6axc3KLcp(gvRg6HFJeePEjvKskN8J(Me))
            dgJJNYF1yT5Pkqha2bol(Me, False, F6MQ50FiucjXXbaiQhEv(Me), uBg1ReFiPF67T1DNKbAQ(Me), SfVevuFiGDBGSNWUUDhh(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            dgJJNYF1yT5Pkqha2bol(Me, True, O20So7Fi8Fouv2KlJOG7(Me), iqbro9FiRxRw9rXoFDol(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Sub ReloadDonVi(sender As Object, e As EventArgs)
        bRS0qxF1StYL0mwBdKvx(Me, Me, F6MQ50FiucjXXbaiQhEv(Me), uBg1ReFiPF67T1DNKbAQ(Me), O20So7Fi8Fouv2KlJOG7(Me), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' Cleared before LoadDonVi so control-state updates during loading only record the mode.
        sVidonsYNaO = False
        GDE85QF17SJNfm9vjhYN(WmKUH7FJw7a0q41Zc6g0(Me))
        GDE85QF17SJNfm9vjhYN(gvRg6HFJeePEjvKskN8J(Me))
        LoadDonVi()
    End Sub

    Private Sub QuaTrinhBHXHForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Every shortcut fires only when XvBUe4F1NNh0iZdA8eeU is true for its control, and F8 also
        ' needs DdgiD6F1YsalpqnJcG5w(e). And is used, so both sides are always evaluated.
        If (v4naTQF1LeQuUtDkNgxp(e) = Keys.F12 And XvBUe4F1NNh0iZdA8eeU(O20So7Fi8Fouv2KlJOG7(Me))) Then
            t7TdTcJmc7Y(O20So7Fi8Fouv2KlJOG7(Me), e)
        ElseIf (v4naTQF1LeQuUtDkNgxp(e) = Keys.F10 And XvBUe4F1NNh0iZdA8eeU(lMTYSfFiBH2ji69Gg0kX(Me))) Then
            Exit_Click(lMTYSfFiBH2ji69Gg0kX(Me), e)
        ElseIf (DdgiD6F1YsalpqnJcG5w(e) And v4naTQF1LeQuUtDkNgxp(e) = Keys.F8 And XvBUe4F1NNh0iZdA8eeU(uBg1ReFiPF67T1DNKbAQ(Me))) Then
            Delete_Click(uBg1ReFiPF67T1DNKbAQ(Me), e)
        ElseIf (v4naTQF1LeQuUtDkNgxp(e) = Keys.F3 And XvBUe4F1NNh0iZdA8eeU(F6MQ50FiucjXXbaiQhEv(Me))) Then
            VanChuyen_Click(F6MQ50FiucjXXbaiQhEv(Me), e)
        ElseIf v4naTQF1LeQuUtDkNgxp(e) = Keys.Escape Then
            ' In modes 21 or 31, Escape cancels only when VENkbkF1UOEh9M7Je5dx returns Nothing;
            ' for example, in mode 31 with a non-Nothing result it does nothing at all.
            If b0vIvHFKd9KJEEZAAj6x(Me) = 21 Or b0vIvHFKd9KJEEZAAj6x(Me) = 31 Then
                If VENkbkF1UOEh9M7Je5dx(gvRg6HFJeePEjvKskN8J(Me)) Is Nothing Then
                    Cancel_Click(iqbro9FiRxRw9rXoFDol(Me), e)
                End If
            Else
                Exit_Click(lMTYSfFiBH2ji69Gg0kX(Me), e)
            End If
        End If

    End Sub

    Private Sub BoPhan_Click(sender As Object, e As EventArgs)
        If Not sVidonsYNaO Then Exit Sub
        ' On a False check the form shows message 461618, passes 5 as the second argument, and
        ' re-assigns wXx1yvFgJegLNOiWCO1m from its own value.
        If AjUdTXBEqol() = True Then
            LoadBoPhan()
        Else
            Const x = 461618
            r4JQrwF1ZM9DcQnv69Qd(V4dwu8FgpO31FO5iiIMM(x), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            gcsQtBFKp9HokJYxUMK2(wXx1yvFgJegLNOiWCO1m(Me), jF48A3FKuOD5XOucV7s6(qQDkT9F1m4vFWCqgynwv(wXx1yvFgJegLNOiWCO1m(Me))))
        End If
    End Sub

    Private Sub Tree_AfterSelect(sender As Object, e As TreeViewEventArgs)
        c1gDanhSach_Load()
    End Sub

    ''' <summary>
    ''' Uses the same reload routine that Delete_Click and Cancel_Click finish with.
    ''' </summary>
    Private Sub Grid_SelChange(sender As Object, e As RangeEventArgs)
        BZ2dTJE6IwI()
    End Sub

    Private Sub QuaTrinhBHXHForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only in modes 21 and 31; answering No passes e and True to
        ' MkVUXhF1ExZGMvg7tAd3. In any other mode this handler asks nothing.
        If b0vIvHFKd9KJEEZAAj6x(Me) = 21 Or b0vIvHFKd9KJEEZAAj6x(Me) = 31 Then
            If PSNcI6F1IqDpNJ0NSyrH(jHHa03F19jJncRT0S0Ot(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                MkVUXhF1ExZGMvg7tAd3(e, True)
            End If
        End If
    End Sub

    Private Sub RefreshSearch(sender As Object, e As EventArgs)
        If msygHZF1dmeRiFHaeWNk(Me) IsNot Nothing Then
            AZkjaLF1cJ2H78LEKpJf(msygHZF1dmeRiFHaeWNk(Me))
        End If
    End Sub


    Private Sub Exit_Click(sender As Object, e As EventArgs)
        W5xi0iF1aaXodPGcou0Q(Me)
    End Sub
    Private Sub VanChuyen_Click(sender As Object, e As EventArgs)
        ' Mode 31 is stored here and then stored again by UpdateControlState with the value read
        ' back.
        xPQlbfFMdFKjObgVdI4S(Me, 31)
        UpdateControlState(b0vIvHFKd9KJEEZAAj6x(Me))
    End Sub

    Private Sub Delete_Click(sender As Object, e As EventArgs)
        Try
            Dim FunctionName = CStr(hhD5bGF1tJ6H7Umq7ZaI(vTFxVTF15jdpRUgG2Iu1(fLjgMhFJlaw2bLFgQ8ES(Me))))
            Select Case FunctionName
                Case hhD5bGF1tJ6H7Umq7ZaI(F841o7FJMNOKgMa1JLWD(Me))
                    ' With no m_ID_DT the sub returns immediately, so the closing BZ2dTJE6IwI
                    ' reload is skipped.
                    If m_ID_DT = 0 Then
                        PSNcI6F1IqDpNJ0NSyrH(V4dwu8FgpO31FO5iiIMM(461854), MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                        Exit Sub
                    End If
                    ' A zero m_ID_BHXH leaves the Select silently, with no message, and the grid
                    ' is still reloaded.
                    If m_ID_BHXH = 0 Then Exit Select
                    ' Any answer other than Yes also falls through to the reload without deleting.
                    If PSNcI6F1IqDpNJ0NSyrH(Y9kl1sF1qNqhCHLM7T7A(V4dwu8FgpO31FO5iiIMM(530928), FFMehMF1vhGMyf1uwYuQ(Hvbr0NFgMTxRiZOljaBO(Me)), V4dwu8FgpO31FO5iiIMM(456036)), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then Exit Select

                    ' Only a positive result counts as success; success also resets the mode to 0.
                    If bit2NhanSuBHXH.Delete(m_ID_BHXH) > 0 Then
                        Const x = 531102
                        r4JQrwF1ZM9DcQnv69Qd(V4dwu8FgpO31FO5iiIMM(x), 0, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                        xPQlbfFMdFKjObgVdI4S(Me, 0)
                    End If
                Case hhD5bGF1tJ6H7Umq7ZaI(tYiMqaFJJYx5UkGYrqXj(Me))
                    ' Unlike the first case, this one shows a message when the id is zero and does
                    ' not reset the mode after a successful delete.
                    If m_ID_QTBHXH = 0 Then
                        PSNcI6F1IqDpNJ0NSyrH(V4dwu8FgpO31FO5iiIMM(461854), MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                        Exit Sub
                    End If
                    If PSNcI6F1IqDpNJ0NSyrH(Y9kl1sF1qNqhCHLM7T7A(V4dwu8FgpO31FO5iiIMM(531136), FFMehMF1vhGMyf1uwYuQ(Hvbr0NFgMTxRiZOljaBO(Me)), V4dwu8FgpO31FO5iiIMM(456036)), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then Exit Select

                    If bit2QtrBHXH.Delete(m_ID_QTBHXH) > 0 Then
                        r4JQrwF1ZM9DcQnv69Qd(V4dwu8FgpO31FO5iiIMM(531264), 0, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    End If
            End Select
            ' Reached after any non-returning path through the Select, including declined or
            ' zero-id cases.
            BZ2dTJE6IwI()
        Catch ex As Exception
            ' Exceptions from either delete or the prompts are passed to IGtDspFKtRhIyDRkYdvk
            ' together with a value from W8iiCUFK5Hl5HStcBfAx, and the reload is skipped.
            IGtDspFKtRhIyDRkYdvk(W8iiCUFK5Hl5HStcBfAx(PEgQivFKn99KSDFQMMj6()), ex)
        End Try
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs)
        ' Only the mode is reset here; UpdateControlState is not called, so control enablement is
        ' left as it was.
        xPQlbfFMdFKjObgVdI4S(Me, 0)
        BZ2dTJE6IwI()
    End Sub
End Class
