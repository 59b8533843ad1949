' Handles the commands of a retirement-list editing form. The buttons move the form between View,
' Insert and Update states, and closing the form asks for confirmation while it is in Insert or
' Update. Saving commits pending grid edits, then validates every row of dvData and stops before
' any write if a row fails. It then walks dvNhanVien to remove existing HRM_DSNghiHuu records, and
' walks dvData to insert or update them. Both loops also write a status to bit2NhanSuDanhSach.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Partial Public Class DanhSachNghiHuuForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Rows validated by CheckData and written to HRM_DSNghiHuu on save.
    ''' </summary>
    Dim dvData As DataView
    ''' <summary>
    ''' Rows whose matching HRM_DSNghiHuu records are deleted on save.
    ''' </summary>
    Dim dvNhanVien As DataView

    ''' <summary>
    ''' Only the Insert and Update states prompt; answering No cancels the close and keeps the
    ''' unsaved edits.
    ''' </summary>
    Private Sub DanhSachNghiHuuForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If CurrentState = eFormState.Insert Or CurrentState = eFormState.Update Then
            If ShowMessage(GetConfirmCloseMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub bd_PositionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Skipped when the binding has no current row.
        If GetCurrentRow() IsNot Nothing Then
            ReflectionHelper.EndCurrentEdit(GetCurrentRow)
        End If
    End Sub

    Private Sub bd_CurrentChanged(ByVal sender As System.Object, ByVal e As EventArgs)
        SetDataAllControl(Me)
    End Sub

    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Entering Update state before deleting means a later close of the form asks for
        ' confirmation.
        CurrentState = eFormState.Update
        SetState(CurrentState)
        DeleteRows()
    End Sub

    Private Sub btnSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CurrentState = eFormState.Update
        SetState(CurrentState)
    End Sub

    Private Sub btnThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        CurrentState = eFormState.Insert
        SetState(CurrentState)
        AddNewRow()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reloading first and then returning to View means a close after refresh no longer
        ' prompts.
        c1gDanhSach_Load()
        CurrentState = eFormState.View
        SetState(CurrentState)
    End Sub

    ''' <summary>
    ''' Gathers the errors of all rows into one message instead of stopping at the first bad row.
    ''' </summary>
    Private Function CheckData() As Boolean
        Dim strError As String = ""
        For Each rowView As DataRowView In dvData
            Dim strRowError As String = ""
            If Trim(rowView.Item("EmployeeName").ToString()) = "" Then
                ' The number comes from the row's index in the underlying table plus one, so a
                ' sorted view can report numbers out of display order; the third table row reads
                ' "[Row 3]".
                strRowError = strRowError & "[Row " & (rowView.Row.Table.Rows.IndexOf(rowView.Row) + 1) & "] Employee name is empty. "
            End If
            If IsDBNull(rowView.Item("RetirementDate")) Then
                strRowError = strRowError & "[Row " & (rowView.Row.Table.Rows.IndexOf(rowView.Row) + 1) & "] Retirement date is empty. "
            End If
            If IsDBNull(rowView.Item("RetirementDeliverDate")) Then
                strRowError = strRowError & "[Row " & (rowView.Row.Table.Rows.IndexOf(rowView.Row) + 1) & "] Delivery date is empty. "
            End If
            If strRowError <> "" Then
                strError = strError & strRowError
            End If
        Next rowView

        If strError <> "" Then
            ShowMessage("Invalid data: " & strError, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub RetireData(ByVal obj As bit2NhanSuNghiHuu, ByVal rowView As DataRowView)
        ' WorkStatus and PersonnelCode are cast without a DBNull check, so a null there throws.
        ' Every other column falls back to "", DateTime.MinValue or 0.
        If obj Is Nothing Then Exit Sub
        With obj
            .Status = CInt(rowView.Item("WorkStatus"))
            .PersonnelCode = CInt(rowView.Item("PersonnelCode"))
            If Not IsDBNull(rowView.Item("EmployeeName")) Then
                .EmployeeName = CStr(rowView.Item("EmployeeName"))
            Else
                .EmployeeName = ""
            End If
            If Not IsDBNull(rowView.Item("RetirementDate")) Then
                .RetirementDate = CDate(rowView.Item("RetirementDate"))
            Else
                .RetirementDate = DateTime.MinValue
            End If
            If Not IsDBNull(rowView.Item("RetirementDeliverDate")) Then
                .RetirementDeliverDate = CDate(rowView.Item("RetirementDeliverDate"))
            Else
                .RetirementDeliverDate = DateTime.MinValue
            End If
            If Not IsDBNull(rowView.Item("DepartmentID")) Then
                .DepartmentID = CInt(rowView.Item("DepartmentID"))
            Else
                .DepartmentID = 0
            End If
            If Not IsDBNull(rowView.Item("RetirementDocumentNo")) Then
                .RetirementDocumentNo = CStr(rowView.Item("RetirementDocumentNo"))
            Else
                .RetirementDocumentNo = ""
            End If
        End With
    End Sub

    Private Sub UpdateData(ByVal obj As bit2NhanSuHoSo, ByVal rowView As DataRowView)
        If obj Is Nothing Then Exit Sub
        obj.Status = CInt(rowView.Item("WorkStatus"))
        obj.MA_DT = CInt(rowView.Item("PersonnelCode"))
    End Sub

    Private Sub btnDongYTinhTrang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim intTotal As Integer = 0
            ' Ending both edits first puts any cell still being typed into the views before
            ' CheckData reads them.
            BindingContext(dvData).EndCurrentEdit()
            BindingContext(dvNhanVien).EndCurrentEdit()
            If Not CheckData() Then
                Exit Sub
            End If
            For Each rowView As DataRowView In dvNhanVien
                ' For each pair found by Exist, the values are copied, bit2NhanSuDanhSach takes
                ' that row's WorkStatus, and the HRM_DSNghiHuu record is deleted.
                If HRM_DSNghiHuu.Exist(CInt(rowView.Item("WorkStatus")), CInt(rowView.Item("PersonnelCode"))) Then
                    RetireData(HRM_DSNghiHuu, rowView)
                    UpdateData(bit2NhanSuDanhSach, rowView)
                    bit2NhanSuDanhSach.Update()
                    intTotal += HRM_DSNghiHuu.Delete(CInt(rowView.Item("WorkStatus")), CInt(rowView.Item("PersonnelCode")))
                End If
            Next rowView

            For Each rowView As DataRowView In dvData
                ' Exist picks Update for a known WorkStatus/PersonnelCode pair and Insert
                ' otherwise. RetireData runs on both paths, so the object always holds this row's
                ' values.
                If HRM_DSNghiHuu.Exist(CInt(rowView.Item("WorkStatus")), CInt(rowView.Item("PersonnelCode"))) Then
                    RetireData(HRM_DSNghiHuu, rowView)
                    intTotal += HRM_DSNghiHuu.Update()
                Else
                    RetireData(HRM_DSNghiHuu, rowView)
                    intTotal += HRM_DSNghiHuu.Insert()
                End If
                ' Every saved row also sets Status 0 on bit2NhanSuDanhSach for its PersonnelCode.
                ' This Update result is not added to intTotal.
                bit2NhanSuDanhSach.Status = 0
                bit2NhanSuDanhSach.MA_DT = CInt(rowView.Item("PersonnelCode"))
                bit2NhanSuDanhSach.Update()
            Next rowView
            ' Only HRM_DSNghiHuu results count. For example, two inserts returning 1 each give 2,
            ' so the success notice shows and the grid reloads. All zeros give the no-change
            ' notice without a reload.
            If intTotal > 0 Then
                ShowNotify("Data saved successfully.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                c1gDanhSach_Load()
            Else
                ShowNotify("No data has been changed.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
            CurrentState = eFormState.View
            SetState(CurrentState)
        Catch ex As Exception
            ' A failure skips the return to View, so the form stays in its edit state.
            ShowNotify("Save failed: " & GetError(ex), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            My.Application.Log.WriteException(ex)
        End Try
    End Sub
End Class
