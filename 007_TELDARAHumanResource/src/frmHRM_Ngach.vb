' Maintains a list of records read through bit1NgachLuong.LoadTable, shows the selected record's
' MA_NGACH and TEN_NGACH in two text boxes, and lets the user add, edit, delete and save them.
' HienThi drives all display: it applies the ActionState to the buttons and input boxes, then
' reloads the row at idx into mObjectNguyenTac and the text boxes. The handlers share
' mObjectNguyenTac, DsList, idx and ActionState, and each refreshes DsList and the list after a
' change. The Shown handler must run first, because HienThi does nothing until mLoaded is set.
Imports TELDARA.CoreLib

Public Class frmHRM_Ngach

#Region " Khai bao bien "
    ''' <summary>
    ''' One business object is reused for everything: ImportFromDR fills it from the selected row,
    ''' GanDuLieu overwrites it from the text boxes, and Add replaces it with a fresh instance.
    ''' </summary>
    Private mObjectNguyenTac As bit1NgachLuong = New bit1NgachLuong
    Private mTable As String = "HRM_MA_NGACH"
    Private M_ID_PARENT As String = "MA_KLUAT"
    Private M_ID As String = "MA_NGACH"
    Private mCaptionMa As String = "TEN_D"
    Private mCaptionTen As String = "TEN_KLUAT"
    Private mTenNhom As String = "ngạch lương"
    Private DsList As DataTable

    ''' <summary>
    ''' Index of the list item to reselect; -1 when the list is empty, and clamped to the last item
    ''' inside HienThi.
    ''' </summary>
    Private idx As Integer = 0
    ''' <summary>
    ''' Keeps HienThi from running before the first load and while the delete handler refills the
    ''' list.
    ''' </summary>
    Private mLoaded As Boolean

#End Region

    Public Sub New()
        InitializeComponent()
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

#Region "Lấy dữ liệu theo điều kiện"

    Private Sub frmHRM_Ngach_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        lsvList.DataColumns = New String() {M_ID & ";Mã ngạch", "TEN_NGACH;Tên ngạch"}

        DsList = mObjectNguyenTac.LoadTable()

        ' ActionState 0 is the browse state used throughout the form; HienThi puts it in the
        ' read-only branch.
        Me.ActionState = 0

        If DsList.Rows.Count > 0 Then
            lsvList.Fill(DsList)
            lsvList.Select()
            ' Any selection event raised here finds mLoaded still False, so the display happens
            ' once, in the HienThi call below.
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If
        mLoaded = True

        HienThi(Me.ActionState)
    End Sub
#End Region

#Region "Display Data"
    ''' <summary>
    ''' Sets ActionState from e and toggles the buttons and read-only boxes to match. For the new
    ''' state it clears the inputs and stops; otherwise it clamps idx and loads that row, e.g. 3
    ''' items with idx 5 shows item 2, and 0 items gives idx -1 with nothing loaded.
    ''' </summary>
    Private Sub HienThi(ByVal e As Integer)
        If Not mLoaded Then Exit Sub

        Me.ActionState = e

        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            btnAdd.Visible = False
            btnEdit.Visible = False
            btnDelete.Visible = False
            btnSave.Visible = True
            btnCancel.Visible = True
            txtTEN_KLUAT.ReadOnly = False
            txtMA_KLUAT.ReadOnly = False
            txtMA_KLUAT.Focus()
            lsvList.Enabled = False
        Else
            btnAdd.Visible = True
            btnEdit.Visible = True
            btnDelete.Visible = True
            btnSave.Visible = False
            btnCancel.Visible = False
            txtMA_KLUAT.ReadOnly = True
            txtTEN_KLUAT.ReadOnly = True
            lsvList.Enabled = True
        End If

        If Me.ActionState = EActionState.actionStateNew Then
            ' A fresh object means Insert does not carry over the ID or values of the record shown
            ' before.
            mObjectNguyenTac = New bit1NgachLuong
            txtMA_KLUAT.Clear()
            txtTEN_KLUAT.Clear()
            txtMA_KLUAT.Focus()
            Exit Sub
        End If

        If lsvList.Items.Count <= 0 Then
            idx = -1
        End If
        If idx >= lsvList.Items.Count Then
            idx = lsvList.Items.Count - 1
        End If
        If idx >= 0 Then
            lsvList.Items(idx).Selected = True
            lsvList.Items(idx).Focused = True
            ' SelectedInfo is cast to DataRow, and its values reach the text boxes through the
            ' object's MA_NGACH and TEN_NGACH.
            mObjectNguyenTac.ImportFromDR(CType(lsvList.SelectedInfo, DataRow))
            txtMA_KLUAT.Text = mObjectNguyenTac.MA_NGACH
            txtTEN_KLUAT.Text = mObjectNguyenTac.TEN_NGACH
        End If

        If Me.ActionState = EActionState.actionStateUpdate Then
            txtMA_KLUAT.Focus()
        Else
            lsvList.Focus()
        End If
    End Sub

#End Region

#Region "Them"

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        HienThi(Me.ActionState)

    End Sub

#End Region

#Region "Sua"
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If DsList.Rows.Count > 0 Then
            Me.ActionState = EActionState.actionStateUpdate
            HienThi(Me.ActionState)
        End If

    End Sub
#End Region

#Region "Huy thao tac"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0

        HienThi(Me.ActionState)

    End Sub
#End Region

#Region "Xoa"
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If DsList.Rows.Count <= 0 Then Exit Sub
        ' An ID of 0 or less means no stored record is loaded, e.g. the fresh object left behind
        ' by Add.
        If mObjectNguyenTac.ID_NGACH <= 0 Then Exit Sub

        If Fx.ThongBao("Bạn có ch?c ch?n xóa nhóm" & ControlChars.CrLf & mTenNhom & ControlChars.CrLf & "Mã ngạch: " & " " & mObjectNguyenTac.TEN_NGACH & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            mObjectNguyenTac.Delete(mObjectNguyenTac.ID_NGACH)

            If Me.Owner IsNot Nothing Then
                ' Tells the owning form it has to reload, because a record it may list was
                ' removed.
                Fx.SetReloadState(Me.Owner, True)
            End If
            DsList = mObjectNguyenTac.LoadTable()
            ' idx is saved because clearing and refilling the list can raise selection events that
            ' change it. Deleting item 2 of 3 restores idx 2, and HienThi then clamps it to 1.
            Dim viTri As Integer = idx
            lsvList.Items.Clear()
            Me.ActionState = 0

            If DsList.Rows.Count > 0 Then
                mLoaded = False
                lsvList.Fill(DsList)
                mLoaded = True
                idx = viTri
            Else
                lsvList.Enabled = False
            End If
        End If
        ' Runs even when the user answers No, so the form always returns to browse mode.
        HienThi(Me.ActionState)

    End Sub
#End Region

#Region "Dong"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        GanDuLieu(mObjectNguyenTac)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' In the new state a code that already exists is rejected; the form stays in the
                ' new state with the code box selected.
                If mObjectNguyenTac.Exist(mObjectNguyenTac.MA_NGACH) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_KLUAT.Select() : Exit Sub
                i = mObjectNguyenTac.Insert()
            Case EActionState.actionStateUpdate
                i = mObjectNguyenTac.Update()
            Case Else
                Exit Sub
        End Select
        ' A result of 0 or less leaves the form in edit mode with the typed values still in place.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        DsList = mObjectNguyenTac.LoadTable
        lsvList.Items.Clear()
        lsvList.Fill(DsList)
        lsvList.Enabled = True
        HienThi(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region " cac su kien tren form "

    Private Sub frmHRM_Ngach_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub

    Private Sub frmHRM_Ngach_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If

    End Sub

    Private Sub frmHRM_Ngach_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F12 saves only while Add is hidden, that is, while editing. F10, F8, F3 and F4 work only
        ' while Cancel is hidden, that is, while browsing.
        If e.KeyCode = Keys.F12 And Not btnAdd.Visible Then
            btnSave_Click(btnSave, e)

        ElseIf e.KeyCode = Keys.F10 And Not btnCancel.Visible Then
            btnClose_Click(btnClose, e)

        ElseIf e.KeyCode = Keys.F8 And Not btnCancel.Visible Then
            btnDelete_Click(btnDelete, e)

        ElseIf e.KeyCode = Keys.F3 And Not btnCancel.Visible Then
            btnEdit_Click(btnEdit, e)

        ElseIf e.KeyCode = Keys.F4 And Not btnCancel.Visible Then
            btnAdd_Click(btnAdd, e)

        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels an edit in progress; otherwise it closes the form.
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If

        Else
            ' Any other key goes to Fx.HandleNextTAB.
            Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count <= 0 Then
            idx = -1
            Exit Sub
        End If
        If lsvList.FocusedItem IsNot Nothing Then
            ' The focused item, not the first selected one, decides which record HienThi shows.
            idx = lsvList.FocusedItem.Index
            HienThi(Me.ActionState)
        End If
    End Sub
#End Region

#Region "  Xu ly luu  "

    ''' <summary>
    ''' txtMA_KLUAT supplies MA_NGACH and txtTEN_KLUAT supplies TEN_NGACH; no validation happens
    ''' here.
    ''' </summary>
    Private Sub GanDuLieu(ByRef e As bit1NgachLuong)
        e.MA_NGACH = txtMA_KLUAT.Text
        e.TEN_NGACH = txtTEN_KLUAT.Text
    End Sub

#End Region

End Class
