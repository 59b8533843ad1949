' A list-and-detail form for records of type bit1DanToc: the list view shows the table returned by
' LoadTable, and two text boxes show the code and name of the selected row. An action state
' switches the form between viewing and editing. That state decides which buttons are visible,
' whether the text boxes are writable and whether the list can be used. m_bit1DanToc is shared by
' every handler as the current record: selection fills it from the chosen DataRow, Save copies the
' text boxes into it, and Delete uses its ID.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid

Public Class frmDTOC

#Region "Contructor, Destructor, Variables"

    ''' <summary>
    ''' Current record, filled from the selected row by ActionControls and replaced with a fresh
    ''' instance when adding so Insert starts without the old ID.
    ''' </summary>
    Dim m_bit1DanToc As bit1DanToc = New bit1DanToc

    Private m_sGIOI_TINH_Nam As String = "GIOI_TINH_Nam", m_sGIOI_TINH_Nu As String = "GIOI_TINH_Nu"

    Private m_sGIOI_TINH_Label As String = "GIOI_TINH_Label"
    Private m_sGIOI_TINH_FieldName As String = "GIOI_TINH_FieldName"
    Private m_sGIOI_TINH_Value As String = "GIOI_TINH_Value"

    ''' <summary>
    ''' Prefix of the delete confirmation text, followed directly by the record's name.
    ''' </summary>
    Private m_sGIOI_TINH_CHON As String = "----------"

    ''' <summary>
    ''' Last table returned by LoadTable; Edit and Delete only act while it has rows.
    ''' </summary>
    Private m_tblGioiTinh As DataTable
    ''' <summary>
    ''' Index of the list item to reselect; ActionControls clamps it to the list size before use.
    ''' </summary>
    Private m_IndexItem As Integer = 0

    ''' <summary>
    ''' Stays False until the first load finishes, and is cleared around refilling after a delete,
    ''' so ActionControls does nothing while the list raises selection events.
    ''' </summary>
    Private m_bLoaded As Boolean

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler btnSave.Click, AddressOf Save
    End Sub
#End Region

    Private Sub frmDTOC_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        lsvList.DataColumns = New String() {"MA_DTOC;Mã dân tộc", "TEN_DTOC;Tên dân tộc"}
        ' With m_IndexItem still 0, the ActionControls call at the end selects the first row and
        ' shows its fields.
        m_tblGioiTinh = m_bit1DanToc.LoadTable
        Me.ActionState = 0
        With lsvList
            If m_tblGioiTinh.Rows.Count > 0 Then
                .Fill(m_tblGioiTinh)
                .Select()
                .Items(0).Selected = True
            Else
                .Enabled = False
            End If
        End With
        m_bLoaded = True
        Call ActionControls(Me.ActionState)
    End Sub

    Private Sub frmDTOC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

#Region "Local Variables"
#End Region

#Region "Local Event Procedures"

    ''' <summary>
    ''' Applies a mode. For new or update it shows only Save/Cancel, unlocks the text boxes and
    ''' disables the list; otherwise it does the reverse. Outside new mode it reselects m_IndexItem
    ''' and copies that row into m_bit1DanToc and the text boxes.
    ''' </summary>
    Private Sub ActionControls(ByVal iAction As Integer)
        If Not m_bLoaded Then Exit Sub

        Me.ActionState = iAction
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            Me.SetControlsVisible(False, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(True, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtTEN_DTOC.ReadOnly = False
            txtMA_DTOC.ReadOnly = False
            txtMA_DTOC.Focus()
            lsvList.Enabled = False
        Else
            Me.SetControlsVisible(True, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(False, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtMA_DTOC.ReadOnly = True
            txtTEN_DTOC.ReadOnly = True
            lsvList.Enabled = True
        End If

        If Me.ActionState = EActionState.actionStateNew Then
            m_bit1DanToc = New bit1DanToc
            txtMA_DTOC.Clear()
            txtTEN_DTOC.Clear()
            txtMA_DTOC.Focus()
            Exit Sub
        End If

        ' Clamp the index: with 0 items it becomes -1 and nothing is loaded; with 5 items and
        ' index 7 it becomes 4.
        If lsvList.Items.Count <= 0 Then
            m_IndexItem = -1
        End If
        If m_IndexItem >= lsvList.Items.Count Then
            m_IndexItem = lsvList.Items.Count - 1
        End If
        If m_IndexItem >= 0 Then
            lsvList.Items(m_IndexItem).Selected = True
            lsvList.Items(m_IndexItem).Focused = True
            ' The selected item's data is cast to a DataRow, so every list item must come from a
            ' Fill with a DataTable.
            m_bit1DanToc.GETfromDR(CType(lsvList.SelectedInfo, DataRow))
            txtMA_DTOC.Text = m_bit1DanToc.MA_DTOC
            txtTEN_DTOC.Text = m_bit1DanToc.TEN_DTOC
        End If

        If Me.ActionState = EActionState.actionStateUpdate Then
            txtMA_DTOC.Focus()
        Else
            lsvList.Focus()
        End If
    End Sub

    Private Sub GETinfo(ByRef klass As bit1DanToc)
        klass.MA_DTOC = CStr(txtMA_DTOC.Text)
        klass.TEN_DTOC = CStr(txtTEN_DTOC.Text)
    End Sub

    Private Sub Add(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        Call ActionControls(Me.ActionState)
    End Sub

    Private Sub Edit(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        If m_tblGioiTinh.Rows.Count > 0 Then
            Me.ActionState = EActionState.actionStateUpdate
            Call ActionControls(Me.ActionState)
        End If
    End Sub

    Private Sub Delete(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        ' Needs rows and a loaded record with a positive ID; No is the default button of the
        ' confirmation.
        If m_tblGioiTinh.Rows.Count > 0 Then
            If m_bit1DanToc.ID_DTOC > 0 Then
                If Fx.ThongBao("" & m_sGIOI_TINH_CHON & "" & m_bit1DanToc.TEN_DTOC & "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                    Call m_bit1DanToc.Delete(m_bit1DanToc.ID_DTOC)
                    If Me.Owner IsNot Nothing Then
                        ' Tells the owning form to reload, since the list it depends on has
                        ' changed.
                        Fx.SetReloadState(Me.Owner, True)
                    End If
                    m_tblGioiTinh = m_bit1DanToc.LoadTable
                    lsvList.Items.Clear()
                    Me.ActionState = 0
                    If m_tblGioiTinh.Rows.Count > 0 Then
                        m_bLoaded = False
                        lsvList.Fill(m_tblGioiTinh)
                        m_bLoaded = True
                    Else
                        lsvList.Enabled = False
                    End If
                End If
                ' Runs whether or not the user confirmed, returning the form to view mode on the
                ' clamped selection.
                Call ActionControls(Me.ActionState)
            End If
        End If
    End Sub

    Private Sub Save(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        ' The text boxes are copied first so the duplicate check and Insert/Update see the edited
        ' values.
        GETinfo(m_bit1DanToc)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                If m_bit1DanToc.Exist(m_bit1DanToc.MA_DTOC) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DTOC.Select() : Exit Sub
                i = m_bit1DanToc.Insert()
            Case EActionState.actionStateUpdate
                ' Unlike the insert check, the current ID is passed along with the code.
                If m_bit1DanToc.Exist(m_bit1DanToc.MA_DTOC, m_bit1DanToc.ID_DTOC) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DTOC.Select() : Exit Sub
                i = m_bit1DanToc.Update()
            Case Else
                Exit Sub
        End Select
        ' A non-positive result from Insert or Update leaves the form in edit mode with the typed
        ' values intact.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        m_tblGioiTinh = m_bit1DanToc.LoadTable
        lsvList.Items.Clear()
        lsvList.Fill(m_tblGioiTinh)
        lsvList.Enabled = True
        ActionControls(Me.ActionState)
    End Sub

    Private Sub Cancel(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        Call ActionControls(Me.ActionState)
    End Sub

    Private Overloads Sub Close(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Print(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
    End Sub

#End Region

    Private Sub frmDTOC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Shortcuts mirror the buttons and only fire while the matching button is visible, so they
        ' follow the current mode.
        If e.KeyCode = Keys.F12 And btnSave.Visible Then
            Save(btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And btnClose.Visible Then
            Close(btnClose, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And btnDelete.Visible Then
            Delete(btnDelete, e)
        ElseIf e.KeyCode = Keys.F3 And btnEdit.Visible Then
            Edit(btnEdit, e)
        ElseIf e.KeyCode = Keys.F4 And btnAdd.Visible Then
            Add(btnAdd, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape abandons an edit when one is open, otherwise it closes the form.
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                Cancel(btnCancel, e)
            Else
                Close(btnClose, e)
            End If
        Else
            ' Any other key goes to Fx.HandleNextTAB with the sender cast to Form.
            Call Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count > 0 Then
            If lsvList.FocusedItem IsNot Nothing Then
                ' Stores the focused item's index and reapplies the current mode so the detail
                ' fields follow the selection.
                m_IndexItem = lsvList.FocusedItem.Index
                Call ActionControls(Me.ActionState)
            End If
        Else
            m_IndexItem = -1
        End If
    End Sub
End Class
