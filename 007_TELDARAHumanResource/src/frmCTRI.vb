''' <summary>
''' fomr Chinh tri
''' </summary>
Public Class frmCTRI
    Inherits TELDARA.CoreLib.FormBase16

#Region "Properties"
    ''' <summary>
    ''' Working business object for the record shown in the text boxes. It is replaced with a fresh
    ''' instance on entering New mode or when the list is empty. The same instance also loads the
    ''' table, checks code uniqueness, and inserts, updates and deletes.
    ''' </summary>
    Dim m_objCTRI As bit1TrDoChinhTri = New bit1TrDoChinhTri
    Dim TABLE_NAME As String = TELDARA.HumanResource.Common.gc_table_hr_chinh_tri
    ''' <summary>
    ''' These column names are paired with the captions below as "field;caption" strings for
    ''' lsvList.DataColumns in the Shown handler.
    ''' </summary>
    Dim v_strFIELD_MA As String = "MA_CTRI"
    Dim v_strFIELD_TEN As String = "TEN_CTRI"
    Dim v_strMA_CTRI As String = "Mã chính trị"
    Dim v_strTEN_CTRI As String = "Tên chính trị"
    Dim v_strTITLE As String = "Trình độ chính trị"
    ''' <summary>
    ''' Latest result of LoadTable; btnEdit and btnDelete check its row count so that they do
    ''' nothing when the table is empty.
    ''' </summary>
    Dim m_dt As DataTable
    ''' <summary>
    ''' Position of the list item to reselect and display, with -1 meaning nothing to show.
    ''' UpdateControlState clamps it to the last item, e.g. 4 items and index 6 becomes 3.
    ''' </summary>
    Dim m_indexCurrentRecord As Integer = 0
    ''' <summary>
    ''' Stays False until the Shown handler finishes, so UpdateControlState ignores calls made
    ''' before then. btnDelete clears it around Fill for the same purpose.
    ''' </summary>
    Dim m_blnLoaded As Boolean
#End Region

    Public Sub New()
        InitializeComponent()
        ' btnSave has no Handles clause, so it is wired here; F12 in the KeyDown handler also
        ' calls it directly.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

    Private Sub UpdateControlsLanguage()
        Me.varTITLE.Text.Replace("[TITLE]", v_strTITLE)
        Me.lblMA_DM.Text.Replace("[MA]", v_strMA_CTRI)
        Me.lblMA_DM.Text.Replace("[TEN]", v_strTEN_CTRI)
        Me.colMA_DM.Text.Replace("[MA]", v_strMA_CTRI)
        Me.colTEN_DM.Text.Replace("[TEN]", v_strTEN_CTRI)
    End Sub

    ''' <summary>
    ''' Central mode switch. New and Update hide the browse buttons, unlock both text boxes and
    ''' disable the list; any other state does the reverse. Outside New mode it then reloads the
    ''' item at m_indexCurrentRecord into m_objCTRI and the text boxes.
    ''' </summary>
    Private Sub UpdateControlState(ByVal intState As Integer)
        If Not m_blnLoaded Then Exit Sub
        Me.ActionState = intState
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            Me.SetControlsVisible(False, Me.btnAdd, Me.btnDelete, Me.btnEdit, Me.btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(True, Me.btnCancel, Me.btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.txtTEN_DM.ReadOnly = False
            Me.txtMA_DM.ReadOnly = False
            Me.txtMA_DM.Focus()
            Me.lsvList.Enabled = False
        Else
            Me.SetControlsVisible(True, Me.btnAdd, Me.btnDelete, Me.btnEdit, Me.btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(False, Me.btnCancel, Me.btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.txtMA_DM.ReadOnly = True
            Me.txtTEN_DM.ReadOnly = True
            Me.lsvList.Enabled = True
        End If
        ' New mode returns before the list-driven reload below, so the blank entry is not
        ' overwritten by the selected row.
        If Me.ActionState = EActionState.actionStateNew Then
            m_objCTRI = New bit1TrDoChinhTri
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
            Me.txtMA_DM.Focus()
            Exit Sub
        End If
        ' With an empty list the index becomes -1, which skips the selection block below, and both
        ' fields are cleared.
        If Me.lsvList.Items.Count <= 0 Then
            m_indexCurrentRecord = -1
            m_objCTRI = New bit1TrDoChinhTri
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
        End If
        If m_indexCurrentRecord >= Me.lsvList.Items.Count Then
            m_indexCurrentRecord = Me.lsvList.Items.Count - 1
        End If
        If m_indexCurrentRecord >= 0 Then
            Me.lsvList.Items(m_indexCurrentRecord).Selected = True
            Me.lsvList.Items(m_indexCurrentRecord).Focused = True
            ' The selected item's DataRow is copied into m_objCTRI, so its ID_CTRI is what Delete,
            ' Update and Exist(code, id) later use.
            m_objCTRI.GETfromDR(CType(Me.lsvList.SelectedInfo, DataRow))
            Me.txtMA_DM.Text = m_objCTRI.MA_CTRI
            Me.txtTEN_DM.Text = m_objCTRI.TEN_CTRI
        End If
        If Me.ActionState = EActionState.actionStateUpdate Then
            Me.txtMA_DM.Focus()
        Else
            Me.lsvList.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Copies only code and name; ID_CTRI keeps the value read from the selected row, which the
    ''' Update path relies on.
    ''' </summary>
    Private Sub SetClassProperties(ByRef e As bit1TrDoChinhTri)
        With Me
            e.MA_CTRI = .txtMA_DM.Text
            e.TEN_CTRI = .txtTEN_DM.Text
        End With
    End Sub

    ''' <summary>
    ''' Runs on Shown. It defines columns before filling, selects the first row when data exists,
    ''' then sets m_blnLoaded so that the final UpdateControlState call with state 0 can display a
    ''' record.
    ''' </summary>
    Private Sub frmCTTocDong_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.lsvList.DataColumns = New String() {v_strFIELD_MA & ";" & v_strMA_CTRI, v_strFIELD_TEN & ";" & v_strTEN_CTRI}
        m_dt = m_objCTRI.LoadTable
        Me.ActionState = 0
        If m_dt.Rows.Count > 0 Then
            Me.lsvList.Fill(m_dt)
            Me.lsvList.Select()
            Me.lsvList.Items(0).Selected = True
        Else
            ' With no rows the list stays disabled and UpdateControlState clears the fields.
            Me.lsvList.Enabled = False
        End If
        m_blnLoaded = True
        Me.UpdateControlState(Me.ActionState)
    End Sub

    Private Sub frmCTTocDong_FormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If Me.Owner Is Nothing Then Exit Sub
        Me.Owner.Activate()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        Me.UpdateControlState(Me.ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Editing needs at least one loaded row.
        If m_dt.Rows.Count <= 0 Then Exit Sub
        Me.ActionState = EActionState.actionStateUpdate
        Me.UpdateControlState(Me.ActionState)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        UpdateControlState(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If m_dt.Rows.Count <= 0 Then Exit Sub
        ' Deletion needs a positive ID_CTRI in the current object.
        If m_objCTRI.ID_CTRI <= 0 Then Exit Sub
        ' Button2 is the default button, and only a Yes result deletes.
        If TELDARA.CoreLib.Fx.ThongBao("Bạn có muốn xóa " & v_strTITLE & ": " & m_objCTRI.TEN_CTRI & " không?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            m_objCTRI.Delete(m_objCTRI.ID_CTRI)
            If Not Me.Owner Is Nothing Then
                TELDARA.CoreLib.Fx.SetReloadState(Me.Owner, True)
            End If
            ' After deleting, the table is reloaded and the list rebuilt while
            ' m_indexCurrentRecord is kept. The same position is reselected, or the new last row
            ' if the deleted one was last: deleting index 3 of 4 leaves index 3, clamped to 2.
            m_dt = m_objCTRI.LoadTable
            Me.lsvList.Items.Clear()
            Me.ActionState = 0
            If m_dt.Rows.Count > 0 Then
                m_blnLoaded = False
                Me.lsvList.Fill(m_dt)
                m_blnLoaded = True
            Else
                Me.lsvList.Enabled = False
            End If
        End If
        ' Also runs after a No answer, redisplaying the current record in browse mode.
        Me.UpdateControlState(Me.ActionState)
    End Sub

    ''' <summary>
    ''' Copies the fields into m_objCTRI and checks code uniqueness, excluding its own ID when
    ''' updating, then calls Insert or Update. A failure keeps the form in editing mode; success
    ''' returns to browse mode with a reloaded list.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        SetClassProperties(m_objCTRI)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' On a duplicate code a message is shown, the code box is selected, and the form
                ' stays in New mode.
                If m_objCTRI.Exist(m_objCTRI.MA_CTRI) Then TELDARA.CoreLib.Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = m_objCTRI.Insert()
            Case EActionState.actionStateUpdate
                If m_objCTRI.Exist(m_objCTRI.MA_CTRI, m_objCTRI.ID_CTRI) Then TELDARA.CoreLib.Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = m_objCTRI.Update()
            Case Else
                ' Browse mode has nothing to save.
                Exit Sub
        End Select
        ' A result of zero or less is treated as failure and leaves the entered values in place.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        m_dt = m_objCTRI.LoadTable
        Me.lsvList.Items.Clear()
        Me.lsvList.Fill(m_dt)
        ' The list may have been disabled while the table was empty, so it is re-enabled after a
        ' successful save.
        Me.lsvList.Enabled = True
        UpdateControlState(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    End Sub

    ''' <summary>
    ''' Records the focused item's index, then refreshes the display through UpdateControlState.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If Me.lsvList.Items.Count <= 0 Then
            m_indexCurrentRecord = -1
            Exit Sub
        End If
        If Me.lsvList.FocusedItem Is Nothing Then Exit Sub
        m_indexCurrentRecord = Me.lsvList.FocusedItem.Index
        Me.UpdateControlState(Me.ActionState)
    End Sub

#Region "KeyDown"
    ''' <summary>
    ''' Shortcuts are F12 save, F10 close, Ctrl+F8 delete, F3 edit and F4 add, each only while its
    ''' button is visible, so they follow the current mode. Escape cancels editing or otherwise
    ''' closes, and any other key goes to HandleNextTAB.
    ''' </summary>
    Private Sub frmCTRI_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.F12) And (btnSave.Visible = True) Then
            btnSave_Click(btnSave, e)
        ElseIf ((e.KeyCode = Keys.F10) And (btnClose.Visible = True)) Then
            btnClose_Click(btnClose, e)
        ElseIf ((e.Control) And (e.KeyCode = Keys.F8) And (btnDelete.Visible = True)) Then
            btnDelete_Click(btnDelete, e)
        ElseIf ((e.KeyCode = Keys.F3) And (btnEdit.Visible = True)) Then
            btnEdit_Click(btnEdit, e)
        ElseIf ((e.KeyCode = Keys.F4) And (btnAdd.Visible = True)) Then
            btnAdd_Click(btnAdd, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If
        Else
            TELDARA.CoreLib.Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub
#End Region

End Class
