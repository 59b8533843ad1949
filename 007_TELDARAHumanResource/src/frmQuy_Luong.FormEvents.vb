' Code-behind for a salary fund entry form. On load it fills the unit combo, with a flag held off
' so that filling the combo does not reload the department list. The add, cancel, delete, save and
' close actions run from toolbar buttons or from keys routed through the KeyDown handler. Closing
' while EditMode is 21 or 31 asks for confirmation first. ValidateRow checks the rows of _dtAll,
' and CheckDuplicate compares one grid row against the other rows.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports System.ComponentModel
Imports TELDARA.Report.Common
Imports TELDARA.LogManager

Partial Public Class frmQuy_Luong
    Inherits FormBase16

#Enable Warning IDE1006 ' Naming Styles

#Region "Field"
    ''' <summary>
    ''' Stays False while Load runs, so cboDonVi_SelectedValueChanged ignores the changes that
    ''' LoadDonVi makes to the combo.
    ''' </summary>
    Private mblnformLoad As Boolean

    Dim _dtAll As DataTable


#End Region

#Region "Properties"

#End Region


#Region "Methid"

    ''' <summary>
    ''' Returns False and shows one message if any non-deleted row has its flag cell true or its
    ''' text cell blank. Each failing text is appended to the message with no separator.
    ''' </summary>
    Private Function ValidateRow() As Boolean
        Dim bOK As Boolean
        Dim sMessage As String = ""
        Dim id As Short = 0
        ' Deleted rows are skipped because their fields can no longer be read. They are
        ' counted as they pass, so a reported row number leaves out the deleted rows above it.
        For i As Integer = 0 To _dtAll.Rows.Count - 1
            ' For example, if row 0 is deleted and row 2 fails, id is 1, so the message reports
            ' row 3 - 1 = 2.
            If _dtAll.Rows(i).RowState = DataRowState.Deleted Then id += CShort(1) : Continue For
            Dim sText As String = ""
            If CBool(_dtAll.Rows(i).Item("")) Then
                sText = "Dòng thứ " & (i + 1 - id) & " bị trùng tiêu đề"
            End If
            If _dtAll.Rows(i).Item("").ToString() = "" Then
                sText = "Dòng thứ " & (i + 1 - id) & ""
            End If
            If sText <> "" Then
                sMessage &= sText
                ' Only newly added rows that fail get the current m_ID_BP written into them. Rows
                ' that already existed are left as they are.
                If _dtAll.Rows(i).RowState = DataRowState.Added Then
                    _dtAll.Rows(i).Item("") = m_ID_BP
                End If
            End If
        Next
        If sMessage <> "" Then
            MyMessage("" & sMessage, MessageBoxButtons.OK, MessageBoxIcon.Information)
            bOK = False
        Else
            bOK = True
        End If
        Return bOK
    End Function

#End Region

#Region "Event"
    Private Sub frmQuy_Luong_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetButtonPermission(Me, Me, tsb_New, tsb_Del, tsb_Save, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        mblnformLoad = False
        chkDuPhong.Checked = False
        _Grid.Clear()
        LoadDonVi()
        mblnformLoad = True
    End Sub

#End Region

    ''' <summary>
    ''' Key map: F12 saves, F10 closes, Ctrl+F8 deletes, and F3 adds, each only while its button is
    ''' enabled.
    ''' </summary>
    Private Sub frmQuy_Luong_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F12 And tsb_Save.Enabled Then
            btnSave_Click(tsb_Save, e)
        ElseIf e.KeyCode = Keys.F10 And tsb_Exit.Enabled Then
            btnDong_Click(tsb_Exit, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And tsb_Del.Enabled Then
            btnXoa_Click(tsb_Del, e)
        ElseIf e.KeyCode = Keys.F3 And tsb_New.Enabled Then
            btnThem_Click(tsb_New, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' While EditMode is 21 or 31, Escape cancels the edit, but only if no grid cell editor
            ' is open. In any other mode, Escape closes the form.
            If EditMode = 21 Or EditMode = 31 Then
                If _Grid.Editor Is Nothing Then
                    btnHuy_Click(btnCancel, e)
                End If
            Else
                btnDong_Click(tsb_Exit, e)
            End If
        End If
    End Sub

    Private Sub cboDonVi_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DataFromComboBox1.SelectedValueChanged
        If mblnformLoad Then
            ' If CheckBeforeChange refuses the change, the combo is set back to the value stored
            ' in its Tag.
            If CheckBeforeChange() Then
                LoadBoPhan()
            Else
                MyMessageTimeout("", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                DataFromComboBox1.SelectedValue = DataFromComboBox1.Tag
            End If
        End If
    End Sub

    Private Sub tvwDanhsach_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        c1gDanhSach_Load()
    End Sub

    Private Sub frmQuy_Luong_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    End Sub

#Region "Toolbar"

    Private Sub frmQuy_Luong_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If EditMode = 21 Or EditMode = 31 Then
            If MyMessage(GetTextConfirmMuonDong(), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmQuy_Luong_FormClosed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.FormClosed
        If m_frmTimKiem IsNot Nothing Then
            m_frmTimKiem.Dispose()
        End If
    End Sub

    Private Sub btnDong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsb_Exit.Click
        Me.Close()
    End Sub


#End Region

#Region " Province Combo "
    Private Sub btnXoa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsb_Del.Click
        ' A value of 0 in m_ID_BP means no department is chosen, so nothing is deleted.
        If m_ID_BP = 0 Then
            MyMessage(eNotPositionSelect, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MyMessage(eConfirmDelete_NV, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        ' Removes every record for the department, then reloads the grid from the source.
        bit2QuyLuong.Delete_All(m_ID_BP)
        c1gDanhSach_Load()
    End Sub

    Private Sub btnThem_Click(sender As Object, e As EventArgs) Handles tsb_New.Click
        ' 31 is one of the two modes that make FormClosing and Escape treat the form as being
        ' edited.
        EditMode = 31
        SetEditMode(EditMode)
    End Sub

    Private Sub btnHuy_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' RejectChanges undoes every added, edited or deleted row since the last AcceptChanges, so
        ' a cancel also drops rows added under btnThem_Click.
        _dtAll.RejectChanges()
        _Grid.Refresh()
        EditMode = 0
        SetEditMode(EditMode)
    End Sub
#End Region
#Region "Nút Lưu Quy Trình"
#End Region

#Region "Chuyển dòng đến vị trí dự phòng"

    ''' <summary>
    ''' Shows the same pair of grid columns when chkDuPhong is checked and hides them otherwise.
    ''' </summary>
    Public Sub Chuyen_Quy_Du_Phong()
        If chkDuPhong.Checked Then
            _Grid.Cols("").Visible = True
            _Grid.Cols("").Visible = True
        Else
            _Grid.Cols("").Visible = False
            _Grid.Cols("").Visible = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Scans from the last row up to the first non-fixed row, skipping iRow and clearing the flag
    ''' of each row it passes. It stops at the first row whose cell matches. For example, with 5
    ''' rows, Fixed = 1 and iRow = 2, it checks rows 4, 3 and 1.
    ''' </summary>
    Public Function CheckDuplicate(ByVal iRow As Integer, Optional ByVal EditorCol As Integer = -1, Optional ByVal EditorValue As Object = Nothing) As String
        Dim MessageText As String = ""
        If CBool(_Grid(iRow, "")) Then
            _Grid(iRow, "") = 0
        End If
        For j As Integer = _Grid.Rows.Count - 1 To _Grid.Rows.Fixed Step -1
            If j = iRow Then Continue For

            If CBool(_Grid(j, "")) Then
                _Grid(j, "") = 0
            End If
            ' When the column being edited is the compared column, the pending EditorValue is used
            ' instead of the row's stored value.
            If _Grid(j, "") = IIf(EditorCol <> _Grid.Cols("").Index, _Grid(iRow, ""), EditorValue) Then
                MessageText &= ""
                Return MessageText
            End If
        Next
        Return MessageText
    End Function


End Class
