' Keeps a price list for each stage chosen from a tree, and edits it in a grid. Selecting a tree
' node reloads `dt` from `spBit1DongiaCongdoan_sel` for that node's ID_BP and binds it to
' `c1Danhsach`. Add and Edit only switch the layout through `ShowControls`. Save walks the table's
' pending changes, updating rows that already have an ID_Khoan and inserting the rest under the
' selected node. Delete removes the current row by ID_Khoan, and every successful write or a
' cancel reloads the list so the grid matches the database.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions

Partial Public Class frmDonGiaLuong_BP
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' One `Db` object serves every save and delete; `ImportFromDR` refills it for each row, and
    ''' `ID_CD` is set only on the insert path.
    ''' </summary>
    Dim Db As New Bit1DongiaCongdoan_Class
    Dim CD As New bit1CongDoan

    ''' <summary>
    ''' Holds the rows of the selected node; `Load_DanhSach` replaces it, and Save reads its pending
    ''' changes.
    ''' </summary>
    Dim dt As DataTable = Nothing
    Dim dtCD As DataTable = Nothing
    Dim FlagCapnhat As Boolean = False
    ''' <summary>
    ''' Used only by the MA_NL lookup in `c1Danhsach_ValidateEdit`.
    ''' </summary>
    Dim Db_Category As New TELDARA.Dictionary.NguonLucClass

    ''' <summary>
    ''' Clears the tree before refilling it from `CD.LoadTable`, so a repeated call does not
    ''' duplicate nodes.
    ''' </summary>
    Private Sub CapNhatDuLieuTrv()
        dtCD = CD.LoadTable()
        trvCD.Nodes.Clear()
        trvCD.AddTreeNode(dtCD, "title", "ID_BP", CStr(0))
    End Sub
    ''' <summary>
    ''' Replaces `dt` with a fresh table, so any unsaved edits in the old one are discarded; callers
    ''' rely on this after save, delete and cancel.
    ''' </summary>
    Private Sub Load_DanhSach(ByVal ID_BP As Integer)
        FlagCapnhat = False
        Dim sSQL As String = ""
        sSQL = "spBit1DongiaCongdoan_sel " & ID_BP
        Me.dt = TELDARA.CoreLib.Db.LoadTable(sSQL, False)
        With Me.c1Danhsach
            .DataSource = Me.dt
            ' Reapplies the captions stored by `BackupCaption` in `Shown` once the new source is
            ' bound.
            .RestoreCaption(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.FitToCaption)
        End With
        FlagCapnhat = True
    End Sub
    ''' <summary>
    ''' New or Update gives the edit layout and any other state gives the view layout. While
    ''' editing, the tree is disabled so the selected node, whose ID_BP Save and Cancel read, cannot
    ''' change.
    ''' </summary>
    Private Sub ShowControls(ByVal iAction As Integer)
        Me.ActionState = iAction
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            'Sua va Them
            Me.trvCD.Enabled = False
            Me.c1Danhsach.Enabled = True
            Me.c1Danhsach.AllowEditing = True
            Me.c1Danhsach.AllowAddNew = True
            Me.c1Danhsach.Focus()
            ' Places the cursor on the first non-fixed cell.
            Me.c1Danhsach.Select(Me.c1Danhsach.Rows.Fixed, Me.c1Danhsach.Cols.Fixed)
            Me.SetControlsVisible(False, Me.btnEdit, Me.btnDelete, Me.btnPrint, _
                                            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(True, Me.btnSave, Me.btnCancel, Nothing, _
                                            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            'Xem
            Me.trvCD.Enabled = True
            Me.c1Danhsach.Enabled = True
            Me.c1Danhsach.AllowEditing = False
            Me.c1Danhsach.AllowAddNew = False
            Me.SetControlsVisible(True, Me.btnEdit, Me.btnDelete, Me.btnPrint, _
                                            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(False, Me.btnSave, Me.btnCancel, Nothing, _
                                            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Captions are backed up before any data is bound. The grid stays empty until a tree node is
    ''' selected.
    ''' </summary>
    Private Sub frmDonGiaLuong_BP_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.c1Danhsach.BackupCaption()
        CapNhatDuLieuTrv()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The stage's list is read again, so the rows added or changed since Add/Edit are dropped and
        ' the next save does not store them.
        If Me.trvCD.SelectedInfo IsNot Nothing Then Load_DanhSach(CInt(Me.trvCD.SelectedInfo("ID_BP")))
        ' Resetting the state to 0 puts the form back in the view layout.
        Me.ActionState = 0
        ShowControls(Me.ActionState)
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Commits the open cell editor and then the pending row edit into `dt`; without both,
            ' the last typed value would be missing from `GetChanges`.
            Me.c1Danhsach.FinishEditing()
            Me.c1Danhsach.BindingContext(Me.dt).EndCurrentEdit()
            Dim myDThienTai As DataTable
            myDThienTai = Nothing
            ' With nothing changed GetChanges gives Nothing: an empty copy then saves no row.
            myDThienTai = If(Me.dt.GetChanges, Me.dt.Clone)
            Dim i As Integer
            For i = 0 To myDThienTai.Rows.Count - 1
                Db.ImportFromDR(myDThienTai.Rows(i))
                ' For example, a loaded row with ID_Khoan 15 gives 15 > 0 and is updated, while a
                ' row whose ID_Khoan reads as 0 is inserted.
                If DataHelper.GetValue(myDThienTai.Rows(i)("ID_Khoan"), 0) > 0 Then
                    Db.Update()
                Else
                    ' The stage key for new rows comes from the tree node, which cannot change
                    ' during editing, so it matches the list being edited.
                    Db.ID_CD = CInt(Me.trvCD.SelectedInfo("ID_BP"))
                    Db.Insert()
                End If
            Next
            ' The stage's list is read again, so the saved rows carry their ID_Khoan and are no longer changes.
            Load_DanhSach(CInt(Me.trvCD.SelectedInfo("ID_BP")))
            Fx.Alert("Bạn không thể cập nhật nếu như không sửa đổi dữ liệu.........!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Me.ActionState = 0
            ShowControls(Me.ActionState)
        Catch ex As Exception
            Fx.Alert("Đơn giá không xóa được vì không đủ quyền hạn bạn xóa dữ liệu", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Me.ActionState = 0
            ShowControls(Me.ActionState)
        End Try
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        ShowControls(Me.ActionState)
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Me.ActionState = EActionState.actionStateUpdate
        ShowControls(Me.ActionState)
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' With only fixed rows there is no data row to delete, so the method returns before
            ' asking.
            If Me.c1Danhsach.Rows.Count <= Me.c1Danhsach.Rows.Fixed Then Exit Sub
            If Fx.ThongBao("Bạn có muốn xóa dữ liệu này không ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "MB01V11", TELDARA.CoreLib.eDefaultButton.Button1) = DialogResult.Yes Then
                ' The stage's list is read again (so it holds no deleted row as a change) only after the
                ' database delete returns. If the delete throws, the row stays visible.
                Db.Delete(CInt(Me.c1Danhsach(Me.c1Danhsach.Row, "ID_Khoan")))
                Fx.Alert("Đơn giá đã được xóa khỏi cơ sở dữ liệu", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Load_DanhSach(CInt(Me.trvCD.SelectedInfo("ID_BP")))
            End If
        Catch ex As Exception
            Fx.Alert("Đơn giá không xóa được vì không đủ quyền hạn bạn xóa dữ liệu", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Writes the full exception text, including the stack trace, to the log.
            LogHelper.SaveToFile(ex.ToString, "", "")
        End Try
    End Sub
#Region "Su kien"
    ''' <summary>
    ''' Reloads the list on every selection and does nothing when no node is selected.
    ''' </summary>
    Private Sub trvCD_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvCD.AfterSelect
        If Me.trvCD.SelectedInfo Is Nothing Then Exit Sub
        Load_DanhSach(CInt(Me.trvCD.SelectedInfo("ID_BP")))
    End Sub
#End Region
#Region "Key Event"
    Private Sub frmDonGiaLuong_BP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F12, F10, F4 and F3 call the Save, Close, Add and Edit handlers only when that button is
        ' Enabled. Any other key except Escape is passed to `HandleNextTAB`.
        If e.KeyCode = Keys.F12 And Me.btnSave.Enabled Then
            Me.btnSave_Click(Me.btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And Me.btnClose.Enabled Then
            Me.btnClose_Click(Me.btnClose, e)
        ElseIf e.KeyCode = Keys.F4 And Me.btnAdd.Enabled Then
            Me.btnAdd_Click(Me.btnAdd, e)
        ElseIf e.KeyCode = Keys.F3 And Me.btnEdit.Enabled Then
            Me.btnEdit_Click(Me.btnEdit, e)
        ElseIf e.KeyCode <> Keys.Escape Then
            Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

#End Region
#Region "Control Event"
    Private Sub frmDonGiaLuong_BP_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Brings the owning form back to the front after this one closes.
        If Not Me.Owner Is Nothing Then
            Me.Owner.Activate()
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Only the MA_NL column is checked. Empty text is accepted without a lookup. A code that
    ''' `SelectList` cannot match sets `e.Cancel`, so the editor stays open and the value is
    ''' rejected.
    ''' </summary>
    Private Sub c1Danhsach_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles c1Danhsach.ValidateEdit
        Dim dtTT As DataTable = Nothing
        Dim drTT As DataRow
        Dim ColName As String
        ColName = sender.Cols(e.Col).Name.ToString
        If ColName = "MA_NL" Then
            If Me.c1Danhsach.Editor.Text = "" Then Exit Sub
            drTT = Db_Category.SelectList(Me, sender, dtTT, "ID_NL;TEN_NL", "", "MA_NL", Me.c1Danhsach.Editor.Text, "", "")
            If drTT Is Nothing Then
                e.Cancel = True
                Exit Sub
            End If
            ' SelectList has put the chosen entry's ID_NL and TEN_NL into the row (the catalogue
            ' holds no piece price to copy).
        End If
    End Sub
End Class
