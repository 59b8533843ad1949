' Code-behind for a detail form with a C1FlexGrid (c1sodo) and an employee lookup: it checks
' permissions on load, maps function keys to the form's buttons, asks for confirmation on close,
' and handles add, edit and delete. FormState is the shared state. Add sets it to 21 and edit sets
' it to 31. The Escape key and the closing handler read it to choose between cancelling an edit
' and leaving the form. LoadEmployee fills m_DataTableNhanVien from a checked-list dialog, but
' only while m_ChuaNhapSP is True.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Partial Public Class frmChitietphieuSPTrungbinh
    Inherits TELDARA.CoreLib.FormBase16

    Private m_NhanVien As bit2NhanSuHoSo
    Private m_CongDoan As bit1CongDoan
    Private m_DataTableNhanVien As DataTable
    ''' <summary>
    ''' Gate for LoadEmployee: while False, that method returns without touching the employee table.
    ''' </summary>
    Private m_ChuaNhapSP As Boolean

    ''' <summary>
    ''' Clearing first stops repeated calls from stacking duplicate subtotal rows. If any named
    ''' column is missing, Cols(...) throws and the empty Catch ends the method quietly, so the
    ''' remaining totals are not added.
    ''' </summary>
    Private Sub SumulTotal()
        Try
            '-- Them dong tong cong cho moi nhom.
            Me.c1sodo.Subtotal(AggregateEnum.Clear)
            ' The position must be set before the Subtotal calls, because it governs where the new
            ' total rows are inserted.
            Me.c1sodo.SubtotalPosition = SubtotalPositionEnum.AboveData
            Me.c1sodo.Subtotal(AggregateEnum.Sum, 0, 0, 0, Me.c1sodo.Cols("SoLuong").Index, "")
            Me.c1sodo.Subtotal(AggregateEnum.Sum, 0, 0, 0, Me.c1sodo.Cols("STT").Index, "")
            Me.c1sodo.Subtotal(AggregateEnum.Sum, 0, 0, 0, Me.c1sodo.Cols("ThanhTien").Index, "")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The dialog returns selected row positions as strings, each an index into _dataview. For
    ''' example, {"0","3"} adds view rows 0 and 3, copying code, name and department name, with
    ''' Col_ID fixed to 1.
    ''' </summary>
    Private Sub LoadEmployee(ByVal Department_ID As Integer)
        If m_ChuaNhapSP Then
            Try
                ' The old rows are cleared only when the lookup already has a view bound.
                If lookupNhanVien.DataSource(DefaultDataSource.View) IsNot Nothing Then
                    common.CopyRowsetStructure(m_DataTableNhanVien, "", "") 'Clear all old data
                End If
                Dim _dataview As DataView = CType(m_NhanVien.GetEmployeeInDepartmentView(Department_ID), DataView)
                'set tieu chi loc
                Dim frmCheckedlist As New TELDARA.CoreSystem.SelectCheckedListClass
                frmCheckedlist.SelectCheckedList(_dataview, Col_Code, Col_Name)
                'neu nguoi dung dong y
                If frmCheckedlist.DialogResult = Windows.Forms.DialogResult.OK AndAlso frmCheckedlist.ArrayString IsNot Nothing Then
                    For Each str As String In frmCheckedlist.ArrayString
                        Dim dr_Nhanvien As DataRow
                        dr_Nhanvien = m_DataTableNhanVien.NewRow()
                        ' A non-numeric or out-of-range index throws here, and the exception is
                        ' logged and shown by the Catch below.
                        dr_Nhanvien(Col_Code) = _dataview(Convert.ToInt32(str))(Col_Code)
                        dr_Nhanvien(Col_Name) = _dataview(Convert.ToInt32(str))(Col_Name)
                        dr_Nhanvien(Col_ID) = 1
                        dr_Nhanvien(Col_Department_Name) = _dataview(Convert.ToInt32(str))(Col_Department_Name)
                        m_DataTableNhanVien.Rows.Add(dr_Nhanvien)
                    Next
                End If
            Catch ex As Exception
                TELDARA.LogManager.SysLog.WriteToErrorLog(ex)
                TELDARA.Controls3.frmMSG.ShowErrorMessenger(ex.Message, ex.StackTrace)
            End Try
        End If

    End Sub

    Private Sub frmChitietphieuSPTrungbinh_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When permission is denied, Exit Sub keeps LoadData from running on a form that is
        ' already closing.
        If Not Me.CheckPermission(Me, Me.cmdThem, Me.cmdSua, Me.cmdXoa, Me.cmdIn, Nothing, Nothing, Nothing, Nothing, Nothing) Then
            Common.GUI.ShowMessage(Common.Messages.NoticeText(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Me.Close()
            Exit Sub
        End If
        ' Data is loaded before the controls are refreshed and shown. Buttons are set last, from
        ' the current FormState.
        LoadData()
        Me.lookupNhanVien.Refresh()
        Me.c1sodo.Refresh()
        ChitietphieuSP_show()
        SetButtonState(Me.FormState)
    End Sub

#Region "Phim tat"
    Private Sub frmChitietphieuSPTrungbinh_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dispose()
    End Sub
    ''' <summary>
    ''' The ElseIf chain stops at the first match. F1, F5, F7 and F9 are consumed with no action,
    ''' and unmatched keys fall to HandleFormKeyDown.
    ''' </summary>
    Private Sub ShortkeyFromForm(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then
        ElseIf e.KeyCode = Keys.F2 AndAlso Not e.Control Then
            If Me.cmdIn.Visible AndAlso Me.cmdIn.Enabled Then
                cmdIn_Click(Me.cmdIn, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If Me.cmdSua.Visible AndAlso Me.cmdSua.Enabled Then
                cmdSua_Click(Me.cmdSua, e)
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If Me.cmdThem.Visible AndAlso Me.cmdThem.Enabled Then
                cmdThem_Click(Me.cmdThem, e)
            End If
        ElseIf e.KeyCode = Keys.F5 Then
        ElseIf e.KeyCode = Keys.F6 Then
            Common.GUI.ShowNotify("Phím F6: " & Common.Messages.NoticeText(), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F7 Then
        ElseIf e.Control And e.KeyCode = Keys.F8 Then
            If Me.cmdXoa.Visible AndAlso Me.cmdXoa.Enabled Then
                ButtonClear_Click(Me.cmdXoa, e)
            End If
        ElseIf e.KeyCode = Keys.F9 Then
        ElseIf e.KeyCode = Keys.F10 Then
            Common.GUI.ShowNotify("Phím F10: " & Common.Messages.NoticeText(), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F11 Then
            If Me.WindowState = FormWindowState.Normal Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
        ElseIf e.KeyCode = Keys.F12 Then
            If Me.cmdTimKiem.Visible AndAlso Me.cmdTimKiem.Enabled Then
                cmdTimKiem_Click(Me.cmdTimKiem, e)
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape acts only once the lookup or the grid has a data source. In states 21 and 31
            ' it cancels the edit; otherwise it exits the form.
            If Me.lookupNhanVien.DataSource IsNot Nothing OrElse Me.c1sodo.DataSource IsNot Nothing Then
                If Me.FormState = 21 Or Me.FormState = 31 Then
                    If Me.cmdHuy.Visible AndAlso Me.cmdHuy.Enabled Then
                        cmdHuy_Click(Me.cmdHuy, e)
                    End If
                Else
                    If Me.cmdThoat.Visible AndAlso Me.cmdThoat.Enabled Then
                        cmdThoat_Click(Me.cmdThoat, e)
                    End If
                End If
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.F2 Then
            If Me.cmdInNhanh.Visible AndAlso Me.cmdInNhanh.Enabled Then
                cmdInNhanh_Click(Me.cmdIn, e)
            End If
        Else
            Common.GUI.HandleFormKeyDown(CType(sender, Form), e)
        End If
    End Sub
#End Region
#Region "Close Form "
    Private Sub frmChitietphieuSPTrungbinh_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The confirmation is asked only in the add or edit state, and answering No keeps the form
        ' open.
        If (Me.FormState = 21 Or Me.FormState = 31) AndAlso Common.GUI.ShowMessage(Common.Messages.ExitQuestionText(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.No Then e.Cancel = True
    End Sub
#End Region

#Region "Them Sua Xoa"
    Private Sub cmdThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.FormState = 21
        SetButtonState(Me.FormState)
    End Sub
    Private Sub cmdSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Editing needs a selected record, so an m_ID_PS of 0 or less leaves the state unchanged.
        If Me.m_ID_PS > 0 Then
            Me.FormState = 31
            SetButtonState(Me.FormState)
        End If
    End Sub
    Private Sub ButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_ID_PS > 0 Then
            ' Delete runs only after the user answers Yes. It is not wrapped in Try here, and the
            ' grid is not reloaded by this method.
            If Common.GUI.ShowMessage("Chơn đúng dòng cần xóa koy ra?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Xác nhận", eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                m_CongDoan.Delete(m_ID_PS)
                Common.GUI.ShowNotify("Đã xóa dữ liệu.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
        End If
    End Sub

#End Region
End Class
