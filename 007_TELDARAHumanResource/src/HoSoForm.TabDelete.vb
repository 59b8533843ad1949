' Holds the delete, row-check, tab-state and save logic for the tabs of the personnel record form
' (profile, status, family relations, CV and other info). The click handlers branch on the name of
' the tab selected in c1tsqtct and call that tab's load, delete or save routine. m_ID_DT is the
' shared key for the current person: it is taken from grdThongKe or from a fresh insert, and it is
' reset to 0 when no row is available. Code holds the form mode, and SetTabState runs after each
' mode change so grid editing, the panels and the ribbon follow it.
Imports TELDARA.CoreLib

Partial Public Class HoSoForm
    Inherits FormBase16
#Region "Khai bao form cua da"
#End Region

#Region "Khai Bao Bien"
#End Region

#Region "Nut lenh"

    ''' <summary>
    ''' Checks row icode of c1FgridQuanhe: Cot1 and Cot2 must both be non-blank after trimming. Each
    ''' blank column adds its own fragment, so all problems appear in one message; row 3 with both
    ''' blank gives "[DONG]3[COT1_RONG][DONG]3[COT2_RONG]".
    ''' </summary>
    Private Function fcheck_save(ByVal icode As Integer) As Boolean
        Dim ff As Boolean
        Dim lstrMsg As String
        ff = False
        lstrMsg = ""
        If Trim(CStr(c1FgridQuanhe(icode, "Cot1"))) = "" Then
            lstrMsg = lstrMsg & "[DONG]" & icode & "[COT1_RONG]"
        End If
        If Trim(CStr(c1FgridQuanhe(icode, "Cot2"))) = "" Then
            lstrMsg = lstrMsg & "[DONG]" & icode & "[COT2_RONG]"
        End If
        If lstrMsg <> "" Then
            Msg(lstrMsg, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        End If
        ' This point is reached only when both cells are non-blank, so ff becomes True here.
        If Trim(CStr(c1FgridQuanhe(icode, "Cot1"))) <> "" And Trim(CStr(c1FgridQuanhe(icode, "Cot2"))) <> "" Then
            ff = True
        End If
        Return ff
    End Function

#End Region

#Region "Khai bao gia tri khi thay doi form xu ly va tab Xu ly"
    ''' <summary>
    ''' The relations grid allows editing and new rows only in add or edit mode.
    ''' </summary>
    Public Sub SetTabState(ByVal TabpageName As String)
        Select Case TabpageName
            Case c1tpgLylich.Name
                txtHoTen.Focus()
            Case c1tpgTinhTrang.Name
            Case c1tpgQHGD.Name
                If Code = enmFormState.fsAdd Or Code = enmFormState.fsEdit Then
                    c1FgridQuanhe.AllowEditing = True
                    c1FgridQuanhe.AllowAddNew = True
                Else
                    c1FgridQuanhe.AllowEditing = False
                    c1FgridQuanhe.AllowAddNew = False
                End If
            Case c1tpgSoyeu.Name
            Case c1tpgThongtin_khac.Name
        End Select

        If Code = enmFormState.fsAdd Or Code = enmFormState.fsEdit Then
            pnlXuLy.Visible = True
        Else
            pnlXuLy.Visible = False
            ' pnlHoanThanh is hidden only in view mode; in add or edit mode its visibility is left
            ' unchanged.
            pnlHoanThanh.Visible = False
        End If

        SetRibbonState()
    End Sub

#End Region

#Region "Cac ham su kien cho cac nut Xu Ly va cac hinh anh lien quan"
#Region "Xu ly lu do da"

    ''' <summary>
    ''' Enters add mode and reloads the selected tab. On the status tab it switches to the profile
    ''' tab instead of loading anything, and SetTabState then uses whichever tab is now selected.
    ''' </summary>
    Private Sub CmdTiepNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Code = enmFormState.fsAdd
        Select Case c1tsqtct.SelectedTabPage.Name
            Case c1tpgLylich.Name
                c1tpgLylich_Load()
                Setting_Show()
            Case c1tpgTinhTrang.Name
                c1tsqtct.SelectedTabPage = c1tpgLylich
            Case c1tpgQHGD.Name
                c1tpgQHGD_Load()
            Case c1tpgSoyeu.Name
                c1tpgSoyeu_Load()
            Case c1tpgThongtin_khac.Name
                c1tpgThongtin_khac_Load()
        End Select
        SetTabState(c1tsqtct.SelectedTabPage.Name)
    End Sub

    Private Sub CmdChuyenXuLy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only the status tab reads the ID from the current grid row; -1 means no row and Nz turns
        ' an empty cell into 0. Other tabs keep the current m_ID_DT.
        If c1tsqtct.SelectedTabPage Is c1tpgTinhTrang Then
            If grdThongKe.Row = -1 Then
                m_ID_DT = 0
            Else
                m_ID_DT = CInt(Nz(grdThongKe(grdThongKe.Row, "ID_DT"), 0))
            End If
        End If
        ' A zero ID shows the error and leaves the mode unchanged.
        If Not m_ID_DT = 0 Then
            Code = enmFormState.fsEdit
            If c1tsqtct.SelectedTabPage Is c1tpgTinhTrang Then
                c1tsqtct.SelectedTabPage = c1tpgLylich
            End If
            SetTabState(c1tsqtct.SelectedTabPage.Name)
        Else
            Msg("Xảy ra lỗi, vui lòng kiểm tra lại!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End If
    End Sub

#End Region

#Region "tao cac ham cho cac hinh anh...va goi o cac ham luu du lieu"
    ''' <summary>
    ''' Returns silently when no person is selected or the record no longer exists. The grid row is
    ''' removed, the mode is reset and the tab is reloaded only when Delete returns a value of 0 or
    ''' more.
    ''' </summary>
    Public Sub c1tpgLylich_Delete()
        Dim i As Integer

        If m_ID_DT = 0 Then
            Exit Sub
        End If

        If Me.bit2NhanSuHoSo.Exist(m_ID_DT) Then
            If Msg("Bạn có chắc muốn xóa hồ sơ của đối tượng có số thẻ là : " & txtTaiKhoan.Text & "[HOI_XAC_NHAN]", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then
                Exit Sub
            End If
            If Me.bit2NhanSuHoSo.Delete(m_ID_DT) >= 0 Then
                i = grdThongKe.FindRow(m_ID_DT, 1, 1, True)

                ' FindRow gives -1 when the ID is not in the grid, and the grid is then left as it
                ' is.
                If i <> -1 Then
                    grdThongKe.RemoveItem(i)
                End If

                Code = 0
                c1tpgLylich_Load()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes every relation of the person after confirmation, then resets the mode and reloads
    ''' without looking at the delete result.
    ''' </summary>
    Public Sub c1tpgQHGD_Delete()
        If Me.bit2NhanSuQHGD.Exists_ID_DT(m_ID_DT) Then
            If Msg("Bạn có chắc muốn xóa quan hệ của đối tượng có số thẻ là : " & txtSoThe_QHGD.Text & "[HOI]", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
                Me.bit2NhanSuQHGD.Delete_QHGD_ID_DT(m_ID_DT, 0)
                Code = 0
                c1tpgQHGD_Load()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same confirm, delete, reset and reload pattern as the relations tab.
    ''' </summary>
    Public Sub c1tpgSoyeu_Delete()
        If HRM_SoYeu.Exist(m_ID_DT) Then

            If Msg("Bạn có chắc muốn xóa sơ yếu của đối tượng có số thẻ là : " & txtSoThe_SoYeu.Text & "[HOI]", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
                HRM_SoYeu.Delete(m_ID_DT)
                Code = 0
                c1tpgSoyeu_Load()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Unlike the other tabs, there is no existence check here and Code stays as it is.
    ''' </summary>
    Public Sub c1tpgThongtin_khac_Delete()
        If Msg("[XAC_NHAN_XOA]", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
            Me.bit2NhanSuBHXH.Delete(m_ID_DT)
            c1tpgThongtin_khac_Load()
        End If
    End Sub
#End Region
#Region "Khai bao gia tri xu ly khi nhan cac nut xu ly"

    Private Sub cmdXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Select Case c1tsqtct.SelectedTabPage.Name

            Case c1tpgLylich.Name
                c1tpgLylich_Delete()
                ' Rows.Count includes fixed header rows. With 1 fixed row and the last data row
                ' just removed, this gives 1 - 1 = 0, so the ID becomes 0.
                If grdThongKe.Rows.Count - grdThongKe.Rows.Fixed > 0 Then
                    m_ID_DT = CInt(grdThongKe(grdThongKe.Row, "ID_DT"))
                Else
                    m_ID_DT = 0
                End If
            ' Deleting from the status tab does not pick a new ID from the grid.
            Case c1tpgTinhTrang.Name
                c1tpgLylich_Delete()
            Case c1tpgQHGD.Name
                c1tpgQHGD_Delete()
            Case c1tpgSoyeu.Name
                c1tpgSoyeu_Delete()
            Case c1tpgThongtin_khac.Name
                c1tpgThongtin_khac_Delete()
        End Select
    End Sub

#End Region

#Region "Khai bao gia tri xu ly khi nhap nut Luu va cac nut khac thay the Luu du lieu"
    ''' <summary>
    ''' Reads the form fields into the business object and returns False if validation fails. Any
    ''' exception is shown and also gives False. If Code is neither add nor edit, the status update
    ''' still runs and the function returns True.
    ''' </summary>
    Public Function c1tpgLylich_Save() As Boolean
        Try
            LayDuLieuForm()
            If Not KiemTraDuLieu() Then
                Return False
            End If

            Select Case Code
                Case enmFormState.fsAdd
                    Me.bit2NhanSuHoSo.Insert()

                    If txtDuongDanAnh.Text <> "" Then
                        If picHinhAnh.Image IsNot Nothing Then
                            ' The image is stored under the ID that Insert just assigned.
                            LuuHinhAnh(Me.bit2NhanSuHoSo.ID_DT)
                        End If
                    End If

                    ' Keeping the new ID lets later edits and deletes target the inserted record.
                    m_ID_DT = Me.bit2NhanSuHoSo.ID_DT
                    fTen_DT = Me.bit2NhanSuHoSo.Ten_DT
                Case enmFormState.fsEdit
                    ' The ID must be set before Update so that the correct record is changed.
                    Me.bit2NhanSuHoSo.ID_DT = m_ID_DT
                    Me.bit2NhanSuHoSo.Update()

                    If KiemTraHinhAnh(m_FileHinhAnh) Then
                        LuuHinhAnh(m_ID_DT)
                    End If
            End Select

            CapNhatTrangThai(m_ID_DT)

            Return True
        Catch ex As Exception
            Msg(GetErrorMessage(ex), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

            Return False
        End Try
    End Function

#End Region

#End Region
End Class
