' Toggles grid editing and ends the form as a dialog with OK or Cancel. Double-clicking the grid
' reuses the select handler, but only outside Add and Modify modes and while the select button is
' enabled.
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.FormUtil
Imports TELDARA.Controls
Imports TELDARA.Controls.GridControl
Imports C1.Win.C1FlexGrid

Partial Public Class HistoryForm
    Inherits FormBase16

#Region "Member variables"

#End Region

#Region "Control Events"

#Region "Form Events"

    Private Sub CheckColumnInfo(ByVal e As Object, ByVal i As System.EventArgs)

        ' Flipped first, so the grid settings below follow the new checked state.
        btnEditMode.Checked = Not btnEditMode.Checked

        c1gList.AllowEditing = btnEditMode.Checked

        If c1gList.AllowEditing Then

            c1gList.SelectionMode = SelectionModeEnum.RowRange

        Else

            c1gList.SelectionMode = SelectionModeEnum.ListBox

        End If

        c1gList.AutoSearch = AutoSearchEnum.FromTop

        If c1gList.AllowEditing Then

            If c1gList.Col <> -1 Then

                ' Rows.Fixed counts the header rows, so with one header row the selection moves to
                ' row 1 of the current column.
                c1gList.Select(c1gList.Rows.Fixed, c1gList.Col)

            End If

        End If

    End Sub

#End Region

#Region "Control Event"

    Private Sub OnGridDoubleClick(ByVal e As Object, ByVal i As System.EventArgs)

        If Not (Me.MODE = UpdateMode.Add) And Not (Me.MODE = UpdateMode.Modify) And btnSelect.Enabled Then

            SelectBtClick(btnSelect, i)

        End If

    End Sub

    Private Sub SelectBtClick(ByVal e As Object, ByVal i As System.EventArgs)

        ' A caller using ShowDialog reads this result once Close ends the dialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub CancelBtClick(ByVal e As Object, ByVal i As System.EventArgs)

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

#End Region

#End Region

End Class
