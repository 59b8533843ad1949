' Recalculates row amounts and times in fgrdCT when card, stage, coefficient, quantity, price or
' time cells change, and handles Ctrl+F8 row deletion in fgrdCT and fgrdNV. Price and time come
' from dongiacongdoan, and each recalculation ends with TinhTong. Deleted saved rows stay in the
' grid, hidden and flagged TRANGTHAI -1, while unsaved rows are cleared to TRANGTHAI 0.
Imports TELDARA.Report
Imports C1.C1Excel
Imports TELDARA.ReportConst
Imports TELDARA.ReportModel
Imports System.ComponentModel
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.SO_PHIEUDC
Imports TELDARA.CoreSystem.CConst
Imports TELDARA.CoreSystem.BOSystem
Imports TELDARA.CoreSystem.RPTSystem
Imports TELDARA.CoreSystem.SO_NS_MODEL
Imports TELDARA.CoreSystem.CmnExtension
Imports TELDARA.CoreSystem.BO_SMS

Partial Public Class frmChitietphieuSPNhanvien
    Inherits TELDARA.CoreLib.FormBase16

#Region "Defs"

    ''' <summary>
    ''' txtObj_LostFocus uses this to look up a typed M_NHANVIEN code in DM_NHANSU.
    ''' </summary>
    Private ctrlHoso As bit2NhanSuHoSo
    Private dongiacongdoan As Bit1DongiaCongdoan_Class
    ''' <summary>
    ''' fgrdCT_Change calls doFilter and TinhTong only while this is True.
    ''' </summary>
    Private isEventFocus As Boolean

#End Region

    ''' <summary>
    ''' The column name comes from the sender's Cols, but every read and write goes to fgrdCT.
    ''' </summary>
    Private Sub fgrd_RowColChange(ByVal e As Object, ByVal i As C1.Win.C1FlexGrid.RowColEventArgs)
        Dim s As String = e.Cols(i.Col).Name.ToString
        With fgrdCT
            Select Case s
                Case "M_THE", "M_CONGDOAN", "D_HESO"
                    ' The lookup runs only when both M_THE and M_CONGDOAN are filled; otherwise
                    ' the row's values stay as they are and TinhTong is not called.
                    If Nz(.GetData(i.Row, "M_THE"), "").ToString <> "" AndAlso Nz(.GetData(i.Row, "M_CONGDOAN"), "").ToString <> "" Then
                        ' D_DONGIA is stored first because the D_TIEN step reads it back from the
                        ' grid; an empty D_HESO is passed as 0.
                        .SetData(i.Row, "D_DONGIA", dongiacongdoan.GetDonGia(CStr(.GetData(i.Row, "MA_THE")), CStr(.GetData(i.Row, "MA_CONGDOAN")), CDbl(Nz(.GetData(i.Row, "D_HESO"), 0))))
                        ' Math.Round rounds to a whole number, half to even, and empty cells count
                        ' as 0, e.g. 3 x 1.5 = 4.5 gives 4.
                        .SetData(i.Row, "D_TIEN", Math.Round(Nz(.GetData(i.Row, "D_SOLUONG"), 0) * Nz(.GetData(i.Row, "D_DONGIA"), 0), 0))
                        .SetData(i.Row, "D_THOIGIAN", dongiacongdoan.GetThoiGian(CStr(.GetData(i.Row, "MA_THE")), CStr(.GetData(i.Row, "MA_CONGDOAN"))))
                        .SetData(i.Row, "D_TONGTHOIGIAN", Math.Round(Nz(.GetData(i.Row, "D_SOLUONG"), 0) * Nz(.GetData(i.Row, "D_THOIGIAN"), 0), 0))
                        TinhTong()
                    End If
                ' Here both totals are recomputed from the stored values, with no new price or
                ' time lookup.
                Case "D_SOLUONG", "D_DONGIA"
                    .SetData(i.Row, "D_TIEN", Math.Round(Nz(.GetData(i.Row, "D_SOLUONG"), 0) * Nz(.GetData(i.Row, "D_DONGIA"), 0), 0))
                    .SetData(i.Row, "D_TONGTHOIGIAN", Math.Round(Nz(.GetData(i.Row, "D_SOLUONG"), 0) * Nz(.GetData(i.Row, "D_THOIGIAN"), 0), 0))
                    TinhTong()
                ' D_TIEN does not depend on D_THOIGIAN, so it is left unchanged.
                Case "D_THOIGIAN"
                    .SetData(i.Row, "D_TONGTHOIGIAN", Math.Round(Nz(.GetData(i.Row, "D_SOLUONG"), 0) * Nz(.GetData(i.Row, "D_THOIGIAN"), 0), 0))
                    TinhTong()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' The delete needs edit mode, at least one non-fixed row and a Yes to the prompt, whose
    ''' default button is No.
    ''' </summary>
    Private Sub fgr_KeyDown(ByVal e As Object, ByVal i As System.Windows.Forms.KeyEventArgs)
        With fgrdCT
            If .Rows.Count <= .Rows.Fixed Then Exit Sub
            If Not Me.IsEdit Then Exit Sub
            If Not i.Control Then Exit Sub
            If i.KeyCode <> Keys.F8 Then Exit Sub
            If ShowMessage("Bạn có muốn xóa dòng đang chọn không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Xác nhận", TELDARA.CoreLib.eDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
            ' A row with a saved ID is kept and flagged -1 so the flag stays in the grid;
            ' ResetIndex runs after the row is hidden.
            If Nz(.GetData(.Row, "ID"), 0) > 0 Then
                .SetData(.Row, "TRANGTHAI", -1)
                .Rows(.Row).Visible = False
                .Rows.ResetIndex()
                .Select(.Row, .Cols.Fixed + 1)
            Else
                ' The row itself stays: its data and style are wiped and TRANGTHAI is set to 0.
                .Rows(.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.All)
                .SetData(.Row, "TRANGTHAI", 0)
                .Select(.Row, .Cols.Fixed + 1)
            End If
        End With
    End Sub

    Private Sub fgrdCT_BeforeEdit(ByVal e As Object, ByVal i As C1.Win.C1FlexGrid.RowColEventArgs)
        Dim s As String = e.Cols(i.Col).Name.ToString
        If s = "M_NHANVIEN" Then
            ' The ratio is read from fgrdNV at the same row, and an empty or zero value becomes 1.
            If Nz(fgrdNV.GetData(i.Row, "D_TYLE"), 0) = 0 Then
                fgrdNV.SetData(i.Row, "D_TYLE", 1)
            End If
        End If
    End Sub

#Region "Select"
    Private Sub txtObj_LostFocus(ByVal e As Object, ByVal i As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        Dim dt As DataTable = Nothing
        Dim s As String = e.Cols(i.Col).Name.ToString
        Select Case s
            Case "M_NHANVIEN"
                'tìm trong hồ sơ nhân sự theo mã nhân sự
                If fgrdNV.Editor.Text = "" Then Exit Sub
                ' Cancel rejects the edit when SelectList returns Nothing; empty text is accepted
                ' without a lookup.
                If ctrlHoso.SelectList(Me, e, dt, "DM_NHANSU", "M_NHANVIEN", fgrdNV.Editor.Text, False) Is Nothing Then
                    i.Cancel = True
                End If
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Uses the same Ctrl+F8 deletion rules as fgr_KeyDown, applied to fgrdNV.
    ''' </summary>
    Private Sub btnDel_Click(ByVal e As Object, ByVal i As System.Windows.Forms.KeyEventArgs)
        With fgrdNV
            If .Rows.Count <= .Rows.Fixed Then Exit Sub
            If Not Me.IsEdit Then Exit Sub
            If Not i.Control Then Exit Sub
            If i.KeyCode <> Keys.F8 Then Exit Sub
            If ShowMessage("Bạn có muốn xóa dòng đang chọn không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Xác nhận", TELDARA.CoreLib.eDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
            If Nz(.GetData(.Row, "ID"), 0) > 0 Then
                .SetData(.Row, "TRANGTHAI", -1)
                .Rows(.Row).Visible = False
                .Rows.ResetIndex()
                .Select(.Row, .Cols.Fixed + 1)
            Else
                .Rows(.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.All)
                .SetData(.Row, "TRANGTHAI", 0)
                .Select(.Row, .Cols.Fixed + 1)
            End If
        End With
    End Sub

    Private Sub fgrdCT_Change(ByVal e As Object, ByVal i As C1.Win.C1FlexGrid.RangeEventArgs)
        If isEventFocus Then
            doFilter()
            TinhTong()
        End If
    End Sub
End Class
