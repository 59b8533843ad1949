' Switches the detail grid and toolbar between editing and browsing, and checks the rows of the
' detail table before they are accepted. Change_state_childform first runs the shared form-state
' change, then reads FunctionMode to decide whether the grid takes edits and which buttons work.
' Is_valid_Detail_quatrinhthaisan walks every row of rbdt, gathers the failures into one message,
' shows it once and returns False, or returns True when nothing failed.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhThaiSanForm
    Inherits FormBase16

    ''' <summary>
    ''' This is the detail table the validator reads; it must be assigned before validation runs,
    ''' since the loop reads its Rows with no null check.
    ''' </summary>
    Dim rbdt As DataTable

    Private Sub Change_state_childform(ByVal e As Integer)
        ' The base call runs first, and the branch below reads FunctionMode afterwards, so
        ' whatever that call leaves there decides editing or browsing.
        Me.Change_state_form(e)
        ' Insert and Edit share one path: the grid accepts edits and new rows, and Print and Close
        ' stay off until the mode leaves editing.
        If Me.FunctionMode = FormState.Insert Or Me.FunctionMode = FormState.Edit Then
            Me.btnPrint.Enabled = False
            Me.btnClose.Enabled = False
            Me.grdLuoi.AllowEditing = True
            Me.grdLuoi.AllowAddNew = True
            Me.grdLuoi.AllowEditing = True
            Me.grdLuoi.AllowAddNew = True
            Me.grdLuoi.Focus()
            ' Puts the cursor in the current row at the third column after the fixed ones; with
            ' one fixed column that is column 3.
            Me.grdLuoi.Select(Me.grdLuoi.Row, Me.grdLuoi.Cols.Fixed + 2)
            ' Each EnableControls call names its controls and fills the unused slots with Nothing.
            Me.EnableControls(False, Me.btnAdd, Me.tbtSua, Me.tbtXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.EnableControls(True, Me.btnSave, Me.btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            Me.btnPrint.Enabled = True
            Me.btnClose.Enabled = True
            Me.grdLuoi.AllowEditing = False
            Me.grdLuoi.AllowAddNew = False
            Me.grdLuoi.AllowEditing = False
            Me.grdLuoi.AllowAddNew = False
            ' In browsing mode the grid is locked and focus moves to Add.
            Me.btnAdd.Select()
            Me.EnableControls(True, Me.btnAdd, Me.tbtSua, Me.tbtXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.EnableControls(False, Me.btnSave, Me.btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Function Is_valid_Detail_quatrinhthaisan() As Boolean
        Dim isValid As Boolean
        Dim msg As String
        Dim soDongXoa As Short
        Dim i, k As Integer
        Dim rowMsg As String

        msg = ""
        soDongXoa = 0
        ' Deleted rows stay in Rows until changes are accepted, so they are counted as the loop
        ' passes them. For rows after index 0 the count is subtracted from the shown row number:
        ' with one deleted row before it, index 3 shows as row 3.

        For i = 0 To rbdt.Rows.Count - 1
            If rbdt.Rows(i).RowState <> DataRowState.Deleted Then
                rowMsg = ""

                ' At index 0 no deleted row can come before it, so both branches give row 1 there;
                ' every check below numbers the row the same way.
                If IsDBNull(rbdt.Rows(i)("")) Then
                    If i <> 0 Then
                        rowMsg = rowMsg & "" & CStr(i + 1 - soDongXoa) & ""
                    Else
                        rowMsg = rowMsg & "" & CStr(i + 1) & ""
                    End If
                End If

                If Not IsDBNull(rbdt.Rows(i)("")) Then
                    ' A date on or after today fails: a value one whole day ahead gives a DateDiff
                    ' of -1 and is flagged, while one day back gives 1 and passes.
                    If DateDiff(DateInterval.Day, CDate(rbdt.Rows(i)("")), Now) <= 0 Then
                        If i <> 0 Then
                            rowMsg = rowMsg & "" & CStr(i + 1 - soDongXoa) & ""
                        Else
                            rowMsg = rowMsg & "" & CStr(i + 1) & ""
                        End If
                    End If
                End If

                ' ToString turns DBNull into an empty string, so this check flags both a missing
                ' value and a blank one.
                If rbdt.Rows(i)("").ToString() = "" Then
                    If i <> 0 Then
                        rowMsg = rowMsg & "" & CStr(i + 1 - soDongXoa) & ""
                    Else
                        rowMsg = rowMsg & "" & CStr(i + 1) & ""
                    End If
                End If

                ' Null and zero-or-negative numbers fail, and ElseIf keeps each check to one
                ' message; CDbl throws if the value is not numeric.
                If IsDBNull(rbdt.Rows(i)("")) Then
                    If i <> 0 Then
                        rowMsg = rowMsg & "" & CStr(i + 1 - soDongXoa) & ""
                    Else
                        rowMsg = rowMsg & "" & CStr(i + 1) & ""
                    End If
                ElseIf CDbl(rbdt.Rows(i)("")) <= 0 Then
                    If i <> 0 Then
                        rowMsg = rowMsg & "" & CStr(i + 1 - soDongXoa) & ""
                    Else
                        rowMsg = rowMsg & "" & CStr(i + 1) & ""
                    End If
                End If

                If IsDBNull(rbdt.Rows(i)("")) Then
                    If i <> 0 Then
                        rowMsg = rowMsg & "" & CStr(i + 1 - soDongXoa) & ""
                    Else
                        rowMsg = rowMsg & "" & CStr(i + 1) & ""
                    End If
                ElseIf CDbl(rbdt.Rows(i)("")) <= 0 Then
                    If i <> 0 Then
                        rowMsg = rowMsg & "" & CStr(i + 1 - soDongXoa) & ""
                    Else
                        rowMsg = rowMsg & "" & CStr(i + 1) & ""
                    End If
                End If

                If IsDBNull(rbdt.Rows(i)("")) Then
                    If i <> 0 Then
                        rowMsg = rowMsg & "" & CStr(i + 1 - soDongXoa) & ""
                    Else
                        rowMsg = rowMsg & "" & CStr(i + 1) & ""
                    End If
                ElseIf CDbl(rbdt.Rows(i)("")) <= 0 Then
                    If i <> 0 Then
                        rowMsg = rowMsg & "" & CStr(i + 1 - soDongXoa) & ""
                    Else
                        rowMsg = rowMsg & "" & CStr(i + 1) & ""
                    End If
                End If

                ' Messages are built per row and then added to msg, so one row's failures stay
                ' together.
                If rowMsg <> "" Then
                    msg = msg & rowMsg
                End If
            Else
                soDongXoa += 1
            End If
        Next i

        ' All failures are shown in one message box, and the caller only gets False.
        If msg = "" Then
            isValid = True
        Else
            ShowMessage("" & msg, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            isValid = False
        End If
        Return isValid

    End Function

End Class
