' Event handlers for a form with a unit combo box, a tree, a list grid and two editable grids,
' sharing the current ID m_ID_DT, the Mode value and two DataTables. Choosing a tree node reloads
' the list, and moving between list rows reloads the history through LoadQuaTrinh. Delete, Edit
' and Cancel act on that ID or on Mode and then refresh. The form's Load handler sets IsChanging
' to False, so the combo and list-row handlers do nothing while it stays False.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib

Partial Public Class QuaTrinhNghiPhepForm
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Used by Delete only while the first tab is selected, to remove every record of m_ID_DT.
    ''' </summary>
    Dim theNgayPhep As New bit2NhanSuNgayPhep

    Dim theQTNP As New bit2QTrNghiPhep

    Dim dt1 As DataTable
    Dim dtData As DataTable

    ''' <summary>
    ''' Gate for the combo and list-row handlers: while False, their changes are ignored.
    ''' </summary>
    Dim IsChanging As Boolean

    Private Sub QuaTrinhNghiPhepForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.c1gNgayPhep.SetDefaultStyle()
        Me.C1NSNghiPhep.SetDefaultStyle()
        Me.grdDanhSach.SetDefaultStyle()
        ' Reset before LoadDonVi, so any selection changes it raises are ignored by the handlers
        ' that test IsChanging.
        Me.IsChanging = False
        LoadDonVi()
    End Sub

    Private Sub cboDonVi_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDonVi.SelectedIndexChanged
        If Me.IsChanging Then
            If KiemTraDuLieu() Then
                ' In Mode 21 or 31 the unit change is accepted but LoadBoPhan is skipped.
                If Not (Me.Mode = 21 Or Me.Mode = 31) Then
                    LoadBoPhan()
                End If
            Else
                NotifyBox.Show("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                ' Rolls the combo back to the text kept in its Tag, so Tag must already hold the
                ' previous value.
                Me.cboDonVi.Text = CStr(Me.cboDonVi.Tag)
            End If
        End If
    End Sub

    Private Sub btnDongChiTiet_Click(sender As Object, e As EventArgs)
        If Me.frmChiTiet IsNot Nothing Then
            Me.frmChiTiet.Close()
        End If
    End Sub

    Private Sub btnDong_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub tvDonVi_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvBoPhan.AfterSelect
        c1gDanhSach_Load()
    End Sub

    Private Sub c1gDanhSach_AfterRowColChange(sender As Object, e As RangeEventArgs) Handles grdDanhSach.AfterRowColChange
        If IsChanging Then
            LoadQuaTrinh()
        End If
    End Sub

    Private Sub btnxoa_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Only an ID of exactly zero stops here; negative IDs go on to the confirmation.
        If Me.m_ID_DT = 0 Then
            MessageBoxEx.Show("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2)
            Exit Sub
        End If

        Dim index As Integer = Me.tabMain.SelectedIndex
        ' Compares the selected index with each tab page's TabIndex, so this needs those TabIndex
        ' values to match the page positions.
        If index = Me.tabNgayPhep.TabIndex Then
            If MessageBoxEx.Show("" & Me.lblHoTen.Text & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                Me.theNgayPhep.Delete_AllQTNP(Me.m_ID_DT)
            End If
        ElseIf index = Me.tabNghiPhep.TabIndex Then
            If MessageBoxEx.Show("" & Me.lblHoTen.Text & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                Me.theQTNP.Delete_AllQTNP(Me.m_ID_DT)
            End If
        End If

        ' Runs even when the user answers No, so the grids are always refreshed from stored data.
        LoadQuaTrinh()
    End Sub

    Private Sub mnunghiphep_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        ' OrElse means an ID of zero or below skips the contract check and enters Mode 31
        ' directly.
        If Me.m_ID_DT <= 0 OrElse Me.bit2QTrHDLD.KiemTraHopDong(Me.m_ID_DT) Then
            Me.Mode = 31
            SetMode(Me.Mode)
        Else
            NotifyBox.Show("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End If
    End Sub

    Private Sub btnHuy_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Either table can still be Nothing if no data has been loaded yet.
        If Me.dt1 IsNot Nothing Then
            Me.dt1.RejectChanges()
        End If
        If Me.dtData IsNot Nothing Then
            Me.dtData.RejectChanges()
        End If
        Me.Mode = 0
        ' Data is reloaded before SetMode applies Mode 0 to the controls.
        LoadQuaTrinh()
        SetMode(Me.Mode)
    End Sub

    Private Sub c1gNgayPhep_KeyDown(sender As Object, e As KeyEventArgs) Handles c1gNgayPhep.KeyDown
        Try
            ' F8 or Delete removes the current row, but only while the grid allows editing.
            If Me.c1gNgayPhep.AllowEditing And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                ' A row whose key cell is empty is removed without asking. Otherwise the user must
                ' confirm, and answering No reselects the current cell.
                If String.IsNullOrEmpty(Convert.ToString(Me.c1gNgayPhep(Me.c1gNgayPhep.Row, ""))) OrElse Me.c1gNgayPhep(Me.c1gNgayPhep.Row, "") Is Nothing Then
                    Me.c1gNgayPhep.RemoveItem(Me.c1gNgayPhep.Row)
                ElseIf MessageBoxEx.Show("" & Me.lblHoTen.Text & "" & Me.objNgonNgu.Data("") & "" _
                        , MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then
                    Me.c1gNgayPhep.Select(Me.c1gNgayPhep.Row, Me.c1gNgayPhep.Col)
                Else
                    Me.c1gNgayPhep.RemoveItem(Me.c1gNgayPhep.Row)
                End If
            End If
        Catch ex As Exception
            ' Errors are logged with the handler's name and are not rethrown, so the key press
            ' fails without any message.
            Log.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    Private Sub c1gNghiPhep_KeyDown(sender As Object, e As KeyEventArgs) Handles C1NSNghiPhep.KeyDown
        Try
            If Me.C1NSNghiPhep.AllowEditing And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                If String.IsNullOrEmpty(Convert.ToString(Me.C1NSNghiPhep(Me.C1NSNghiPhep.Row, ""))) OrElse Me.C1NSNghiPhep(Me.C1NSNghiPhep.Row, "") Is Nothing Then
                    ' Same removal pattern as the first grid. Here the confirmation text also
                    ' includes two cells of the current row.
                    Me.C1NSNghiPhep.RemoveItem(Me.C1NSNghiPhep.Row)
                ElseIf MessageBoxEx.Show("" & Me.C1NSNghiPhep(Me.C1NSNghiPhep.Row, "") & "" & Me.C1NSNghiPhep(Me.C1NSNghiPhep.Row, "") & "" & Me.lblHoTen.Text & "" & "" & Me.objNgonNgu.Data("") & "" _
                        , MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then
                    Me.C1NSNghiPhep.Select(Me.C1NSNghiPhep.Row, Me.C1NSNghiPhep.Col)
                Else
                    Me.C1NSNghiPhep.RemoveItem(Me.C1NSNghiPhep.Row)
                End If
            End If
        Catch ex As Exception
            Log.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

End Class
