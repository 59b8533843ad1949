' Shows the accounts returned by TaiKhoanClass.LoadTable as a tree, with a detail panel and add,
' edit and delete actions for the selected account. The Shown handler loads one DataTable, m_dtTK,
' which feeds both the tree and the parent combo box. Selecting a node imports its row into
' m_clsTK, and bit1TaiKhoan_Show copies that into the controls. Save reverses the flow through
' bit1TaiKhoan_Get and bit1TaiKhoan_ValidInput, writes through m_clsTK or Db.Execute, then patches
' m_dtTK and the tree nodes by hand instead of reloading. ActionState, applied by setFormState,
' switches between browse and edit mode, and the CT and BAC_TK columns of parent and child rows
' are kept in step when an account is inserted or moved.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Public Class TaiKhoanTreeForm
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Set to True only after the combo box has its DataSource, so the SelectedIndexChanged that
    ''' binding raises, and any TextChanged during the first load, return early.
    ''' </summary>
    Dim fLoaded As Boolean = False
    ''' <summary>
    ''' The one table behind the tree, the parent combo box (through its DefaultView) and the prefix
    ''' lookup in GET_ID_TK_ME. It is updated by hand after each database write.
    ''' </summary>
    Dim m_dtTK As DataTable
    ''' <summary>
    ''' The account currently shown or being edited. Tree selection, Show/Get, validation and the
    ''' database calls all read and write this one instance.
    ''' </summary>
    Dim m_clsTK As New TaiKhoanClass

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Form Level Event handlers"
    ''' <summary>
    ''' Handles Shown, and F5 calls it again to rebuild. Clearing the nodes first keeps a rebuild
    ''' from duplicating the tree.
    ''' </summary>
    Private Sub frmDMTai_khoan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        m_dtTK = m_clsTK.LoadTable("")


        '--- Nap cay danh muc
        trvList.Nodes.Clear()
        trvList.AddTreeNode(m_dtTK, Nothing)
        '---- Thiet lap cac gia tri hien thi phan chi tiet tai khoan
        Me.cmbID_tk_me.DisplayMember = "MA_TK"
        Me.cmbID_tk_me.ValueMember = "ID_TK"
        Me.cmbID_tk_me.DataSource = m_dtTK '----> Thong qua su kien Selected change de lay thong tin hien thi
        fLoaded = True
    End Sub

    Private Sub frmForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Blocks closing while in New or Update mode unless the user answers Yes to the cancel
        ' prompt.
        If (ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate) AndAlso Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> System.Windows.Forms.DialogResult.Yes Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Hands focus back to the owning form once this one is closed.
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub
#End Region

#Region "[Procedures]"
    ''' <summary>
    ''' Assigning txtMa_tk.Text raises TextChanged, which guesses a parent from the code. The next
    ''' line then sets the combo box from the stored ID_TK_ME, so the stored parent wins over the
    ''' guess. ID_TK travels in txtMa_tk.Tag so that Get can read it back.
    ''' </summary>
    Private Sub bit1TaiKhoan_Show()
        txtMa_tk.Tag = m_clsTK.ID_TK
        txtMa_tk.Text = m_clsTK.MA_TK
        cmbID_tk_me.SelectedValue = m_clsTK.ID_TK_ME
        txtTen_tk.Text = m_clsTK.TEN_TK
        txtTEN_NN.Text = m_clsTK.TEN_NN
        c1nBAC_TK.Value = m_clsTK.BAC_TK
        chkCN.Checked = m_clsTK.CN
        chkCS.Checked = m_clsTK.SP
        chkYTP.Checked = m_clsTK.YTP
        chkCP.Checked = m_clsTK.KM
        chkDA.Checked = m_clsTK.VV
        chkHD.Checked = m_clsTK.HD
        chkDTHU.Checked = m_clsTK.DTHU
        chkHTT.Checked = m_clsTK.HTT
        chkNB.Checked = m_clsTK.NB
        chkIN_CK.Checked = m_clsTK.In_Ck
    End Sub
    ''' <summary>
    ''' Reverse of Show. An empty parent selection becomes 0, and a DBNull level becomes 0.
    ''' </summary>
    Private Sub bit1TaiKhoan_Get()
        m_clsTK.ID_TK = txtMa_tk.Tag
        m_clsTK.ID_TK_ME = IIf(cmbID_tk_me.SelectedIndex < 0, 0, cmbID_tk_me.SelectedValue)
        m_clsTK.MA_TK = IIf(txtMa_tk.Text = "", "", txtMa_tk.Text)
        m_clsTK.TEN_TK = IIf(txtTen_tk.Text = "", "", txtTen_tk.Text)
        m_clsTK.TEN_NN = IIf(txtTEN_NN.Text = "", "", txtTEN_NN.Text)
        m_clsTK.BAC_TK = IIf(c1nBAC_TK.ValueIsDbNull, 0, c1nBAC_TK.Value)
        m_clsTK.CN = IIf(chkCN.Checked = False, False, chkCN.Checked)
        m_clsTK.SP = IIf(chkCS.Checked = False, False, chkCS.Checked)
        m_clsTK.YTP = IIf(chkYTP.Checked = False, False, chkYTP.Checked)
        m_clsTK.KM = IIf(chkCP.Checked = False, False, chkCP.Checked)
        m_clsTK.VV = IIf(chkDA.Checked = False, False, chkDA.Checked)
        m_clsTK.HD = IIf(chkHD.Checked = False, False, chkHD.Checked)
        m_clsTK.DTHU = IIf(chkDTHU.Checked = False, False, chkDTHU.Checked)
        m_clsTK.HTT = IIf(chkHTT.Checked = False, False, chkHTT.Checked)
        m_clsTK.NB = IIf(chkNB.Checked = False, False, chkNB.Checked)
        m_clsTK.In_Ck = IIf(chkIN_CK.Checked = False, False, chkIN_CK.Checked)

    End Sub
    ''' <summary>
    ''' Gathers every error into one message and focuses the first failing control. For example,
    ''' with both code and name empty, nError is 2, both lines are listed and focus goes to
    ''' txtMa_tk.
    ''' </summary>
    Private Function bit1TaiKhoan_ValidInput() As Boolean
        Dim nError As Integer = 0
        Dim strError As String = ""
        Dim ctlFocus As Object = Nothing
        If txtMa_tk.Text = "" Then
            nError += 1
            If ctlFocus Is Nothing Then ctlFocus = txtMa_tk
            strError = strError & ControlChars.CrLf & "- Mã tài khoản không hợp lệ"
        Else
            m_clsTK.MA_TK = txtMa_tk.Text
        End If
        If txtTen_tk.Text = "" Then
            nError += 1
            If ctlFocus Is Nothing Then ctlFocus = txtTen_tk
            strError = strError & ControlChars.CrLf & "- Tên tài khoản không hợp lệ"
        Else
            m_clsTK.TEN_TK = txtTen_tk.Text
        End If
        ' Kiem tra ma tai khoan da ton tai?

        If m_clsTK.ExistExID(0, "") Then
            strError = strError & ControlChars.CrLf & "- Tài khoản đã tồn tại"
            nError += 1
            If ctlFocus Is Nothing Then ctlFocus = txtMa_tk
        End If

        If nError > 0 Then
            ' Each error line begins with CrLf, so every item appears on its own line under the
            ' header text.
            If strError <> "" Then Fx.ThongBao("Quý vị kiểm tra lại các thông tin sau: " & strError, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            If ctlFocus IsNot Nothing Then ctlFocus.focus()
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' New and Update hide the browse buttons, show Save/Cancel and disable the tree. Selecting a
    ''' node would otherwise import another account into m_clsTK in the middle of an edit.
    ''' </summary>
    Private Sub setFormState(ByVal action As Integer)
        ActionState = action
        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
            SetControlsVisible(False, btnAdd, btnEdit, btnDelete, btnPrint, btnCRDB, btnSumary, Nothing, Nothing, Nothing)
            SetControlsVisible(True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            trvList.Enabled = False
            txtMa_tk.Focus()
        Else
            SetControlsVisible(True, btnAdd, btnEdit, btnDelete, btnPrint, btnCRDB, btnSumary, Nothing, Nothing, Nothing)
            SetControlsVisible(False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            trvList.Enabled = True
            trvList.Focus()
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletion is refused when nothing is selected, when the node has direct children
    ''' (GetNodeCount(False) counts only one level), or when BITvSoCai2 has rows for this ID_TK. A
    ''' confirmation prompt comes last.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If trvList.SelectedRow Is Nothing Then
            Fx.ThongBao("Quý vị chưa chọn tài khoản cần xóa.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return
        End If
        If trvList.SelectedNode.GetNodeCount(False) > 0 Then
            Fx.ThongBao("Xin quý vị xóa các tài khoản con trước", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return
        End If
        m_clsTK.ImportFromDR(trvList.SelectedRow)
        If Db.Exist("BITvSoCai2", "ID_TK", m_clsTK.ID_TK, False) Then
            Fx.ThongBao("Xin lỗi, Không thể xóa danh mục đã tồn tại phát sinh trên hệ thống.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return
        End If
        If Fx.ThongBao("Quý vị có chắc chắn muốn xóa tài khoản " & m_clsTK.MA_TK & "(" & m_clsTK.TEN_TK & ") không ?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> System.Windows.Forms.DialogResult.Yes Then Return
        If m_clsTK.Delete(0) Then
            trvList.SelectedNode.Remove()
        End If
        ' AcceptChanges turns the row marked Deleted into a real removal, so it no longer sits in
        ' m_dtTK.Rows for later index lookups.
        Dim index As Integer = Db.RowIndex(m_dtTK, "ID_TK", m_clsTK.ID_TK)
        If index >= 0 Then
            m_dtTK.Rows(index).Delete()
            m_dtTK.AcceptChanges()
        End If
        ' Flags the owner through Fx so it knows the accounts changed.
        If Me.Owner IsNot Nothing Then
            Fx.SetReloadState(Me.Owner, True)
        End If
    End Sub

    ''' <summary>
    ''' Each shortcut runs its button only when that button is visible and enabled, so the keys
    ''' follow the same mode rules as setFormState.
    ''' </summary>
    Private Sub frmDMTai_khoan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then ' Help
            ActionHelp()
        ElseIf e.KeyCode = Keys.F4 Then
            If btnAdd.Visible AndAlso btnAdd.Enabled Then btnAdd_Click(btnAdd, e)
        ElseIf e.KeyCode = Keys.F3 Then 'Edit
            If btnEdit.Visible AndAlso btnEdit.Enabled Then btnEdit_Click(btnEdit, e)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 shows the result of repareParentMiss and then rebuilds the tree and combo box
            ' from a fresh load.
            Fx.Alert(("Miss Parent is " & m_clsTK.repareParentMiss()), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            frmDMTai_khoan_Load(Me, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 Then 'Delete
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = Keys.F9 Then ' View/Print
            ActionState = 32
            btnCRDB_Click(btnCRDB, e)
        ElseIf e.KeyCode = Keys.F12 Then 'Save
            If btnSave.Visible AndAlso btnSave.Enabled Then btnSave_Click(btnSave, e)
        ElseIf e.KeyCode = Keys.Escape Then 'ESC
            ' Esc cancels the edit while in New or Update mode, and closes the form otherwise.
            If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
                If btnCancel.Visible AndAlso btnCancel.Enabled Then btnCancel_Click(btnCancel, e)
            Else
                If btnClose.Visible AndAlso btnClose.Enabled Then btnClose_Click(btnClose, e)
            End If
        Else
            Fx.HandleNextTAB(sender, e)
        End If
    End Sub

    Private Sub lsvTK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub
    Private Sub btnCRDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCRDB.Click
    End Sub

    Private Sub btnSumary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSumary.Click
    End Sub

    ''' <summary>
    ''' Blanks m_clsTK and the controls. The parent then follows the code the user types, through
    ''' txtMa_tk_TextChanged.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ActionState = EActionState.actionStateNew
        m_clsTK.ResetValue()
        bit1TaiKhoan_Show()
        setFormState(ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If trvList.SelectedRow Is Nothing Then
            Fx.Alert("Chương trình chưa xác định tài khoản cần sửa", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return
        End If

        m_clsTK.ImportFromDR(trvList.SelectedRow)
        ' ID_TK is tested as a Boolean, so any nonzero ID counts as a real account and 0 is
        ' rejected.
        If m_clsTK.ID_TK Then
            ActionState = EActionState.actionStateUpdate
            setFormState(ActionState)
        Else
            Fx.Alert("Chương trình chưa xác định tài khoản cần sửa", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Captured before bit1TaiKhoan_Get overwrites ID_TK_ME, so the Update branch can tell
        ' whether the account moved to another parent.
        Dim old_ID_TK_MA As Int32 = m_clsTK.ID_TK_ME
        bit1TaiKhoan_Get()
        If Not bit1TaiKhoan_ValidInput() Then Return
        Dim Index As Integer = -1
        Dim Id_TK As Integer = 0
        If ActionState = EActionState.actionStateNew Then
            ' Doi voi nguoi dung chuong trinh, Ho them moi mot tai khoan, mac dinh nguoi dung muon danh them
            ' Tai khoan nay vao ben trong tai khoan da duoc chon. Do vay, thuoc tinh CT cua tai khoan duoc chon
            ' se dc danh dau la Tai khoan phi cap. Thong tin nay update vao bang vat ly neu nhu thay doi
            m_clsTK.CT = True
            m_clsTK.Insert()
            ' The parent now has a child, so its CT is cleared in the database, in its m_dtTK row
            ' and in its node's RowInfo.
            Db.Execute("UPDATE bit1TaiKhoan SET CT = 0 WHERE ID_TK = " & m_clsTK.ID_TK_ME, False)
            ' The row is built after Insert, so it carries whatever Insert left in m_clsTK.
            Dim drNew As DataRow = m_dtTK.NewRow

            m_clsTK.ExportToDR(drNew)
            m_dtTK.Rows.Add(drNew)
            ' Load thong tin cua tai khoan cha vao DataTable
            Index = Db.RowIndex(m_dtTK, "ID_TK", m_clsTK.ID_TK_ME)
            If Index >= 0 Then
                m_dtTK.Rows(Index).Item("CT") = False
                'Luu trang thai Allow Children cua Node me
                Dim nodeTMP As TreeNodeEx = Me.trvList.SearchNode(m_clsTK.ID_TK_ME, trvList.Nodes, Nothing)
                If nodeTMP IsNot Nothing Then
                    nodeTMP.RowInfo.Item("CT") = 0
                End If
            End If
            '--- Them moi vao hien thi
            Dim nodeNew As New TreeNodeEx(m_clsTK.MA_TK & " - " & m_clsTK.TEN_TK)
            nodeNew.RowInfo = drNew
            nodeNew.ImageIndex = 1
            ' Neu tu mot nha, muon tach len, thi them nhu sau
            If m_clsTK.ID_TK_ME Then
                Dim nodeSelectedParent As TreeNodeEx
                If trvList.SelectedNode IsNot Nothing Then
                    nodeSelectedParent = CType(trvList.SelectedNode.Parent, TreeNodeEx)
                Else
                    nodeSelectedParent = Nothing
                End If
                ' In this branch and the next two, Id_TK takes the parent's ID, so the node
                ' located and shown after saving is the parent. Only the root branches use the new
                ' row's own ID.
                If m_clsTK.ID_TK_ME = trvList.SelectedRow.Item("ID_TK") Then ' the parent read from cmbID_tk_me, whose selection Mono moves to the row just added
                    trvList.SelectedNode.Nodes.Add(nodeNew)
                    trvList.SelectedNode.Expand()
                    ' Xac dinh ID cua phan tu duoc them vao de hien thi thong tin.
                    Id_TK = trvList.SelectedRow.Item("ID_TK")
                ElseIf nodeSelectedParent IsNot Nothing AndAlso m_clsTK.ID_TK_ME = nodeSelectedParent.RowInfo.Item("ID_TK") Then
                    trvList.SelectedNode.Parent.Nodes.Add(nodeNew)
                    trvList.SelectedNode.Parent.Expand()
                    ' Xac dinh ID cua phan tu duoc them vao de hien thi thong tin.
                    Id_TK = nodeSelectedParent.RowInfo.Item("ID_TK")
                Else
                    Dim nodeParent As TreeNodeEx = Me.trvList.SearchNode(m_clsTK.ID_TK_ME, trvList.Nodes, Nothing)
                    ' Them vao nhu la nut con, ma nut cha duoc chon.
                    If nodeParent IsNot Nothing Then
                        nodeParent.Nodes.Add(nodeNew)
                        trvList.ExpandNode(nodeParent.FullPath)
                        ' Xac dinh ID cua phan tu duoc them vao de hien thi thong tin.
                        Id_TK = nodeParent.RowInfo.Item("ID_TK")
                    Else
                        trvList.Nodes.Add(nodeNew)
                        ' Xac dinh ID cua phan tu duoc them vao de hien thi thong tin.
                        Id_TK = nodeNew.RowInfo.Item("ID_TK")
                    End If
                End If
            Else
                trvList.Nodes.Add(nodeNew)
                Id_TK = nodeNew.RowInfo.Item("ID_TK")
            End If

            ' Cap nhat Cap cua tai khoan vat ly tuong ung
            drNew("BAC_TK") = nodeNew.Level + 1
            Db.Execute("UPDATE bit1TaiKhoan SET BAC_TK = @BAC_TK WHERE ID_TK = @ID_TK", New DbParameter() {New DbParameter("@BAC_TK", drNew("BAC_TK")), New DbParameter("@ID_TK", m_clsTK.ID_TK)})
        ElseIf ActionState = EActionState.actionStateUpdate Then
            m_clsTK.Update()
            ' The edited values are copied into the matching m_dtTK row and the node text, so the
            ' tree reflects the update without a reload.
            Dim Index_Old As Integer = Db.RowIndex(m_dtTK, "ID_TK", m_clsTK.ID_TK)
            ' Cap nhat DataTable
            If Index_Old >= 0 Then m_clsTK.ExportToDR(m_dtTK.Rows(Index_Old))

            ' Cap nhat Tree
            Id_TK = m_clsTK.ID_TK
            trvList.SelectedNode.Text = m_clsTK.MA_TK & " - " & m_clsTK.TEN_TK
            trvList.SelectedRow = m_dtTK.Rows(Index_Old)
            ' Filtering on the old parent counts its remaining children. If 1111 was the only
            ' child of 111 and moves away, the count is 0 and 111 gets CT = 1 in both the row and
            ' the database.
            If old_ID_TK_MA <> m_clsTK.ID_TK_ME Then
                m_dtTK.DefaultView.RowFilter = "ID_TK_ME = " & old_ID_TK_MA
                ' Neu tai khoan nay la tai khoan phi cap duy nhat, thi
                If m_dtTK.DefaultView.Count = 0 Then
                    Index = Db.RowIndex(m_dtTK, "ID_TK", old_ID_TK_MA)
                    If Index >= 0 Then m_dtTK.Rows(Index).Item("CT") = True
                    ' Cap nhat truong CT cua Tai khoan cha
                    Db.Execute("UPDATE bit1TaiKhoan SET CT = 1 WHERE ID_TK = " & old_ID_TK_MA, False)
                End If
                ' The combo box is bound to this DefaultView, so the filter is cleared before it
                ' can leave the parent list narrowed.
                m_dtTK.DefaultView.RowFilter = ""
                Db.Execute("UPDATE bit1TaiKhoan SET CT = 0 WHERE ID_TK = " & m_clsTK.ID_TK_ME, False)
                ' Cap nhat du lieu vao DataTable
                Index = Db.RowIndex(m_dtTK, "ID_TK", m_clsTK.ID_TK_ME)
                If Index >= 0 Then m_dtTK.Rows(Index).Item("CT") = False
                ' The level (BAC_TK) of the moved account, read from its node at the new place, is
                ' written only when the tree move succeeds. Otherwise the method returns while still
                ' in edit state. The move removes the selected node, and AfterSelect may then load
                ' another account into m_clsTK, so the moved account is named by Id_TK.
                If trvList.MoveNode(m_clsTK.ID_TK, m_clsTK.ID_TK_ME, False, False) Then
                    m_dtTK.Rows(Index_Old).Item("BAC_TK") = trvList.SearchNode(Id_TK, trvList.Nodes, Nothing).Level + 1
                    Db.Execute("UPDATE bit1TaiKhoan SET BAC_TK = @BAC_TK WHERE ID_TK = @ID_TK", New DbParameter() {New DbParameter("@BAC_TK", m_dtTK.Rows(Index_Old).Item("BAC_TK")), New DbParameter("@ID_TK", Id_TK)})
                Else
                    Return
                End If
            End If
        End If
        ' Every path that reaches this point leaves an unfiltered view and committed rows.
        m_dtTK.DefaultView.RowFilter = ""
        m_dtTK.AcceptChanges()
        m_dtTK.AcceptChanges()
        ' Chon hien thi vi tri du lieu cua Tai khoan duoc them vao hoac chinh sua.
        Dim newNode As TreeNodeEx = Me.trvList.SearchNode(Id_TK, trvList.Nodes, Nothing)
        Application.DoEvents()
        If newNode IsNot Nothing Then
            trvList.ExpandNode(newNode.FullPath)
            Application.DoEvents()
            m_clsTK.ImportFromDR(newNode.RowInfo)
            bit1TaiKhoan_Show()
        Else
            trvList.ExpandAll()

        End If
        ' 0 is the browse state. setFormState restores the browse buttons and re-enables the tree.
        ActionState = 0
        setFormState(ActionState)
        If Me.Owner IsNot Nothing Then Fx.SetReloadState(Me.Owner, True)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Leaves edit mode only after the user confirms with Yes.
        If (ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate) AndAlso Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            ActionState = 0
            setFormState(ActionState)
        End If

    End Sub



    Private Sub cmbMa_tk_me_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbID_tk_me.SelectedIndexChanged
        Try
            If Not fLoaded Then Return
            If cmbID_tk_me.SelectedIndex >= 0 Then
                ' SelectedItem is a DataRowView because the DataSource is a DataTable. The text
                ' shows the parent's name followed by its level, such as "... (Là tài khoản bậc
                ' 2)".
                txtTEN_TK_ME.Text = CType(cmbID_tk_me.SelectedItem, DataRowView).Item("TEN_TK").ToString _
                    & " (Là tài khoản bậc " & CType(cmbID_tk_me.SelectedItem, DataRowView).Item("BAC_TK").ToString & ")"
            Else
                txtTEN_TK_ME.Text = ""
            End If
        Catch ex As System.Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try


    End Sub
    ''' <summary>
    ''' Guesses a parent by trimming one character at a time and returning the first ID_TK &gt; 0
    ''' whose MA_TK matches. For "11121" it tries "1112", then "111", and so on. Codes of three
    ''' characters or fewer return -1 at once.
    ''' </summary>
    Public Function GET_ID_TK_ME(ByVal MA_TK As String) As Long
        Dim Ma_Nho As String
        Dim Result As Long = -1
        If MA_TK.Length <= 3 Then
            Return -1
        End If
        Ma_Nho = MA_TK
        ' DefaultView.Find searches the sort key, so the view must be sorted on MA_TK. The combo
        ' box shares this view and shows the same order.
        m_dtTK.DefaultView.Sort = "MA_TK"
        While Ma_Nho.Length > 0
            ' Reset on each pass so that a non-positive match is never carried to the next,
            ' shorter prefix.
            Result = -1
            Ma_Nho = Ma_Nho.Substring(0, Ma_Nho.Length - 1)
            Dim index As Integer = m_dtTK.DefaultView.Find(Ma_Nho)
            If index >= 0 Then
                Result = m_dtTK.DefaultView(index).Item("ID_TK")
            End If
            If Result > 0 Then Return Result
        End While
        Return Result

    End Function

    Private Sub txtMa_tk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa_tk.TextChanged
        If Not fLoaded Then Return
        Dim Result As Long = GET_ID_TK_ME(txtMa_tk.Text)
        ' A found parent selects it in the combo box. Otherwise the selection is cleared, which
        ' empties txtTEN_TK_ME.
        If Result > 0 Then
            cmbID_tk_me.SelectedValue = CInt(Result) ' Mono's ComboBox matches the Int32 ID_TK values only with an Int32
        Else
            cmbID_tk_me.SelectedIndex = -1
            cmbID_tk_me.SelectedIndex = -1
        End If
    End Sub

    Private Sub txtTen_tk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTen_tk.GotFocus
        ' Selecting all text on focus means typing replaces the whole name.
        Me.txtTen_tk.SelectAll()
    End Sub

    Private Sub frmTaiKhoan_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Closed is raised along with FormClosed, and this handler also brings the owner forward.
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub chkCS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCS.CheckedChanged
        ' chkYTP is usable only while chkCS is checked. Disabling it leaves its Checked value
        ' unchanged, so Get still saves that value.
        If chkCS.Checked Then
            chkYTP.Enabled = True
        Else
            chkYTP.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Nodes without RowInfo reset the account to blanks. This handler replaces m_clsTK, which is
    ''' why the tree is disabled during edits and why the move code refers to the account by Id_TK.
    ''' </summary>
    Private Sub trvList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvList.AfterSelect
        If CType(e.Node, TreeNodeEx).RowInfo Is Nothing Then
            m_clsTK.ResetValue()
        Else
            m_clsTK.ImportFromDR(CType(e.Node, TreeNodeEx).RowInfo)
        End If
        bit1TaiKhoan_Show()
    End Sub

    Private Sub chkExpandCollapse_CheckedChanged(sender As Object, e As EventArgs) Handles chkExpandCollapse.CheckedChanged
        ' Skipped before the first load, when the tree is still empty.
        If Not fLoaded Then Return
        If chkExpandCollapse.Checked Then
            Me.trvList.ExpandAll()
        Else
            Me.trvList.CollapseAll()
        End If
    End Sub
#End Region

End Class
