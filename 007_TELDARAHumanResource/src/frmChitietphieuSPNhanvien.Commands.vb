' Saves a slip made of a header record, tickable group rows in dgMaster and detail rows in
' dgDetail6 that point to a group through ID_NGACH. cmdSave_Click writes them top-down. The header
' goes first so its ID can be given to new groups, then each changed group so its ID can be given
' to new detail rows. dgDetail6_AfterEdit ticks the group of each edited detail row, which is what
' lets the save reach it. dgDetail6_ValidateEdit checks employee and step codes against lookup
' lists before an edit is accepted.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Partial Public Class frmChitietphieuSPNhanvien
    Inherits FormBase16
#Region " Member variables"
    Private _bit2PSSanXuat As bit2PSSanXuat_Class
    Private _bit2PSSanXuat2DT As bit2PSSanXuat2DT_Class
    Private _bit2PSSanXuatSP_DT_Chitiet As bit2PSSanXuatSP_DT_Chitiet_Class
    Private _bit1CongDoan As bit1CongDoan
    Private _NguonLucClass As NguonLucClass
    ''' <summary>
    ''' Detail rows bound to dgDetail6; each carries ID_NGACH, the NGACH_ID of the master row it
    ''' belongs to.
    ''' </summary>
    Private _dtCongDoan As DataTable
    ''' <summary>
    ''' Master rows bound to dgMaster; their CHON flag decides on save whether a group is kept or
    ''' deleted.
    ''' </summary>
    Private _ngachluong As DataTable
    Private _dtNguonLuc As DataTable
    Private _dtListing As DataTable
    ''' <summary>
    ''' Gates txtFind_TextChanged; the search runs only when this is set.
    ''' </summary>
    Private _IsCopy As Boolean

#End Region
#Region " Methods "

    Private Sub cmdSave_Click(ByVal e As Object, ByVal i As System.EventArgs)
        ' Edits still open in either grid are committed into the tables first, otherwise
        ' GetChanges below would miss the value left in an editor.
        dgMaster.FinishEditing()
        dgMaster.BindingContext(_ngachluong).EndCurrentEdit()
        dgDetail6.FinishEditing()
        dgDetail6.BindingContext(_dtCongDoan).EndCurrentEdit()
        Dim _STT As Double = 0
        Dim dtTemp As DataTable = Nothing
        Dim dtNgach As DataTable = Nothing
        Dim rowcount As Integer
        Dim rowIndex As Integer
        Dim lastRow As Integer
        Dim detailIndex As Integer
        Try
            StartWaiting()
            ChitietphieuSP_Get()
            If Not ValidForm() Then
                StopWaiting(False)
                Exit Sub
            End If
            ' FormAction 21 inserts the header, any other action updates it; either way its ID is
            ' read later for new group and detail rows.
            If Me.FormAction = 21 Then
                _bit2PSSanXuat.PT_TINHLUONG = m_PT_TINHLUONG
                _bit2PSSanXuat.Insert()
            Else
                _bit2PSSanXuat.Update()
            End If

            ' Only master rows changed since the last accept are walked; the dtTemp set here is
            ' replaced inside the loop before it is read.
            dtNgach = CType(_ngachluong.GetChanges(), DataTable)
            dtTemp = CType(_dtCongDoan.GetChanges(), DataTable)
            If dtNgach IsNot Nothing Then
                rowcount = dtNgach.Rows.Count - 1
                For rowIndex = 0 To rowcount
                    If Nz(dtNgach.Rows(rowIndex)("CHON"), 0) <> 0 Then
                        ' The filter takes every detail row of this group, changed or not, so the
                        ' group total below sees the whole group.
                        _dtCongDoan.DefaultView.RowFilter = "ID_NGACH = " & Nz(dtNgach.Rows(rowIndex)("NGACH_ID"), 0) & ""
                        dtTemp = CType(_dtCongDoan.DefaultView.ToTable(), DataTable)
                        If dtTemp.Rows.Count > 0 Then
                            ' The group's SoLuong is the largest STT among its detail rows that
                            ' pass the filter in Compute; for example, STT values 1, 2 and 5 give
                            ' 5.
                            _STT = CDbl(dtTemp.Compute("Max(STT)", "STT<257937"))
                        Else
                            _STT = 0
                        End If

                        _bit2PSSanXuat2DT.SetValues(dtNgach.Rows(rowIndex))
                        ' An ID above 0 means the group row already exists; a new group needs a
                        ' non-empty MA_NGACH and is tied to the header through PhieuID.
                        If Nz(dtNgach.Rows(rowIndex)("ID"), 0) > 0 Then
                            _bit2PSSanXuat2DT.SoLuong = _STT
                            _bit2PSSanXuat2DT.Update()
                        ElseIf dtNgach.Rows(rowIndex)("MA_NGACH").ToString() <> "" Then
                            _bit2PSSanXuat2DT.SoLuong = _STT
                            _bit2PSSanXuat2DT.PhieuID = _bit2PSSanXuat.ID
                            _bit2PSSanXuat2DT.Insert()
                        End If

                        lastRow = dtTemp.Rows.Count - 1
                        For detailIndex = 0 To lastRow
                            If Nz(dtTemp.Rows(detailIndex)("CHON"), 0) <> 0 Then
                                _bit2PSSanXuatSP_DT_Chitiet.SetValues(dtTemp.Rows(detailIndex))
                                If Nz(dtTemp.Rows(detailIndex)("ID_CT"), 0) > 0 Then
                                    _bit2PSSanXuatSP_DT_Chitiet.Update()
                                ElseIf dtTemp.Rows(detailIndex)("MA_NHANVIEN").ToString() <> "" Then
                                    ' New detail rows take the ID of the group just written
                                    ' through _bit2PSSanXuat2DT, so the group must be saved before
                                    ' this loop.
                                    _bit2PSSanXuatSP_DT_Chitiet.NgachID = _bit2PSSanXuat2DT.ID
                                    _bit2PSSanXuatSP_DT_Chitiet.PhieuID = _bit2PSSanXuat.ID
                                    _bit2PSSanXuatSP_DT_Chitiet.Insert()
                                End If
                            ElseIf Nz(dtTemp.Rows(detailIndex)("ID_CT"), 0) > 0 Then
                                ' Unticked detail rows are deleted by ID_CT; a row never saved
                                ' is skipped, as Delete(0) would delete the detail saved last.
                                _bit2PSSanXuatSP_DT_Chitiet.Delete(CInt(Nz(dtTemp.Rows(detailIndex)("ID_CT"), 0)))
                            End If
                        Next
                    ElseIf Nz(dtNgach.Rows(rowIndex)("ID"), 0) > 0 Then
                        ' An unticked group that was saved before is deleted; its detail rows are
                        ' not visited.
                        _bit2PSSanXuat2DT.Delete(CInt(Nz(dtNgach.Rows(rowIndex)("ID"), 0)))
                    End If
                Next
            End If

            ShowAlert("Lưu dữ liệu thành công.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Me.DataState = 0
            SetButtonState(Me.FormAction)
            StopWaiting(False)
        Catch ex As Exception
            ' On any error the form state is reset as it is on success, and only the exception
            ' message is logged.
            StopWaiting(False)
            ShowAlert("Lưu dữ liệu không thành công.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Me.DataState = 0
            SetButtonState(Me.FormAction)
            WriteLog(ex.Message, "", "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal e As Object, ByVal i As System.EventArgs)
        ' Table contents are left as they are; only the editing state and buttons are reset.
        Me.DataState = 0
        SetButtonState(Me.FormAction)
    End Sub

    Private Sub cmdClose_Click(ByVal e As Object, ByVal i As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal e As Object, ByVal i As System.EventArgs)

    End Sub

    Private Sub cmdPrint2_Click(ByVal e As Object, ByVal i As System.EventArgs)

    End Sub

    Private Sub txtFind_TextChanged(ByVal e As Object, ByVal i As System.EventArgs)
        Dim result As Object
        ' The search runs only for a copy in FormAction 21 or 31, and only when the grid has rows
        ' beyond its fixed ones.
        If _IsCopy Then
            If (Me.FormAction = 21) Or (Me.FormAction = 31) Then
                If dgDetail6.Rows.Count > dgDetail6.Rows.Fixed Then
                    ' The sender, named e, is called late-bound: its Find is given its own Text,
                    ' and the Success of the result is read the same way.
                    result = e.Find(e.Text)
                    If CBool(result.Success) Then
                        ' On success the grid's current row is selected, starting from its first
                        ' non-fixed column.
                        dgDetail6.Select(dgDetail6.Row, dgDetail6.Cols.Fixed)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A detail row with no group is assigned to the current master row, and that row is ticked. A
    ''' change from 0 to 1 puts the master row into GetChanges, so cmdSave_Click saves this group.
    ''' </summary>
    Private Sub dgDetail6_AfterEdit(ByVal e As Object, ByVal i As RowColEventArgs)
        If Nz(dgDetail6(i.Row, "ID_NGACH"), 0) = 0 Then
            dgDetail6(i.Row, "ID_NGACH") = dgMaster(dgMaster.Row, "NGACH_ID")
        End If
        If Nz(dgMaster(dgMaster.Row, "CHON"), 0) = 0 Then
            dgMaster(dgMaster.Row, "CHON") = 1
        End If
    End Sub

    Private Sub dgDetail6_ValidateEdit(ByVal e As Object, ByVal i As ValidateEditEventArgs)
        ' The sender e is the grid; the column name is upper-cased so the checks below ignore its
        ' case.
        Dim colName As String = CStr(e.Cols(i.Col).Name.ToUpper)
        If colName = "MA_NHANVIEN" Then
            ' A Nothing result from the employee lookup cancels the edit, so the typed code is not
            ' accepted.
            If _NguonLucClass.SelectList(Me, e, _dtNguonLuc, "TEN_NHANVIEN", "ID_NHANVIEN", "MA_NHANVIEN", CType(dgDetail6.Editor, Control).Text, "", "") Is Nothing Then
                i.Cancel = True
            End If
        ElseIf colName = "MA_CONGDOAN" Then
            ' Step codes are checked the same way against _dtListing.
            If _bit1CongDoan.SelectList(Me, e, _dtListing, "TEN_CONGDOAN", "MA_CONGDOAN", CType(dgDetail6.Editor, Control).Text, False) Is Nothing Then
                i.Cancel = True
            End If
        End If
    End Sub
#End Region

End Class
