' Runs an editing form on FormBase16. The unit combo leads to the tree, a tree selection loads the
' grid, and grid row changes reload dtQuaTrinhPhuCap, the table the user edits. Toolbar buttons
' and the F3, Shift+F8, F10, F12 and Escape keys move EditMode between 0 (viewing) and 31
' (editing); the Escape and closing checks also treat 21 as editing. Saving commits pending edits,
' validates, stamps empty MaPC values with m_ID_DT, writes the table to QTr_PhuCap and reloads.
' DatachangeControl stays False while LoadDonVi runs, so the unit combo's change handler ignores
' that setup.
Imports TELDARA.CoreLib.CoreControl
Imports TELDARA.CoreLib
Imports order.Util
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhPhuCapForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Declare"
#End Region

#Region "Form Variable"
    ''' <summary>
    ''' False during Load so cboDonVi_SelectedValueChanged ignores changes made while the form is
    ''' set up; True afterwards.
    ''' </summary>
    Private DatachangeControl As Boolean
    ''' <summary>
    ''' Allowance rows under edit: btnSave_Click writes them with UpdateDataTable and
    ''' btnCancel_Click rolls them back with RejectChanges, after checking for Nothing.
    ''' </summary>
    Private dtQuaTrinhPhuCap As DataTable
#End Region

#Region "Form Events"
    Private Sub QuaTrinhPhuCapForm_Load(ByVal e As System.Object, ByVal i As System.EventArgs) Handles Me.Load
        InitToolBar(Me, btnEdit, tbbDrop, tbbSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        DatachangeControl = False
        FormatControl(trvBP)
        FormatControl(c1gDanhSach1)
        LoadDonVi()
        DatachangeControl = True
    End Sub

    Private Sub QuaTrinhPhuCapForm_KeyDown(ByVal e As System.Object, ByVal i As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If i.KeyCode = Keys.Escape Then
            ' In edit mode, Escape cancels only when no grid cell editor is open, so an Escape
            ' meant for a cell does not discard the whole edit; outside edit mode, Escape closes
            ' the form.
            If EditMode = 21 Or EditMode = 31 Then
                If c1gDanhSach1.Editor Is Nothing Then
                    btnCancel_Click(tbbUndo, i)
                End If
            Else
                btnClose_Click(btnClose, i)
            End If
            Exit Sub
        End If

        ' Each shortcut fires only while its toolbar button is enabled, so the keys follow the
        ' same state as the buttons.
        If i.KeyCode = Keys.F3 And btnEdit.Enabled Then
            btnEdit_Click(btnEdit, i)
            Exit Sub
        End If
        ' Shift+F8 deletes all allowance rows, while F8 or Delete inside the grid removes a single
        ' row.
        If i.Shift And i.KeyCode = Keys.F8 And tbbDrop.Enabled Then
            btnDelete_Click(tbbDrop, i)
            Exit Sub
        End If
        If i.KeyCode = Keys.F10 And btnClose.Enabled Then
            btnClose_Click(btnClose, i)
            Exit Sub
        End If
        If i.KeyCode = Keys.F12 And tbbSave.Enabled Then
            Call btnSave_Click(tbbSave, i)
            Exit Sub
        End If
    End Sub

    Private Sub QuaTrinhPhuCapForm_FormClosing(ByVal e As System.Object, ByVal i As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only editing modes ask before closing; Button2 (No) is the default, so Enter keeps the
        ' form open.
        If EditMode = 21 Or EditMode = 31 Then
            If GPMsgBox(GetMsgCloseForm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.No Then
                i.Cancel = True
            End If
        End If
    End Sub

    Private Sub QuaTrinhPhuCapForm_FormClosed(ByVal e As System.Object, ByVal i As System.EventArgs) Handles Me.FormClosed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub
#End Region

#Region "Form Method"
    Private Sub btnClose_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnDelete_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles tbbDrop.Click
        ' The delete is refused while m_ID_DT is 0.
        If m_ID_DT = 0 Then
            GPMsgBox("Hiện tại không thể xóa hết số liệu. Vui lòng thử lại!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2)
            Exit Sub
        End If
        If GPMsgBox("Bạn có chắc là sẽ xóa hết quá trình phụ cấp của " & lblNV.Text & " không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then
            Exit Sub
        End If

        ' Removes every allowance row for m_ID_DT in one call, then reloads so the grid matches
        ' the stored data.
        bit2QTrPhuCap.Delete_AllQTCT(m_ID_DT)
        LoadQuaTrinhPhuCap()
    End Sub

    Private Sub btnEdit_Click(ByVal e As Object, ByVal i As System.EventArgs) Handles btnEdit.Click
        ' A positive m_ID_DT must pass DaKyHopDong before editing starts; with 0 or a negative
        ' value the check is skipped.
        If m_ID_DT > 0 Then
            If Not bit2QTrHDLD.DaKyHopDong(m_ID_DT) Then
                GPMsgBoxTimeOut("Hiện tại không thể lập quá trình. Vui lòng thử lại!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
        End If
        EditMode = 31
        SetEditMode(EditMode)
    End Sub

    Private Sub btnCancel_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles tbbUndo.Click
        ' RejectChanges restores modified and deleted rows and drops added ones, undoing
        ' everything since the table's last AcceptChanges.
        If dtQuaTrinhPhuCap IsNot Nothing Then
            dtQuaTrinhPhuCap.RejectChanges()
        End If
        trvBP.Focus()
        EditMode = 0
        SetEditMode(EditMode)
    End Sub

    Private Sub btnSave_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles tbbSave.Click
        Dim index As Integer
        Dim maxIndex As Integer
        Try
            ' Both commits run first so an open cell and the current bound row show up in
            ' GetChanges; without them the last typed value would be missed.
            c1gDanhSach1.FinishEditing(False)
            Me.BindingContext(dtQuaTrinhPhuCap).EndCurrentEdit()

            ' With no added, modified or deleted rows, the current mode is re-applied and nothing
            ' is saved.
            If dtQuaTrinhPhuCap.GetChanges() Is Nothing Then
                GPMsgBoxTimeOut("Không có phụ cấp", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                SetEditMode(EditMode)
                Exit Sub
            End If

            If Not CheckValidData() Then
                Exit Sub
            End If

            maxIndex = dtQuaTrinhPhuCap.Rows.Count - 1
            For index = 0 To maxIndex
                ' Deleted rows are skipped because reading their fields throws. A row with an
                ' empty MaPC gets m_ID_DT, so with m_ID_DT 125 it is saved with MaPC 125.
                If dtQuaTrinhPhuCap.Rows(index).RowState <> DataRowState.Deleted Then
                    If String.IsNullOrEmpty(dtQuaTrinhPhuCap.Rows(index)("MaPC").ToString()) Then
                        dtQuaTrinhPhuCap.Rows(index)("MaPC") = m_ID_DT
                    End If
                End If
            Next

            ' A positive count from UpdateDataTable counts as success and triggers a reload;
            ' either way the form then returns to mode 0.
            If UpdateDataTable("QTr_PhuCap", dtQuaTrinhPhuCap, Nothing) > 0 Then
                GPMsgBoxTimeOut("Cập nhật phụ cấp thành công!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                LoadQuaTrinhPhuCap()
            Else
                GPMsgBoxTimeOut("Không có phụ cấp", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
            EditMode = 0
            SetEditMode(EditMode)
        Catch ex As Exception
            ' On any error the message is shown and also passed to TryCatchGPMsgBox with the
            ' method name. EditMode is left as it was, so the user can retry the save.
            GPMsgBoxTimeOut("Hiện tại có lỗi xảy ra " & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            TryCatchGPMsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try

    End Sub

    Private Sub FlexNhanVien_KeyDown(ByVal e As Object, ByVal i As System.Windows.Forms.KeyEventArgs) Handles c1gDanhSach1.KeyDown
        Try
            ' Row removal needs both AllowEditing and AllowDelete, and is ignored while Shift or
            ' Ctrl is held, so those combinations never remove a grid row.
            If c1gDanhSach1.AllowEditing Then
                If Not c1gDanhSach1.AllowDelete Then
                    Exit Sub
                End If
                If i.Shift Then
                    Exit Sub
                End If
                If i.Control Then
                    Exit Sub
                End If

                If i.KeyCode = Keys.F8 Or i.KeyCode = Keys.Delete Then
                    ' A row with a nonzero ID asks first, naming the allowance, the employee and
                    ' the unit; a row with an empty or zero ID is cleared and removed without
                    ' asking. Afterwards the selection moves to the TenPhuCap column of the row
                    ' now under the cursor.
                    If Not String.IsNullOrEmpty(Convert.ToString(c1gDanhSach1(c1gDanhSach1.Row, "ID"))) AndAlso c1gDanhSach1(c1gDanhSach1.Row, "ID") <> 0 Then
                        If GPMsgBox("Bạn có muốn Xoá phụ cấp " & c1gDanhSach1(c1gDanhSach1.Row, "TenPhuCap") & " của " & lblNV.Text & " " & "trong " & cmbDonVi.SelectedItem("Ten") & " hay không?" _
                            , MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then
                            Exit Sub
                        End If
                        c1gDanhSach1.RemoveItem(c1gDanhSach1.Row)
                        c1gDanhSach1.Select(c1gDanhSach1.Row, c1gDanhSach1.Cols("TenPhuCap").Index)
                    Else
                        c1gDanhSach1.Rows(c1gDanhSach1.Row).Clear(ClearFlags.All)
                        c1gDanhSach1.RemoveItem(c1gDanhSach1.Row)
                        c1gDanhSach1.Select(c1gDanhSach1.Row, c1gDanhSach1.Cols("TenPhuCap").Index)
                    End If
                End If
            End If
        Catch ex As Exception
            TryCatchGPMsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try

    End Sub
#End Region

#Region "Sub Process"
    Private Sub cboDonVi_SelectedValueChanged(ByVal e As Object, ByVal i As System.EventArgs) Handles cmbDonVi.SelectedValueChanged
        If Not DatachangeControl Then
            Exit Sub
        End If
        ' CheckDonVi gates the change: on success LoadBoPhan runs, otherwise the combo text is
        ' restored from its Tag.
        If CheckDonVi() Then
            LoadBoPhan()
        Else
            GPMsgBoxTimeOut("Hiện tại không thể nhận phụ cấp. Vui lòng thử lại!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            cmbDonVi.Text = CStr(cmbDonVi.Tag)
        End If
    End Sub

    Private Sub TreeDonVi_AfterSelect(ByVal e As Object, ByVal i As System.Windows.Forms.TreeViewEventArgs) Handles trvBP.AfterSelect
        c1gDanhSach_Load()
    End Sub

    ''' <summary>
    ''' It has no Handles clause, so it runs only if wired with AddHandler; it then reloads
    ''' dtQuaTrinhPhuCap on every row or column change.
    ''' </summary>
    Private Sub c1gDanhSach_AfterRowColChange(ByVal e As Object, ByVal i As C1.Win.C1FlexGrid.RangeEventArgs)
        LoadQuaTrinhPhuCap()
    End Sub

    Private Sub FlexNhanVien_ValidateEdit(ByVal e As Object, ByVal i As C1.Win.C1FlexGrid.ValidateEditEventArgs)
    End Sub
#End Region
End Class
