' Shows a master/detail view: choosing a row in grNhanVien loads the bhsQuaTrinhTamUng records for
' that row's IDTT into fg, padded with blank rows whose STT is 0. m_ID_DT (the chosen IDTT) and
' fLAN (the chosen record's STT) carry the selection from the grid handlers to menuDelete_Click.
' The m_NhanVienLoaded and m_TamUngLoaded flags make the handlers skip events fired while a grid
' is being filled. After a delete, fg is reloaded the same way and the menu state is reset.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhTamUngForm
    Inherits FormBase16

    Private m_dtTamUng As DataTable

#Region "Function"
    ''' <summary>
    ''' Appends blank rows to the table itself, marked with STT 0, which the other handlers treat as
    ''' empty. The loop runs from Count to Count + 15 inclusive, so it always adds 16 rows: a 3-row
    ''' result ends with 19 rows.
    ''' </summary>
    Private Sub LoadData(ByVal m_Result As DataTable)
        Dim dr As DataRow
        Dim _row As Integer = m_Result.Rows.Count
        Dim _MaxRow As Integer = m_Result.Rows.Count + 15
        While _row <= _MaxRow
            dr = m_Result.NewRow
            dr("STT") = 0
            m_Result.Rows.Add(dr)
            _row += 1
        End While
    End Sub

    ''' <summary>
    ''' Counts fg rows with a nonzero STT, which excludes the padding rows. Counting starts at row
    ''' 1, so this assumes fg has one fixed row.
    ''' </summary>
    Private Function CurrentSTT() As Int32
        Dim _row, _ID As Int32
        _ID = 0
        For _row = 1 To Me.fg.Rows.Count - 1
            If Not WeKnow.SafeCell_Int32(Me.fg(_row, "STT")) = 0 Then _ID += 1
        Next
        Return _ID
    End Function

#End Region

#Region "Event"

    ''' <summary>
    ''' Switches between two groups of controls: ceFind, tbCode and fg take the given value, while
    ''' tbName and bTim take its opposite.
    ''' </summary>
    Private Sub EnableKey(ByVal e As Boolean)
        Me.ceFind.Enabled = e
        Me.tbCode.Enabled = e
        Me.tbName.Enabled = Not e
        Me.bTim.Enabled = Not e
        fg.Enabled = e
    End Sub

    Private Sub fgDanhSach_AfterRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        Dim _dt As DataTable
        If Not Me.m_NhanVienLoaded Then Exit Sub
        Me.lstTU = New bit2QTrTamUng
        _dt = New DataTable
        ' Cleared first so that fg_AfterRowColChange ignores the selection changes fired while fg
        ' is being rebound. It is set again at the end.
        Me.m_TamUngLoaded = False
        ' If the current row is a fixed row, neither branch runs and the previous m_ID_DT is
        ' queried again.
        If Me.grNhanVien.Row >= Me.grNhanVien.Rows.Fixed And Me.grNhanVien(Me.grNhanVien.Row, "IDTT") <> 0 Then
            Me.m_ID_DT = WeKnow.SafeCell_Int32(Me.grNhanVien(Me.grNhanVien.Row, "IDTT"))
            Me.lblLienKet.Text = CStr(Me.grNhanVien(Me.grNhanVien.Row, "Name"))
        ElseIf Me.grNhanVien.Row >= Me.grNhanVien.Rows.Fixed And Me.grNhanVien(Me.grNhanVien.Row, "IDTT") = 0 Then
            Me.m_ID_DT = 0
            Me.lblLienKet.Text = ""
        End If
        _dt = CType(WeKnow.ExecuteQuery("SELECT * FROM bhsQuaTrinhTamUng WHERE IDTT = " & Me.m_ID_DT, False), DataTable)
        Me.LoadData(_dt)
        Me.fg.DataSource = _dt
        Me.fg.AutoSizeCols(Nothing, AutoSizeModeEnum.AllCells)
        ' Row 1 always exists because LoadData pads even an empty result. A nonzero STT there
        ' means records exist, so all menu items are enabled. With no records, only the first item
        ' is enabled, and only when a person is selected.
        If Me.fg(1, "STT") <> 0 Then
            Me.fLAN = WeKnow.SafeCell_Int32(Me.fg(1, "STT"))
            Me.SetMenuState(True, True, True)
        Else
            Me.fLAN = 0
            If Me.m_ID_DT <> 0 Then
                Me.SetMenuState(True, False, False)
            Else
                Me.SetMenuState(False, False, False)
            End If
        End If
        Me.m_TamUngLoaded = True
        Me.fg.Select(Me.fg.Rows.Fixed, -1)
        Me.fg.AllowEditing = False
    End Sub

    Private Sub fgDanhSach_BeforeRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        If Not Me.m_NhanVienLoaded Then Exit Sub
        ' Only a change to a different row below the first row past the fixed rows is checked. The
        ' move is cancelled if the target row has IDTT 0.
        If e.OldRange.TopRow = e.NewRange.TopRow Or e.NewRange.TopRow <= Me.grNhanVien.Rows.Fixed Then Exit Sub
        If Me.grNhanVien(e.NewRange.TopRow, "IDTT") = 0 Then
            Me.grNhanVien.Rows(e.NewRange.TopRow - 1).Selected = False
            e.Cancel = True
        End If
    End Sub

    Private Sub fg_AfterRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        If Not Me.m_TamUngLoaded Then Exit Sub
        Me.lstTU = New bit2QTrTamUng
        If Me.fg.Row > -1 And Me.fg.Row < Me.fg.Rows.Count Then
            ' A padding row (STT 0) clears fLAN, so menuDelete_Click exits without deleting.
            If Me.fg.Row >= Me.fg.Rows.Fixed And Me.fg(Me.fg.Row, "STT") <> 0 Then
                Me.fLAN = WeKnow.SafeCell_Int32(Me.fg(Me.fg.Row, "STT"))
            ElseIf Me.fg.Row >= Me.fg.Rows.Fixed And Me.fg(Me.fg.Row, "STT") = 0 Then
                Me.fLAN = 0
            End If
        End If
    End Sub

    Private Sub fg_BeforeRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        If e.OldRange.TopRow = e.NewRange.TopRow Or e.NewRange.TopRow <= Me.grNhanVien.Rows.Fixed Then Exit Sub
        ' Blocks selecting padding rows in fg. The skip test uses grNhanVien's fixed-row count.
        If Me.fg(e.NewRange.TopRow, "STT") = 0 Then
            Me.fg.Rows(e.NewRange.TopRow - 1).Selected = False
            e.Cancel = True
        End If
    End Sub

#End Region

#Region " Tool Bar "

    Private Sub menuDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Both the selected person and, on either tab, a selected record must be positive before
        ' anything is deleted.
        If Not (Me.m_ID_DT > 0 And Me.fLAN > 0) Then Exit Sub
        Me.lstTU = New bit2QTrTamUng
        ' Tab 1 deletes the single record fLAN. Any other tab deletes every record for m_ID_DT.
        If Me.tabInfo.SelectedIndex = 1 Then
            If WeKnow.ShowMessage("Bạn có chắc chắn muốn xóa lần tạm ứng này ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Me.lstTU.Delete(Me.fLAN)
            End If
        Else
            If WeKnow.ShowMessage("Bạn có chắc chắn muốn xóa toàn bộ quá trình tạm ứng của " & Me.lblLienKet.Text & " ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Me.lstTU.Delete_All(Me.m_ID_DT)
            End If
        End If
        ' The reload runs whether or not the user confirmed, so it also resets the view after a
        ' No.
        Me.tabInfo.SelectedIndex = 0
        Me.m_TamUngLoaded = False
        Me.m_dtTamUng = CType(WeKnow.ExecuteQuery("SELECT * FROM bhsQuaTrinhTamUng WHERE IDTT = " & Me.m_ID_DT, False), DataTable)
        Me.LoadData(Me.m_dtTamUng)
        Me.fg.DataSource = Me.m_dtTamUng
        Me.fg.AutoSizeCols(Nothing, AutoSizeModeEnum.AllCells)
        Me.fg.Select(1, -1)
        If Me.fg.Rows(1)("STT") = 0 Then
            Me.SetMenuState(True, False, False)
            Me.fLAN = 0
        Else
            Me.SetMenuState(True, True, True)
            Me.fLAN = WeKnow.SafeCell_Int32(Me.fg.Rows(1)("STT"))
        End If
        Me.m_TamUngLoaded = True
    End Sub

#End Region

End Class
