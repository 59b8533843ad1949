' Shows the table that m_bit2PSSanXuat.LoadTable returns for the date range in c1dTU_NGAY to
' c1dDEN_NGAY and the method m_PT_TINHLUONG in the c1gPSTH grid, and lets the user add, open, copy
' or delete records. The toolbar buttons, double-click and function keys open either
' frmChitietphieuSPTrungbinh (m_PT_TINHLUONG = 1) or frmChitietphieuSPNhanvien (any other value),
' owned by this form. Init_Final checks permissions, settles m_PT_TINHLUONG, sets the default
' dates, loads once and sets ActionState to 14. The next Activated then reloads and selects a row.
' After the first load, leaving either date control reloads the grid.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Public Class frmDanhsachphieuSP
    Inherits FormBase16

    ''' <summary>
    ''' Passed to LoadTable and to every detail form opened here. A value of 1 picks
    ''' frmChitietphieuSPTrungbinh, and 0 or any other value picks frmChitietphieuSPNhanvien.
    ''' </summary>
    Public m_PT_TINHLUONG As Integer = 0
    Public m_MA_LOAI_CT As String
    Public m_FormType As String = ""

    Private m_ChungTu As New ChungTuClass
    Private m_IsCopying As Boolean = True

    Private dt As DataTable

    Private m_bit2PSSanXuat As New bit2PSSanXuat_Class
    Private m_bit2PSSanXuatDT As New bit2PSSanXuat2DT_Class
    Private m_bit2PSSanXuatSP As New bit2PSSanXuat2SP_Class
    Private TABLE_NAME_SX As DataTable
    ''' <summary>
    ''' Stays False until the first LoadData finishes, and drops to False again while a load runs.
    ''' The date Validated handlers check it, so they do nothing before the initial load.
    ''' </summary>
    Private m_AutoLoaded As Boolean

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#Region "Methods"
    ''' <summary>
    ''' States 21 and 31 are the values this form gives detail forms for add and edit. In those
    ''' states the add, edit, delete and print buttons are hidden, and in every other state they are
    ''' shown.
    ''' </summary>
    Private Sub SetFormState(ByVal _action As Integer)
        ActionState = _action
        If ActionState = 21 Or ActionState = 31 Then
            SetControlsVisible(False, btnAdd, btnEdit, btnDelete, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            SetControlsVisible(True, btnAdd, btnEdit, btnDelete, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Public Sub LoadData()
        m_AutoLoaded = False
        TABLE_NAME_SX = m_bit2PSSanXuat.LoadTable(CDate(c1dTU_NGAY.Value), CDate(c1dDEN_NGAY.Value), m_PT_TINHLUONG)

        c1gPSTH.DataSource = TABLE_NAME_SX
        ' Uses the captions saved by BackupCaption in Init_Final, which runs before the first
        ' LoadData.
        c1gPSTH.RestoreCaption(Nothing, AutoSizeModeEnum.AllCells)
        m_AutoLoaded = True
    End Sub
    Public Sub showDetailForm(ByVal _action As Integer)

    End Sub
#End Region
#Region "Form Events"

    Private Sub Me_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Init_Final sets 14 after its own load, so the first activation after that reloads once
        ' and resets the state to 0. Later activations do not reload unless ActionState is set to
        ' 14 again.
        If ActionState = 14 Then
            LoadData()
            ' Rows.Fixed counts header rows, so a row is selected only when at least one data row
            ' exists.
            If c1gPSTH.Rows.Count > c1gPSTH.Rows.Fixed Then
                Fx.C1Grid_OnSelect(c1gPSTH, False, -1, -1, True)
            End If
            ActionState = 0
        End If
    End Sub

    Private Sub myKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then

        ElseIf e.KeyCode = Keys.F2 Then
            If btnPrint.Visible AndAlso btnPrint.Enabled Then
                btnPrint_Click(btnPrint, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If btnEdit.Visible AndAlso btnEdit.Enabled Then
                btnEdit_Click(btnEdit, e)
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If btnAdd.Visible AndAlso btnAdd.Enabled Then
                btnAdd_Click(btnAdd, e)
            End If
        ElseIf e.KeyCode = Keys.F5 Then

        ElseIf e.KeyCode = Keys.F6 Then
            Fx.Alert("Phím F6: " & App.Message_NoPermition, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F7 Then

        ElseIf e.Control And e.KeyCode = Keys.F8 Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then
                btnDelete_Click(btnDelete, e)
            End If
        ElseIf e.KeyCode = Keys.F10 Then
            Fx.Alert("Phím F10: " & App.Message_NoPermition, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F11 Then
            If Me.WindowState = FormWindowState.Normal Then Me.WindowState = FormWindowState.Maximized Else Me.WindowState = FormWindowState.Normal
        ElseIf e.KeyCode = Keys.F12 Then

        ElseIf e.KeyCode = Keys.Escape Then
            If btnClose.Visible AndAlso btnClose.Enabled Then
                btnClose_Click(btnClose, e)
            End If
        Else
            Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing asks for confirmation only in add or edit state (21 or 31). Answering No cancels
        ' the close.
        If ActionState = 21 Or ActionState = 31 Then
            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If

    End Sub
#End Region
#Region "Toolbar buttons Events"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' With no data rows there is no current row to read ID_PS from.
        If c1gPSTH.Rows.Count <= c1gPSTH.Rows.Fixed Then Exit Sub

        ' Edit opens the detail form in state 31 with the current row's ID_PS.
        If Me.m_PT_TINHLUONG = 1 Then
            Dim F As New frmChitietphieuSPTrungbinh
            F.ActionState = 31
            F.m_PT_TINHLUONG = m_PT_TINHLUONG
            F.m_ID_PS = CInt(DataHelper.GetValue(c1gPSTH.Item(c1gPSTH.Row, "ID_PS"), 0))
            F.Show(Me)

        Else
            Dim F As New frmChitietphieuSPNhanvien
            F.ActionState = 31
            F.m_PT_TINHLUONG = m_PT_TINHLUONG
            F.m_ID_PS = CInt(DataHelper.GetValue(c1gPSTH.Item(c1gPSTH.Row, "ID_PS"), 0))
            F.Show(Me)
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If c1gPSTH.Rows.Count <= c1gPSTH.Rows.Fixed Then Exit Sub
        Try
            If Fx.ThongBao("Bạn có muốn xóa phiếu này", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Xác nhận", eDefaultButton.Button1) = DialogResult.Yes Then
                ' ID_PS is converted directly with CInt here, so a missing or non-numeric value
                ' throws. That exception, like one from Delete itself, lands in the Catch block.
                m_bit2PSSanXuat.Delete(CInt(c1gPSTH.Item(c1gPSTH.Row, "ID_PS")))
                ' The row is removed from the grid only after Delete returns, which keeps the grid
                ' in step without a reload.
                c1gPSTH.Rows.Remove(c1gPSTH.Row)
                Fx.Alert("Đã xóa phiếu.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
        Catch ex As Exception
            ' Any failure, whether in the conversion, in Delete or in removing the row, gets this
            ' same message, and the full exception text is written to the log file.
            Fx.Alert("Chưa chọn dữ liệu hoăc chưa đủ quyền xóa phiếu này.! Vui lòng chọn đúng nhân dữ liệu hoặc xem lại phân quyền xóa", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogHelper.SaveToFile(ex.ToString(), "", "")
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

    End Sub

    ''' <summary>
    ''' Add needs no selected row, so the detail form opens in state 21 with no ID_PS.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If m_PT_TINHLUONG = 1 Then
            Dim f As New frmChitietphieuSPTrungbinh
            f.ActionState = 21
            f.m_PT_TINHLUONG = m_PT_TINHLUONG
            f.Show(Me)
        Else
            Dim f As New frmChitietphieuSPNhanvien
            f.ActionState = 21
            f.m_PT_TINHLUONG = m_PT_TINHLUONG
            f.Show(Me)
        End If

    End Sub

    ''' <summary>
    ''' Copy opens the current row in state 0, exactly as a double-click on the grid does.
    ''' </summary>
    Private Sub Duplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicate.Click
        If c1gPSTH.Rows.Count <= c1gPSTH.Rows.Fixed Then Exit Sub
        If m_PT_TINHLUONG = 1 Then
            Dim f As New frmChitietphieuSPTrungbinh
            f.ActionState = 0
            f.m_PT_TINHLUONG = m_PT_TINHLUONG
            f.m_ID_PS = CInt(DataHelper.GetValue(c1gPSTH.Item(c1gPSTH.Row, "ID_PS"), 0))
            f.Show(Me)
        Else
            Dim f As New frmChitietphieuSPNhanvien
            f.ActionState = 0
            f.m_PT_TINHLUONG = m_PT_TINHLUONG
            f.m_ID_PS = CInt(DataHelper.GetValue(c1gPSTH.Item(c1gPSTH.Row, "ID_PS"), 0))
            f.Show(Me)
        End If
    End Sub

    Private Sub c1gPSTH_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1gPSTH.DoubleClick
        If c1gPSTH.Rows.Count <= c1gPSTH.Rows.Fixed Then Exit Sub
        If m_PT_TINHLUONG = 1 Then
            Dim f As New frmChitietphieuSPTrungbinh
            f.ActionState = 0
            f.m_PT_TINHLUONG = m_PT_TINHLUONG
            f.m_ID_PS = CInt(DataHelper.GetValue(c1gPSTH.Item(c1gPSTH.Row, "ID_PS"), 0))
            f.Show(Me)
        Else
            Dim f As New frmChitietphieuSPNhanvien
            f.ActionState = 0
            f.m_PT_TINHLUONG = m_PT_TINHLUONG
            f.m_ID_PS = CInt(DataHelper.GetValue(c1gPSTH.Item(c1gPSTH.Row, "ID_PS"), 0))
            f.Show(Me)
        End If
    End Sub

#End Region

    Private Sub chkLocNhanh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLocNhanh.CheckedChanged
        ' Shows or hides the grid's quick filter row to match the checkbox.
        c1gPSTH.FilterRow = CBool(chkLocNhanh.Checked)
    End Sub

    ''' <summary>
    ''' Reloads and reselects only after the first load has finished.
    ''' </summary>
    Private Sub c1dTU_NGAY_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1dTU_NGAY.Validated
        If m_AutoLoaded = True Then
            LoadData()
            If c1gPSTH.Rows.Count > c1gPSTH.Rows.Fixed Then
                Fx.C1Grid_OnSelect(c1gPSTH, False, -1, -1, True)
            End If
        End If
    End Sub

    Private Sub c1dDEN_NGAY_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1dDEN_NGAY.Validated
        If m_AutoLoaded = True Then
            LoadData()
            If c1gPSTH.Rows.Count > c1gPSTH.Rows.Fixed Then
                Fx.C1Grid_OnSelect(c1gPSTH, False, -1, -1, True)
            End If
        End If
    End Sub

#Region "FormEvents"

    Private Sub Init_Final(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' When SetPermission returns False, the form shows the message and closes before any data
        ' is loaded.
        If Not SetPermission(Me, btnAdd, btnEdit, btnDelete, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing) Then
            Fx.ThongBao(App.Message_NoPermition, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Me.Close()
            Exit Sub
        End If

        ' When DataHelper.IsEmpty reports the current value as empty, a PT_TINHLUONG entry in
        ' Parameters replaces it, if one exists. A value set by the caller before showing the form
        ' otherwise stays.
        If DataHelper.IsEmpty(New Nullable(Of Integer)(m_PT_TINHLUONG)) Then
            If Parameters("PT_TINHLUONG") IsNot Nothing Then
                m_PT_TINHLUONG = CInt(Parameters("PT_TINHLUONG"))
            End If
        End If

        ' Captions are saved before the first LoadData so that RestoreCaption can reapply them
        ' after each DataSource change.
        c1gPSTH.BackupCaption()
        Fx.SetDateDefault(c1dTU_NGAY, c1dDEN_NGAY)
        LoadData()
        ' Setting 14 makes the next Activated reload the grid and select a row.
        ActionState = 14
    End Sub
#End Region

End Class
