' Event handlers for a form that shows template rows from clsDoanhthu_Thang in grdDoanhThu and a
' per-column header table (dtHeader) in grdBoPhan. Selecting a row stores its index and calls
' LoadDetail. The edit, update, cancel and delete buttons, and their function keys, move FormMode
' between 0, 21 and 31, and SetControlState is called after each change. UpdateThucnhan writes the
' changed header rows through clsDoanhthu_Nhomkh, keyed by the current clsDoanhthu_Thang.ID.
' Delete removes both the record and its linked rows, then reloads the template.
Imports TELDARA.CoreLib
Imports TELDARA.Report.Common
Imports TELDARA.Report.Common.CmdNames
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports System.Drawing.Printing
Imports C1.C1Excel
Imports TELDARA.ExcelHelper


Partial Public Class frmDoanhThuThang_cty
    Inherits FormBase16
#Region "khai bảo"
    Private clsDoanhthu_Thang As clsHRM_DOANHTHU_THANG
    Dim ON_DATE_2 As String
    Dim ON_DATE_1 As String
    Dim TY_LE_NBS2_THUNHAP As String
    Dim NAM_3 As String
    Dim THANG_2 As String
    Dim TY_LE_NBS2 As String
    Dim TY_LE_NBS As String
    Dim THANG_1 As String
    Dim NAM_1 As String
    Dim dtb As DataTable
    ''' <summary>
    ''' Index of the selected grdDoanhThu row, or -1 once the grid has no rows.
    ''' </summary>
    Dim intDelTabSave As Integer
    ''' <summary>
    ''' False only while grdDoanhThu's data source is being reassigned in cmdDelete_Click, otherwise
    ''' true.
    ''' </summary>
    Dim blnNumic As Boolean
    Private clsDoanhthu_Nhomkh As clsHRM_Doanhthu_Bophan
    Dim dtHeader As DataTable
#End Region

#Region "Event"

    ''' <summary>
    ''' Runs only when dtHeader has pending changes. A MAP of 0 skips the row, -1 deletes the stored
    ''' link if one exists, and any other value updates an existing link or inserts a new one. Only
    ''' DOANHTHU_ID and BOPHAN_ID are set on clsDoanhthu_Nhomkh here, so Update and Insert use
    ''' whatever else that object already holds.
    ''' </summary>
    Private Sub UpdateThucnhan()
        Dim intMax As Integer
        Dim n As Integer
        Try
            Dim k As Integer = 0
            ' Commits any open cell edit and the binding's current row first, so those values
            ' count in GetChanges.
            grdBoPhan.FinishEditing(False)
            Me.BindingContext(dtHeader).EndCurrentEdit()
            If dtHeader.GetChanges() IsNot Nothing Then
                intMax = dtHeader.Rows.Count - 1
                For n = 0 To intMax
                    If dtHeader.Rows(n)("MAP") <> 0 Then
                        clsDoanhthu_Nhomkh.DOANHTHU_ID = clsDoanhthu_Thang.ID
                        clsDoanhthu_Nhomkh.BOPHAN_ID = CInt(dtHeader.Rows(n)("COL_ID"))
                        If dtHeader.Rows(n)("MAP") = -1 Then
                            If clsDoanhthu_Nhomkh.Exist(clsDoanhthu_Nhomkh.DOANHTHU_ID, clsDoanhthu_Nhomkh.BOPHAN_ID) Then
                                clsDoanhthu_Nhomkh.Delete(clsDoanhthu_Nhomkh.DOANHTHU_ID, clsDoanhthu_Nhomkh.BOPHAN_ID)
                            End If
                        End If
                        If dtHeader.Rows(n)("MAP") <> -1 Then
                            If clsDoanhthu_Nhomkh.Exist(clsDoanhthu_Nhomkh.DOANHTHU_ID, clsDoanhthu_Nhomkh.BOPHAN_ID) Then
                                clsDoanhthu_Nhomkh.Update()
                            Else
                                clsDoanhthu_Nhomkh.Insert()
                            End If
                        End If
                    End If
                Next
            End If
            ' Clears every selection mark. AcceptChanges then makes the next call see no changes
            ' until the user edits again.
            Do While k < dtHeader.Rows.Count
                dtHeader.Rows(k)("COL_SELECT") = False
                k += 1
            Loop
            dtHeader.AcceptChanges()
            FormMode = 0
        Catch ex As Exception
            ShowMessage(clsAuthorization.MessageAuthorization & ex.ToString, "", "")
        End Try
    End Sub

    Private Sub frmDoanhThuThang_cty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each of the four captions joins two string fields with " / ".
        grdDoanhThu.SetHeaderCaption(New String() {ON_DATE_2 & " / " & THANG_2, ON_DATE_1 & " / " & TY_LE_NBS2, TY_LE_NBS2_THUNHAP & " / " & TY_LE_NBS, NAM_3 & " / " & THANG_1})
        dtb = clsDoanhthu_Thang.GetTemplateColumn()
        FormMode = 0
        ' An empty template disables the grid instead of selecting row 0, which would fail.
        If dtb.Rows.Count > 0 Then
            grdDoanhThu.DataSource = dtb
            grdDoanhThu.AutoResizeColumns()
            grdDoanhThu.Rows(0).Selected = True
        Else
            grdDoanhThu.Enabled = False
        End If
        grdBoPhan.AutoSizeCols()
        cmdCalculate.Enabled = True
        blnNumic = True
        SetControlState(FormMode)
    End Sub

    Private Sub frmDoanhThuThang_cty_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    End Sub

    Private Sub frmDoanhThuThang_cty_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If frmChiTiet IsNot Nothing Then
            frmChiTiet.Close()
        End If
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FormMode = 21
        SetControlState(FormMode)
        LoadDetail()
    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If dtb.Rows.Count > 0 Then
            FormMode = 31
            SetControlState(FormMode)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FormMode = 0
        SetControlState(FormMode)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If dtb.Rows.Count > 0 Then
            If clsDoanhthu_Thang.ID > 0 Then
                ' Button2 is the default, so pressing Enter answers No. SetControlState still runs
                ' after a No.
                If ShowMessage("Delete revenue " & NAM_1 & " - " & CStr(clsDoanhthu_Thang.THANG) & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                    clsDoanhthu_Thang.Delete(clsDoanhthu_Thang.ID)
                    ' Removes the linked rows through clsDoanhthu_Nhomkh using the same ID as the
                    ' deleted record.
                    clsDoanhthu_Nhomkh.Delete_All(clsDoanhthu_Thang.ID)
                    dtHeader.Clear()
                    dtb = clsDoanhthu_Thang.GetTemplateColumn()
                    grdDoanhThu.Rows.Clear()
                    grdBoPhan.DataSource = dtHeader
                    grdBoPhan.AutoSizeColumns(Nothing, AutoSizeModeEnum.Fill)
                    FormMode = 0
                    If dtb.Rows.Count > 0 Then
                        blnNumic = False
                        grdDoanhThu.DataSource = dtb
                        blnNumic = True
                    Else
                        grdDoanhThu.Enabled = False
                    End If
                    If frmChiTiet IsNot Nothing Then
                        ' Tells the open detail form that it must refresh after the delete.
                        frmChiTiet.IsRefresh = True
                    End If
                End If
                SetControlState(FormMode)
            End If
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmDoanhThuThang_cty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F12 and F10 act only while cmdEdit is disabled, and F8, F3 and F4 only while cmdCancel
        ' is disabled. The hotkeys therefore follow the same enabled state as the buttons.
        If e.KeyCode = Keys.F12 And Not cmdEdit.Enabled Then
            cmdSave_Click(cmdSave, e)
        ElseIf e.KeyCode = Keys.F10 And Not cmdEdit.Enabled Then
            cmdClose_Click(cmdClose, e)
        ElseIf e.KeyCode = Keys.F8 And Not cmdCancel.Enabled Then
            cmdDelete_Click(cmdDelete, e)
        ElseIf e.KeyCode = Keys.F3 And Not cmdCancel.Enabled Then
            cmdUpdate_Click(cmdUpdate, e)
        ElseIf e.KeyCode = Keys.F4 And Not cmdCancel.Enabled Then
            cmdEdit_Click(cmdEdit, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels while FormMode is 21 or 31, and closes the form in any other mode.
            If FormMode = 21 Or FormMode = 31 Then
                cmdCancel_Click(cmdCancel, e)
            Else
                cmdClose_Click(cmdClose, e)
            End If
        Else
            ' Every other key goes to the shared FormKeyDown handler.
            FormKeyDown(CType(sender, Form), e)
        End If
    End Sub

    Private Sub grdDoanhThu_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If grdDoanhThu.Rows.Count > 0 Then
            If grdDoanhThu.CurrentRow IsNot Nothing Then
                intDelTabSave = grdDoanhThu.CurrentRow.Index
                LoadDetail()
                SetControlState(FormMode)
            End If
        Else
            intDelTabSave = -1
        End If
    End Sub

    ''' <summary>
    ''' Recomputes txtThucNhan as rate times amount, for example 0.1 × 5000 = 500. A rate of 0
    ''' leaves the previous txtThucNhan value unchanged.
    ''' </summary>
    Private Sub txtTyLe_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If txtTyLe.Value <> 0 Then
            txtThucNhan.Value = txtTyLe.Value * txtDoanhThu.Value
        End If
    End Sub

    ''' <summary>
    ''' Uses the same product as txtTyLe_Validating. An amount of 0 leaves txtThucNhan as it was.
    ''' </summary>
    Private Sub txtDoanhThu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If txtDoanhThu.Value <> 0 Then
            txtThucNhan.Value = txtTyLe.Value * txtDoanhThu.Value
        End If
    End Sub

    ''' <summary>
    ''' cmdCalculate is enabled exactly when chkLock is unchecked.
    ''' </summary>
    Private Sub chkLock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If chkLock.Checked Then
            cmdCalculate.Enabled = False
        Else
            cmdCalculate.Enabled = True
        End If
    End Sub

#End Region

End Class
