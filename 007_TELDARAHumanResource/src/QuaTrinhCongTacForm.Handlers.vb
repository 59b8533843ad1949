Imports TELDARA.CoreLib.Engine
Imports TELDARA.Extensions
Partial Public Class QuaTrinhCongTacForm
    Inherits TELDARA.CoreLib.FormBase16


    Private m_IsLoaded As Boolean
    Private m_Table As DataTable

    Private Sub cboDonVi_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox_HinhThucQuyetDinh_Id.SelectedValueChanged
        If m_IsLoaded Then
            If CheckBeforeChange() Then
                LoadBoPhan()
            Else
                MessageBoxHelper.ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                ComboBox_HinhThucQuyetDinh_Id.Text = CStr(ComboBox_HinhThucQuyetDinh_Id.Tag)
            End If
        End If
    End Sub

    Private Sub tvDonVi_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView_Grid.AfterSelect
        c1gDanhSach_Load()
    End Sub

    Private Sub c1gDanhSach_AfterRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Grid_TreeView.AfterRowColChange
        LoadQuaTrinhCongTac()
    End Sub

    Private Sub QuaTrinhCongTacForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.Mode = EActionState.actionStateNew Or Me.Mode = EActionState.actionStateUpdate Then
            If MessageBoxHelper.Show(CommonMessage.ConfirmExit(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub btnTimKiem_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Search.Click
        If Me.SearchPanel IsNot Nothing Then
            Me.SearchPanel.Focus()
        End If
    End Sub

    Private Sub btnDong_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Close.Click
        Me.Close()
    End Sub

    Private Sub btnXoaTatCa_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Delete.Click
        If m_ID_DT = 0 Then
            MessageBoxHelper.Show("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button2)
        Else
            If MessageBoxHelper.Show("" & txtHoTen.Text & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button2) = DialogResult.Yes Then
                Me.bit2QTrCongTac.Delete_AllQTCT(m_ID_DT)
                LoadQuaTrinhCongTac()
            End If
        End If
    End Sub

    Private Sub btnSua_Click(sender As Object, e As EventArgs) Handles btnSua.Click
        If m_ID_DT > 0 Then
            If Not Me.bit2QTrHDLD.CheckExist(m_ID_DT) Then
                MessageBoxHelper.ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Return
            End If
        End If
        Me.Mode = EActionState.actionStateUpdate
        SetStatus(Me.Mode)
    End Sub

    Private Sub btnHuy_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Undo.Click
        If m_Table IsNot Nothing Then
            m_Table.RejectChanges()
        End If
        ErrorProvider1.Clear()
        Me.Mode = 0
        SetStatus(Me.Mode)
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Save.Click
        Dim lastIndex As Integer
        Dim i As Integer
        Try
            SGrid_Grid.FinishEditing(False)
            Me.BindingContext(m_Table).EndCurrentEdit()
            If m_Table.GetChanges() Is Nothing Then
                MessageBoxHelper.ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                SetStatus(Me.Mode)
                Return
            End If
            If Not ValidateData() Then
                Return
            End If
            lastIndex = m_Table.Rows.Count - 1
            For i = 0 To lastIndex
                If m_Table.Rows(i).RowState <> DataRowState.Deleted Then
                    If String.IsNullOrEmpty(Convert.ToString(m_Table.Rows(i)(""))) Then
                        m_Table.Rows(i)("") = m_ID_DT
                    End If
                End If
            Next
            If DataAccess.UpdateTable("", m_Table, Nothing) > 0 Then
                MessageBoxHelper.ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                LoadQuaTrinhCongTac()
            Else
                MessageBoxHelper.ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
            Me.Mode = 0
            SetStatus(Me.Mode)
        Catch ex As Exception
            MessageBoxHelper.ShowNotify("" & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            TELDARA.LogManager.Logger.WriteError(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType, ex)
        End Try
    End Sub

    Private Sub c1gQuaTrinh_KeyDown(sender As Object, e As KeyEventArgs) Handles SGrid_Grid.KeyDown
        Try
            If SGrid_Grid.AllowEditing Then
                If SGrid_Grid.AllowDelete AndAlso Not e.Control AndAlso Not e.Shift AndAlso (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                    If String.IsNullOrEmpty(Convert.ToString(SGrid_Grid(SGrid_Grid.Row, ""))) OrElse SGrid_Grid(SGrid_Grid.Row, "") Is Nothing Then
                        SGrid_Grid.RemoveItem(SGrid_Grid.Row)
                    Else
                        If MessageBoxHelper.Show(CStr("" & txtHoTen.Text & "" & bsQuaTrinh.Current("") & ""), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button2) = DialogResult.Yes Then
                            SGrid_Grid.RemoveItem(SGrid_Grid.Row)
                        Else
                            SGrid_Grid.Select(SGrid_Grid.Row, SGrid_Grid.Col)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            TELDARA.LogManager.Logger.WriteError(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType, ex)
        End Try
    End Sub

    Private Sub c1gQuaTrinh_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs)
    End Sub

    Public Function CheckDuplicate(Optional EditorValue As String = "") As String
        Return ""
    End Function

    Private Sub btnDinhKem_Click(sender As Object, e As EventArgs)
        AttachmentHelper.ShowAttachments(GetType(QuaTrinhCongTacForm).FullName, m_ID_DT, 0, 0)
    End Sub

End Class
