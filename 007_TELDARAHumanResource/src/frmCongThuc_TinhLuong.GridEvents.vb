' Handles grid and form events for a two-grid editor: a master grid of formulas and a detail grid
' of formula lines. mCurReport acts as the form mode: 0 blocks all detail editing, and 21 or 31
' allow cancel and lookup by double-click. Moving to another master row copies it into objMaster
' and reloads its detail lines by key. Detail edits record their effect in each row's RowState
' column (2 changed, 0 cleared, -1 new row deleted). Code lookups go through
' objCongThuc.SelectList over mDtMaCTLuong, and CheckDuplicate rejects repeated codes.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.ExcelHelper
Imports C1.Win.C1FlexGrid

Partial Public Class frmCongThuc_TinhLuong
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Mode code compared against 0, 21 and 31 by every handler here; SetFormMode applies it to the
    ''' form.
    ''' </summary>
    Private mCurReport As Integer
    ''' <summary>
    ''' Gate for master selection changes: while False, grdMaster_AfterSelChange returns at once and
    ''' details are not reloaded.
    ''' </summary>
    Private mNewRow As Boolean
    Private objMaster As clsHRM_CongThuc_TinhLuong_Main
    Private objDetail As clsHRM_CongThuc_TinhLuong_Sub
    Private objCongThuc As bit1CongThucTinhLuong
    ''' <summary>
    ''' Table that receives a new empty row when Down is pressed on a valid last detail row.
    ''' </summary>
    Private mDtMaHangHoa As DataTable
    Private mDtMaCTLuong As DataTable

#Region "Events"

    ''' <summary>
    ''' Only acts in mode 21 or 31. After the user confirms, it returns to mode 0, disables Save
    ''' when the detail grid holds data rows, and reloads the current master's detail lines, which
    ''' replaces any unsaved grid edits.
    ''' </summary>
    Private Sub frmCongThuc_TinhLuong_CancelEdit(ByVal e As Object, ByVal i As System.EventArgs)
        If mCurReport = 21 Or mCurReport = 31 Then
            If MsgBoxEx(MSG0002, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then Exit Sub
            mCurReport = 0
            SetFormMode(mCurReport)
            If grdDetail.Rows.Count > grdDetail.Rows.Fixed Then
                btnSave.Enabled = False
            End If
            Load_CongThuc_CT(getKey(objMaster))
        End If
    End Sub
    Private Sub cmdClose_Click(ByVal e As Object, ByVal i As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub frmCongThuc_TinhLuong_HighLightedChanged(ByVal e As Object, ByVal i As System.EventArgs)
        MsgBoxEx(MHighlight, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
    End Sub

    Private Sub grdMaster_AfterSelChange(ByVal e As Object, ByVal i As C1.Win.C1FlexGrid.RangeEventArgs)
        If Not mNewRow Then
            Exit Sub
        End If

        Dim _range As C1.Win.C1FlexGrid.CellRange
        Dim _row As Integer

        ' In mode 21 a master selection change never reloads the detail grid.
        If mCurReport = 21 Then Exit Sub
        If grdMaster.Rows.Count <= grdMaster.Rows.Fixed Then Exit Sub

        _range = i.OldRange
        _row = _range.TopRow
        _range = i.NewRange
        ' Reloads only when the top row actually changes; a move from column 2 to column 4 on row
        ' 3 keeps TopRow 3 and exits here.
        If _row = _range.TopRow Then Exit Sub

        objMaster.LoadFromGrid(grdMaster.Row, grdMaster)
        ShowMasterInfo()
        Load_CongThuc_CT(getKey(objMaster))
    End Sub
    Private Sub GrdDetail_AfterUserAddRow(ByVal e As Object, ByVal i As C1.Win.C1FlexGrid.RangeEventArgs)
        If mCurReport <> 0 Then
            btnSave.Enabled = True
        End If
    End Sub


    Private Sub GrdDetail_KeyDown(ByVal e As Object, ByVal i As System.Windows.Forms.KeyEventArgs)
        Dim r As DataRow
        If mCurReport = 0 Then Exit Sub

        If i.KeyCode = Keys.F8 Then
            ' F8 deletes the current line after confirmation, but only when it has a code.
            If IsDBNull(grdDetail(grdDetail.Row, grdDetail.Cols("sCode").Index)) Then Exit Sub
            If MsgBoxEx("Delete " & grdDetail(grdDetail.Row, grdDetail.Cols("sCode").Index) & " ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Confirm", eDefaultButton.Button1) <> DialogResult.Yes Then Exit Sub
            ' Nz turns a null ID into 0, so a row without a stored ID is hidden and marked -1,
            ' then a blank row is added and selected; a row with an ID is cleared in place and
            ' marked 0.
            If Nz(grdDetail(grdDetail.Row, "ID"), 0) = 0 Then
                grdDetail(grdDetail.Row, "RowState") = -1
                grdDetail.Rows(grdDetail.Row).Visible = False
                grdDetail.Rows.Add()
                grdDetail.Select(grdDetail.Rows.Count - 1, grdDetail.Cols("sCode").Index)
            Else
                grdDetail.Rows(grdDetail.Row).Clear(ClearFlags.All)
                grdDetail(grdDetail.Row, "RowState") = 0
                grdDetail.Select(grdDetail.Row, grdDetail.Cols("sCode").Index)
            End If
        ElseIf i.KeyCode = Keys.Down Then
            If IsDBNull(grdDetail(grdDetail.Row, "sCode")) Then Exit Sub
            ' Down only extends the list from the last grid row, and only when IsValidTrans
            ' returns 1 for that row.
            If grdDetail.Row <> grdDetail.Rows.Count - 1 Then Exit Sub
            r = CType(grdDetail.GetDataRow(grdDetail.Row), DataRow)
            If objDetail.IsValidTrans(r, mDtMaHangHoa, "") <> 1 Then Exit Sub
            mDtMaHangHoa.Rows.Add(mDtMaHangHoa.NewRow())
            grdDetail.Select(grdDetail.Row, grdDetail.Cols("sCode").Index)
        End If
    End Sub
    Private Sub GrdDetail_SetupEditor(ByVal e As Object, ByVal i As C1.Win.C1FlexGrid.RowColEventArgs)
        Dim _colName As String
        If mCurReport = 0 Then Exit Sub
        _colName = grdDetail.Cols(i.Col).Name
        If _colName <> "sCode" Then Exit Sub
        ' Forces typed codes into upper case; other columns keep the editor as it is.
        CType(grdDetail.Editor, TextBox).CharacterCasing = CharacterCasing.Upper
    End Sub
    Private Sub GrdDetail_ValidateEdit(ByVal e As Object, ByVal i As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        Dim _mCol As String
        Dim r As DataRow
        Dim sCode As String

        If mCurReport = 0 Then Exit Sub
        sCode = ""
        _mCol = grdDetail.Cols(i.Col).Name
        If grdDetail.Editor Is Nothing Then Exit Sub

        Select Case _mCol
            Case "sCode"
                ' The row's current fieldName is kept in SysCodeName so a non-empty name survives
                ' the lookup; an empty one is replaced by the fieldName of the chosen entry.
                objDetail.SysCodeName = grdDetail(grdDetail.Row, "fieldName").ToString()
                r = objCongThuc.SelectList(Me, e, mDtMaCTLuong, "MaCTLuong", bit1CongThucTinhLuong.enmLoaiCT.TinhLuong, "MaCT", grdDetail.Editor.Text)
                If r Is Nothing Then
                    ' No matching entry cancels the edit, keeping the editor open.
                    i.Cancel = True
                ElseIf CheckDuplicate(i.Row, i.Col, grdDetail.Editor.Text) = "" Then
                    grdDetail(grdDetail.Row, "sCode") = r("MaCT")
                    If objDetail.SysCodeName <> "" Then
                        grdDetail(grdDetail.Row, "fieldName") = objDetail.SysCodeName
                    Else
                        grdDetail(grdDetail.Row, "fieldName") = r("fieldName")
                    End If
                    grdDetail(i.Row, "RowState") = 2
                End If
            Case "fieldName"
                If grdDetail.Editor.Text = "" Then
                    grdDetail(i.Row, "RowState") = 0
                Else
                    grdDetail(i.Row, "RowState") = 2
                End If
            Case "TVariableName"
                If grdDetail.Editor.Text = "" Then
                    grdDetail(i.Row, "RowState") = 0
                Else
                    grdDetail(i.Row, "RowState") = 2
                End If
        End Select

        ' The duplicate check runs again here so that a duplicate code, which the branch above
        ' left unwritten, also shows a five-second notice and cancels the edit.
        If _mCol = "sCode" Then
            sCode = CheckDuplicate(i.Row, i.Col, grdDetail.Editor.Text)
        End If
        If sCode = "" Then Exit Sub
        ShowNotify("Duplicate code: " & sCode, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        i.Cancel = True
    End Sub
    Private Sub GrdDetail_DoubleClick(ByVal e As Object, ByVal i As System.EventArgs)
        Dim r As DataRow
        ' Double-click opens the lookup with an empty filter. A chosen entry sets the code and
        ' marks the row 2.
        If mCurReport = 21 Or mCurReport = 31 Then
            r = objCongThuc.SelectList(Me, e, mDtMaCTLuong, "MaCTLuong", bit1CongThucTinhLuong.enmLoaiCT.TinhLuong, "MaCT", "")
            If r IsNot Nothing Then
                grdDetail(grdDetail.Row, "sCode") = r("MaCT")
                grdDetail(grdDetail.Row, "RowState") = 2
            Else
                If IsDBNull(grdDetail(grdDetail.Row, "sCode")) Then Exit Sub
                ' When the lookup is dismissed and the code is an empty string, the row's name is
                ' cleared too and it is marked 0.
                If grdDetail(grdDetail.Row, "sCode") = "" Then
                    grdDetail(grdDetail.Row, "sCode") = ""
                    grdDetail(grdDetail.Row, "fieldName") = ""
                    grdDetail(grdDetail.Row, "RowState") = 0
                End If
            End If
        End If
    End Sub
#End Region
End Class
