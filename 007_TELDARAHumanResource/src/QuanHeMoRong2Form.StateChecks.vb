' Runs a form that edits rows of dtTree in the grid c1gDanhSach. FormStatus decides the mode: the
' values 21 and 31 unlock the grid, lock the selectors and swap the visible buttons, and any other
' value does the reverse. Before rows are accepted, KiemTraDuLieu walks every row of dtTree and
' gathers all problems into one message. The flag bChangeSelectNode stays off while the form
' loads, so that changing cboDonVi does not react to values set during setup.
#Region "Imports"
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Report.Common
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
#End Region

Partial Public Class QuanHeMoRong2Form
    Inherits FormBase16

#Region "Properties"
    ''' <summary>
    ''' Gate for cboDonVi_SelectedValueChanged. While it is False, value changes raised during
    ''' loading are ignored.
    ''' </summary>
    Dim bChangeSelectNode As Boolean
    ''' <summary>
    ''' Table whose non-deleted rows KiemTraDuLieu checks and, for added rows, fills in.
    ''' </summary>
    Dim dtTree As DataTable
#End Region
#Region "Button"
    ''' <summary>
    ''' Me.Close raises FormClosing, so while FormStatus is 21 or 31 the user is still asked to
    ''' confirm.
    ''' </summary>
    Private Sub btnDong_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '=====================================================
        Me.Close()
        '=====================================================
    End Sub
#End Region
#Region "Other"
    ''' <summary>
    ''' Stores iStatus in FormStatus, then sets controls and buttons for the two modes, so calls
    ''' must pass the status the form should move to.
    ''' </summary>
    Private Sub CapNhatTrangThai(ByVal iStatus As Integer)
        '=====================================================
        FormStatus = iStatus
        If FormStatus = 21 Or FormStatus = 31 Then
            cboLoai.Enabled = False
            cboDonVi.Enabled = False
            tvDanhMuc.Enabled = False
            c1gDanhSach.AllowEditing = True
            c1gDanhSach.AllowAddNew = True
            c1gDanhSach.Focus()
            ' Places the cursor on the current row, two columns past the fixed columns.
            c1gDanhSach.Select(c1gDanhSach.Row, c1gDanhSach.Cols.Fixed + 2)
            HienThiNut(Me, False, btnThem, btnXoa, btnSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            HienThiNut(Me, True, btnLuu, btnKhongLuu, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            cboLoai.Enabled = True
            cboDonVi.Enabled = True
            tvDanhMuc.Enabled = True
            c1gDanhSach.AllowEditing = False
            c1gDanhSach.AllowAddNew = False
            ' Passes bsDanhSach to HuyThayDoi whenever the form leaves status 21 or 31.
            HuyThayDoi(bsDanhSach)
            HienThiNut(Me, True, btnThem, btnXoa, btnSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            HienThiNut(Me, False, btnLuu, btnKhongLuu, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
        '=====================================================
    End Sub
    ''' <summary>
    ''' Returns True only if no row raises a problem. Otherwise it shows every problem in one
    ''' ThongBao call and returns False.
    ''' </summary>
    Private Function KiemTraDuLieu() As Boolean
        '=====================================================
        Dim bResult As Boolean, arrHeader As New ArrayList
        Dim iCol As Integer, X As Integer, LogHeader As String
        Dim strHeader As String
        '=====================================================

        For X = 0 To dtTree.Rows.Count - 1
            ' Deleted rows are skipped, because reading their fields would throw.
            If dtTree.Rows(X).RowState <> DataRowState.Deleted Then
                strHeader = ""
                If dtTree.Rows(X).RowState = DataRowState.Added Then
                    ' Added rows get m_ID_DT written into them even when validation later fails,
                    ' so the table is changed either way.
                    dtTree.Rows(X)(GetText(336140)) = m_ID_DT
                End If
                If Not IsDBNull(m_ID_DT) Then
                    If Not IsDBNull(dtTree.Rows(X)(GetText(336174))) Then
                        ' The values are compared as trimmed strings, so " 5" and "5" count as
                        ' equal.
                        If Trim(CStr(m_ID_DT)) = Trim(CStr(dtTree.Rows(X)(GetText(336174)))) Then
                            strHeader = GetText(542104) & CStr(X + 1) & GetText(542124)
                            arrHeader.Add(strHeader)
                        End If
                    End If
                End If
                If Not IsDBNull(dtTree.Rows(X)(GetText(336156))) Then
                    If Not IsDBNull(dtTree.Rows(X)(GetText(336190))) Then
                        ' Flags a row whose two columns hold the same trimmed value. For example,
                        ' index 0 with "A" and " A" gives a message that names row 1.
                        If Trim(CStr(dtTree.Rows(X)(GetText(336156)))) = Trim(CStr(dtTree.Rows(X)(GetText(336190)))) Then
                            strHeader = GetText(542104) & CStr(X + 1) & GetText(542230)
                            arrHeader.Add(strHeader)
                        End If
                    End If
                End If
                ' Each of the three required columns is checked on its own, so one row can add up
                ' to three messages that name the column caption.
                If IsDBNull(dtTree.Rows(X)(GetText(336174))) Then
                    strHeader = GetText(533152) & CStr(X + 1) & GetText(533170) & dtTree.Columns(GetText(336174)).Caption & GetText(542366)
                    arrHeader.Add(strHeader)
                End If
                If IsDBNull(dtTree.Rows(X)(GetText(336156))) Then
                    strHeader = GetText(533152) & CStr(X + 1) & GetText(533170) & dtTree.Columns(GetText(336156)).Caption & GetText(542448)
                    arrHeader.Add(strHeader)
                End If
                If IsDBNull(dtTree.Rows(X)(GetText(336190))) Then
                    strHeader = GetText(533152) & CStr(X + 1) & GetText(533170) & dtTree.Columns(GetText(336190)).Caption & GetText(542552)
                    arrHeader.Add(strHeader)
                End If
            End If
        Next

        If arrHeader.Count > 0 Then
            iCol = 0
            LogHeader = ""
            ' Puts the separator text before each message, the first included, so the list begins
            ' with the separator after the heading text.
            For iCol = 0 To arrHeader.Count - 1
                LogHeader = LogHeader & GetText(533278) & arrHeader(iCol).ToString()
            Next
            ThongBao(GetText(43000) & LogHeader, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            bResult = False
        Else
            bResult = True
        End If

        '=====================================================
        Return bResult
        '=====================================================
    End Function
    Private Sub QuanHeMoRong2Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '=====================================================
        PhanQuyen(Me, Me, btnThem, btnXoa, btnLuu, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' Off while the tree and grid are formatted and LoadDonVi runs, then turned on so that
        ' later user changes reload data.
        bChangeSelectNode = False
        DinhDang(tvDanhMuc)
        DinhDang(c1gDanhSach)
        LoadDonVi()
        bChangeSelectNode = True
        '=====================================================
    End Sub
    Private Sub QuanHeMoRong2Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        '=====================================================
        If e.KeyCode = Keys.F12 And btnLuu.Visible Then
            btnLuu_Click(btnLuu, e)
        ElseIf e.KeyCode = Keys.F10 And btnDong.Visible Then
            btnDong_Click(btnDong, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And btnXoa.Visible Then
            btnXoa_Click(btnXoa, e)
        ElseIf e.KeyCode = Keys.F3 And btnThem.Visible Then
            btnThem_Click(btnThem, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels only when no grid cell editor is open, so the first Escape press ends
            ' cell editing instead of throwing the changes away.
            If FormStatus = 21 Or FormStatus = 31 Then
                If c1gDanhSach.Editor Is Nothing Then btnKhongLuu_Click(btnKhongLuu, e)
            Else
                btnDong_Click(btnDong, e)
            End If
        End If
        '=====================================================
    End Sub
    Private Sub QuanHeMoRong2Form_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        '=====================================================
        If Asc(e.KeyChar) = 27 Then
            ' Character 27 is Escape. With status 0 it closes the form; with any status other than
            ' 0, 21 or 31 it does nothing.
            If FormStatus = 31 Or FormStatus = 21 Then
                btnKhongLuu_Click(btnKhongLuu, e)
            ElseIf FormStatus = 0 Then
                btnDong_Click(btnDong, e)
            End If
        End If
        '=====================================================
    End Sub
    Private Sub cboDonVi_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '=====================================================
        If bChangeSelectNode Then
            ' Reloads through LoadBoPhan only when KiemTraLuuDuLieu allows it. Otherwise it shows
            ' a 5-second notice and puts back the value held in cboDonVi.Tag.
            If KiemTraLuuDuLieu() Then
                LoadBoPhan()
            Else
                ThongBaoNhanh(GetText(461618), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                ' Setting SelectedValue raises this handler again while the flag is still on.
                cboDonVi.SelectedValue = cboDonVi.Tag
            End If
        End If
        '=====================================================
    End Sub
    ''' <summary>
    ''' Each node selection reloads the grid through c1gDanhSach_Load.
    ''' </summary>
    Private Sub tvDanhMuc_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs)
        '=====================================================
        c1gDanhSach_Load()
        '=====================================================
    End Sub
#End Region
#Region "Grid"
    ''' <summary>
    ''' Runs CapNhatDong on every selection change in the grid.
    ''' </summary>
    Private Sub c1gDanhSach_AfterSelChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        '=====================================================
        CapNhatDong()
        '=====================================================
    End Sub
    Private Sub DanhSach_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        '=====================================================

        '=====================================================
    End Sub
#End Region
#Region "DontKnow"
    Private Sub QuanHeMoRong2Form_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        '=====================================================
        If (FormStatus = 21 Or FormStatus = 31) Then
            ' Answering No sets e.Cancel, so the form stays open with its pending edits. Any other
            ' answer lets it close.
            If ThongBao(MsgXacNhanThoat(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.No Then e.Cancel = True
        End If
        '=====================================================
    End Sub
#End Region
End Class
