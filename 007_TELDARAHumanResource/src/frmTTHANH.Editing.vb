' Form code for keeping a list of records with a code and a name, shown in the lvwList grid and
' backed by the shared fOBJ object. Load fills the grid from fOBJ.LoadTable. New and Edit set
' aFlag to 21 or 31 and call PrepareForm to unlock the fields. Save copies the text boxes into
' fOBJ, checks for a duplicate and then inserts or updates. It then reloads the grid and reselects
' the saved row by matching column 2. Cancel goes back to browsing and reselects the row
' remembered in sodong.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Partial Public Class frmTTHANH
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Holds the table last returned by fOBJ.LoadTable. Load, Save and Cancel replace it, and its
    ''' row count decides whether Edit and Cancel act on the grid.
    ''' </summary>
    Private store As DataTable
    ''' <summary>
    ''' Grid index of the row matched when New or Edit was pressed. If no row matched, it keeps its
    ''' earlier value.
    ''' </summary>
    Private sodong As Integer
    Private vClick As Color
    ''' <summary>
    ''' Mode flag: 0 for browsing, 21 for a new record, 31 for editing. Save chooses insert or
    ''' update from it.
    ''' </summary>
    Private aFlag As Integer

    Private Sub PrepareForm(ByVal e As Integer)
        aFlag = e
        ' Mode 21 is set by btnNew and mode 31 by btnEdit. Both unlock the fields and Save/Cancel
        ' and disable the grid, so the selection cannot move mid-entry. Any other value restores
        ' browsing.
        If aFlag = 21 Or aFlag = 31 Then
            EnableControl(Me, False, btnNew, btnEdit, btnDelete, btnClose, Nothing, Nothing, Nothing, Nothing, Nothing)
            EnableControl(Me, True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtName.[ReadOnly] = False
            txtCode.[ReadOnly] = False
            txtCode.Focus()
            If aFlag = 21 Then
                txtCode.Clear()
                txtName.Clear()
            End If
            lvwList.Enabled = False
        Else
            EnableControl(Me, True, btnNew, btnEdit, btnDelete, btnClose, Nothing, Nothing, Nothing, Nothing, Nothing)
            EnableControl(Me, False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtCode.[ReadOnly] = True
            txtName.[ReadOnly] = True
            lvwList.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only the code and name are written, so ID_TINH keeps the value of the record loaded into
    ''' fOBJ, and the edit-mode duplicate check and Update both use it.
    ''' </summary>
    Private Sub PutData2Field(ByRef pTTIN As TinhThanhPhoClass)
        pTTIN.MA_TINH = txtCode.Text
        pTTIN.TEN_TINH = txtName.Text
    End Sub

    Private Sub ChangeColor(ByVal e As Integer)
        ThayMauO(lvwList.Rows(e), vClick)
        ThayFontO(lvwList.Rows(e), Color.FromArgb(&H0, &H0, &H0))
    End Sub

#Region "========== Sự kiện của form =========="

    Private Sub frmTTINHTHANH_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DatTieuDeCot(lvwList, New String() {"", ""})
        store = CType(fOBJ.LoadTable(), DataTable)
        aFlag = 0
        PrepareForm(aFlag)
        ' With an empty table the grid is disabled again after PrepareForm(0) enabled it, so no
        ' row can be selected.
        If store.Rows.Count > 0 Then
            CallFillGridv2(lvwList, store, LayKieuLuoi(11), False, "")
            DinhDangLuoi(lvwList)
            lvwList.Rows(0).Selected = True
        Else
            lvwList.Enabled = False
        End If
    End Sub

    Private Sub btnThem_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        aFlag = 21
        PrepareForm(aFlag)
        ' The fields are already cleared by PrepareForm(21); this loop only marks the row for the
        ' current fOBJ.
        For i As Integer = 0 To lvwList.Rows.Count - 1
            ' Column 2 of the bound row is compared with fOBJ.ID_TINH. sodong keeps the matching
            ' index so Cancel can reselect that row. CInt throws if the column is not numeric.
            If CInt(CType(lvwList.Rows(i).DataSource, DataRowView).Item(2).ToString()) = fOBJ.ID_TINH Then
                ThayMauO(lvwList.Rows(i), Color.FromArgb(0, 33, 99))
                ThayFontO(lvwList.Rows(i), Color.FromArgb(255, 255, 255))
                sodong = i
            End If
        Next
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnLamMoi_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        If tvw IsNot Nothing Then LamMoiDanhMuc(tvw)
    End Sub

    Private Sub btnSua_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        ' With no rows, Edit does nothing. The text boxes are filled before PrepareForm(31), which
        ' unlocks them without clearing them.
        If store.Rows.Count > 0 Then
            aFlag = 31
            txtCode.Text = fOBJ.MA_TINH
            txtName.Text = fOBJ.TEN_TINH
            For i As Integer = 0 To lvwList.Rows.Count - 1
                If CInt(CType(lvwList.Rows(i).DataSource, DataRowView).Item(2).ToString()) = fOBJ.ID_TINH Then
                    ThayMauO(lvwList.Rows(i), Color.FromArgb(0, 33, 99))
                    ThayFontO(lvwList.Rows(i), Color.FromArgb(255, 255, 255))
                    sodong = i
                End If
            Next
            PrepareForm(aFlag)
        End If
    End Sub

    Private Sub btnGhi_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim vitri As Integer
        ' An empty code stops Save before anything is copied into fOBJ.
        If txtCode.Text = "" Then
            ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        PutData2Field(fOBJ)
        If aFlag = 21 Then
            If fOBJ.Exist(fOBJ.MA_TINH) Then
                ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If
            fOBJ.Insert()
            vitri = CInt(LayGiaTri("", False))
        ElseIf aFlag = 31 Then
            ' Unlike the insert check, the current ID_TINH is passed along with the code.
            If fOBJ.Exist(fOBJ.MA_TINH, fOBJ.ID_TINH) Then
                ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If
            fOBJ.Update()
            ' vitri is the value matched against column 2 after the reload. For example, if vitri
            ' is 7, the row whose column 2 reads "7" is selected and shown. If no row matches,
            ' nothing is selected and DinhDangLuoi is not called.
            vitri = fOBJ.ID_TINH
        End If
        ' The grid is cleared and refilled from a fresh load, so the inserted or changed row
        ' appears. aFlag is reset before the search so PrepareForm re-enables the grid.
        XoaLuoi(lvwList.Rows)
        store = CType(fOBJ.LoadTable(), DataTable)
        CallFillGridv2(lvwList, store, LayKieuLuoi(11), False, "")
        aFlag = 0
        PrepareForm(aFlag)
        DKClick = True
        For i As Integer = 0 To lvwList.Rows.Count - 1
            If CInt(CType(lvwList.Rows(i).DataSource, DataRowView).Item(2).ToString()) = vitri Then
                DinhDangLuoi(lvwList)
                lvwList.Rows(i).Selected = True
                HienThiDong(lvwList.Rows(i), True)
                Exit For
            End If
        Next
        ' tvw may be Nothing, in which case no refresh is attempted.
        If tvw IsNot Nothing Then LamMoiChuyen(tvw, True)
    End Sub

    Private Sub btnKhongLuu_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        aFlag = 0
        PrepareForm(aFlag)
        DKClick = True
        If store.Rows.Count > 0 Then
            ' sodong is selected both before and after the reload, because XoaLuoi clears the rows
            ' that the first selection touched.
            lvwList.Rows(sodong).Selected = True
            XoaLuoi(lvwList.Rows)
            store = CType(fOBJ.LoadTable(), DataTable)
            CallFillGridv2(lvwList, store, LayKieuLuoi(11), False, "")
            DinhDangLuoi(lvwList)
            lvwList.Rows(sodong).Selected = True
            HienThiDong(lvwList.Rows(sodong), True)
            ' fOBJ is not written by Cancel, so the text boxes show the object's values as they
            ' were before editing began.
            txtCode.Text = fOBJ.MA_TINH
            txtName.Text = fOBJ.TEN_TINH
        Else
            lvwList.Enabled = False
        End If
    End Sub
#End Region

End Class
