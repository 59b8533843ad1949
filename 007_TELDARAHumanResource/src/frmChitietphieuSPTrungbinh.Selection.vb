' Lets users pick data on the detail grid: typed PAD_MA values are checked by lookup, the choose
' button jumps to the current row, and picking a department reloads its data.
Imports TELDARA.Controls, TELDARA.CoreLib
Imports TELDARA.Controls.Localizer
Imports C1.Win.C1FlexGrid

Partial Public Class frmChitietphieuSPTrungbinh
    Inherits TELDARA.CoreLib.FormBase16
    Dim _numberOfPay As bit2NhanSuHoSo
    Dim _ChoicePosition As Boolean
    Private Sub c1gctrlPAYS_BEFORE_EDIT(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        Dim dt As DataTable = Nothing
        ' Only the trimmed PAD_MA column name triggers the lookup; other columns edit freely.
        Dim LearnTitleID As String = sender.Cols(e.Col).Name.Trim
        If LearnTitleID <> "PAD_MA" Then
            Exit Sub
        End If
        ' An empty entry is accepted without any lookup.
        If Me.c1gPSCT_DT.Editor.Text = "" Then
            Exit Sub
        End If
        ' The typed text is matched against PAD_MA; a Nothing result cancels the edit.
        Dim result = _numberOfPay.SelectList(Me, sender, dt, "PAD_MA=", "PAD_MA", Me.c1gPSCT_DT.Editor.Text, False)
        If result IsNot Nothing Then
            Exit Sub
        End If
        e.Cancel = True
    End Sub

    Private Sub c1buttonChon_Click(sender As Object, e As EventArgs)
        If _ChoicePosition Then
            If Me.formtype = EnumFormType.AddNewType Or Me.formtype = EnumFormType.EditType Then
                ' At least one data row below the fixed rows must exist before selecting.
                If Me.c1gPSCT_DT.Rows.Count > Me.c1gPSCT_DT.Rows.Fixed Then
                    ' sender is late-bound, so the clicked control must expose ValidateItem and
                    ' Value.
                    Dim result = sender.ValidateItem(sender.Value)
                    If result.IsValid Then
                        Me.c1gPSCT_DT.Select(Me.c1gPSCT_DT.Row, Me.c1gPSCT_DT.Cols.Fixed)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cmbBoPhan_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBoPhan.SelectedValueChanged
        If Me.formtype = EnumFormType.ViewType Then
            Exit Sub
        End If
        If Me.cmbBoPhan.SelectedRow Is Nothing Then
            Exit Sub
        End If
        ' The selected row's MA_BP value is the department code to load.
        LoadByDepartment(CStr(Me.cmbBoPhan.SelectedRow("MA_BP")))
    End Sub
End Class
