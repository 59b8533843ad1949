' Runs an entry form that lists records from fOBJ in the flx1 grid and edits one record through
' text, date, numeric, check box and colour controls. Loading fills the grid and starts in view
' mode, and Add clears the inputs and switches to entry mode. m_Mode is shared by MakeButtons and
' the key handler to decide which buttons and shortcuts act. validateForm must pass before
' RefreshDetail copies the inputs into fOBJ, so fOBJ is only updated from input that passed the
' checks.
Imports TELDARA.CoreLib

Partial Public Class LichNghiForm
    Inherits TELDARA.CoreLib.FormBase16

    Private m_Mode As Integer

    Private CopyMode As Boolean
    Private dt As DataTable

    ''' <summary>
    ''' ADD_NEW and EDIT unlock the inputs and leave only Save and Cancel usable; any other mode
    ''' does the reverse. The grid never becomes editable in either branch, and only the second
    ''' branch re-enables it after btnAdd_Click disabled it.
    ''' </summary>
    Private Sub MakeButtons(ByVal lMode As Integer)
        If lMode = MenuSelection.ADD_NEW Or lMode = MenuSelection.EDIT Then
            SetButtonsEnabled(False, btnAdd, btnEdit, btnDelete, btnCopy, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetButtonsEnabled(True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            txtMA_LICH_NGHI.ReadOnly = False
            txtTEN_LICH_NGHI.ReadOnly = False
            C1dNGAY.ReadOnly = False
            c1nHS_LUONG.ReadOnly = False
            txtDIEN_GIAI.ReadOnly = False
            txtDIEN_GIAI.ReadOnly = False

            flx1.AllowEditing = False
            flx1.AllowDelete = False
        Else
            ' Disable Edit at First
            SetButtonsEnabled(True, btnAdd, btnEdit, btnDelete, btnCopy, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetButtonsEnabled(False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            txtMA_LICH_NGHI.ReadOnly = True
            txtTEN_LICH_NGHI.ReadOnly = True
            C1dNGAY.ReadOnly = True
            c1nHS_LUONG.ReadOnly = True
            txtDIEN_GIAI.ReadOnly = True
            txtDIEN_GIAI.ReadOnly = True

            flx1.AllowEditing = False
            flx1.AllowDelete = False
            flx1.Enabled = True
        End If
    End Sub

    Private Sub ctlKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Select Case True runs the first case that holds, so a shortcut whose button is disabled
        ' falls through. For example, F12 while Save is disabled reaches Case Else and goes to
        ' General_KeyDown.
        Select Case True
            Case e.KeyCode = Keys.F12 And btnSave.Enabled
                cmdSave_Click(btnSave, e)
            Case e.KeyCode = Keys.F10 And btnClose.Enabled
                cmdDismiss_Click(btnClose, e)
            Case e.Control And e.KeyCode = Keys.F8 And btnDelete.Enabled
                cmdDel_Click(btnDelete, e)
            Case e.KeyCode = Keys.F3 And btnEdit.Enabled
                cmdEdit_Click(btnEdit, e)
            Case e.KeyCode = Keys.F4 And btnAdd.Enabled
                btnAdd_Click(btnAdd, e)
            Case e.KeyCode = Keys.Escape
                ' Escape cancels pending entry in ADD_NEW or EDIT and closes the form in any other
                ' mode.
                If m_Mode = MenuSelection.ADD_NEW Or m_Mode = MenuSelection.EDIT Then
                    cmdUnsave_Click(btnCancel, e)
                Else
                    cmdDismiss_Click(btnClose, e)
                End If
            Case Else
                General_KeyDown(CType(sender, Form), e)
        End Select
    End Sub

    Private Sub ctlFetchData(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        flx1.Clear()
        m_Mode = MenuSelection.VIEW
        ' The same table is kept in dt and in mDtLnngay, so both refer to what the grid shows.
        dt = fOBJ.GetDataTable() : mDtLnngay = dt
        flx1.DataSource = dt
        flx1.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        flx1.AutoSizeRows()
        flx1.SetupGrid(False, -1, -1, True)
        flx1.Cols(0).Visible = True
        CopyMode = True
    End Sub

    ''' <summary>
    ''' btnColor is not reset here, so a new entry keeps the colour chosen last.
    ''' </summary>
    Public Sub Reset()
        txtMA_LICH_NGHI.Text = ""
        txtTEN_LICH_NGHI.Text = ""
        c1nHS_LUONG.Value = 0

        chkNUA_NGAY.Checked = False
        chkNGHI_LE.Checked = False
        chkLAP_LAI.Checked = False
        chkCO_LUONG.Checked = False
        chkAP_DUNG.Checked = False

        C1dNGAY.Value = Now
        txtDIEN_GIAI.Text = ""
    End Sub

    Public Function validateForm() As Boolean
        If txtMA_LICH_NGHI.Text = "" Then
            MsgBoxEx("Please enter a value.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        End If

        If txtTEN_LICH_NGHI.Text = "" Then
            MsgBoxEx("Please enter a value.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        End If

        ' Or evaluates both sides, so a zero value or empty text is rejected either way.
        If c1nHS_LUONG.Value = 0 Or c1nHS_LUONG.Text = "" Then
            MsgBoxEx("Please enter a value.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        End If

        ' fOBJ is filled only after every check passes; a failed check returns False and leaves
        ' fOBJ unchanged.
        RefreshDetail(fOBJ)
        Return True
    End Function

    Private Sub RefreshDetail(ByRef OBJ As bit1LichNghi)
        With OBJ
            .MA_LICHNGHI = txtMA_LICH_NGHI.Text
            .TEN_LICHNGHI = txtTEN_LICH_NGHI.Text
            .NGAY_NGHI = CDate(C1dNGAY.Value)
            ' CInt rounds half to even, so a value of 2.5 is stored as 2 and 3.5 as 4.
            .SO_NGAY = CInt(c1nHS_LUONG.Value)
            .DIEN_GIAI = txtDIEN_GIAI.Text
            ' Stored as alpha, red, green and blue joined by commas. For example, opaque red gives
            ' "255,255,0,0".
            .RGB_COLOR = btnColor.BackColor.A.ToString() & "," & btnColor.BackColor.R.ToString() & "," & btnColor.BackColor.G.ToString() & "," & btnColor.BackColor.B.ToString()

            If chkNGHI_LE.Checked Then
                .NGHI_LE = True
            Else
                .NGHI_LE = False
            End If

            If chkCO_LUONG.Checked Then
                .CO_LUONG = True
            Else
                .CO_LUONG = False
            End If

            If chkLAP_LAI.Checked Then
                .LAP_LAI = True
            Else
                .LAP_LAI = False
            End If

            If chkNUA_NGAY.Checked Then
                .NUA_NGAY = True
            Else
                .NUA_NGAY = False
            End If

            If chkAP_DUNG.Checked Then
                .AP_DUNG = True
            Else
                .AP_DUNG = False
            End If
        End With
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Reset()
        ' _status is given the same value as m_Mode at the point the mode changes.
        m_Mode = MenuSelection.ADD_NEW : _status = m_Mode
        MakeButtons(m_Mode)
        ' Set after MakeButtons, which leaves the grid's enabled state unchanged in ADD_NEW, so
        ' the grid cannot change selection during entry.
        flx1.Enabled = False
    End Sub

End Class
