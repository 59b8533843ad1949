' Event handlers for a payroll grid form. Changing the month picker clears the form's cached
' tables and reloads the list, but only when the month or year differs from the last one loaded.
' One button loads values for a source month, filtered by the formulas the user ticks, and writes
' them into the matching grid rows. Link labels switch the input mode in Kieu_Nhap and the filter
' in Field_Str before calling the column show/hide routine for that mode. Other handlers resize
' the edited row, toggle editing and open related forms.
Imports System.ComponentModel
Imports System.Resources
Imports C1.WIN.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports TELDARA.ExcelHelper
Imports C1.Win.C1Command
Imports C1.C1Excel
Imports TELDARA.LogManager
Partial Public Class frmbangtinhluong
    Inherits FormBase16

#Region "Const"
    Private mVouchers As bit2NhanSuBangLuong_v1
    ''' <summary>
    ''' Last loaded month and year; both start at 0, which Month and Year never return, so the first
    ''' validation always reloads.
    ''' </summary>
    Private mThangTruoc As Integer
    Private mNamTruoc As Integer
    Private mDtDetail As DataTable
    Private mDtDetailTinhLuong As DataTable
    Private mDtMain As DataTable
    Private mDtTableThuNhapCaNhan As DataTable
#End Region

#Region "METHOD FORM"
    Private Sub chkSaoChep_CheckedChanged(sender As Object, e As System.EventArgs)
        If chkSaoChep.Checked Then
            GroupBox3.Enabled = True
        ElseIf Not chkSaoChep.Checked Then
            GroupBox3.Enabled = False
        End If
    End Sub

    Private Sub c1dThang_Nam_Validating(sender As Object, e As CancelEventArgs) Handles c1dThang_Nam.Validating
        ' The month and year are compared, so the grid reloads only when either differs from the
        ' last one loaded.
        If Month(CDate(c1dThang_Nam.Value)) = mThangTruoc AndAlso Year(CDate(c1dThang_Nam.Value)) = mNamTruoc Then
            Exit Sub
        End If
        DisableBlackForm(Me, True)
        ' These four cached tables are dropped before the reload, so none loaded for the previous
        ' month stays in these fields.
        mDtDetail = Nothing
        mDtDetailTinhLuong = Nothing
        mDtMain = Nothing
        mDtTableThuNhapCaNhan = Nothing
        load_DSBangLuong()
        ' The month and year are recorded only after the reload, so leaving the same month and
        ' year again skips the reload.
        mThangTruoc = Month(CDate(c1dThang_Nam.Value))
        mNamTruoc = Year(CDate(c1dThang_Nam.Value))
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim dtCongThuc As DataTable
        Dim strFilter As String
        Dim objSelectCheckedListClass As SelectCheckedListClass
        Dim dtData As DataTable

        ' Without a source month there is nothing to load, so the formula dialog is never shown.
        If String.IsNullOrEmpty(CStr(c1dThang_Nam_Nguon.Value)) Then
            ShowMessage("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
        strFilter = ""
        strFilter = ""
        dtCongThuc = New bit1CongThucTinhLuong().LoadTable()
        objSelectCheckedListClass = New SelectCheckedListClass()
        objSelectCheckedListClass.SelectCheckedList(dtCongThuc.DefaultView, "CONG_THUC", "DIEN_GIAI")
        ' If the dialog is cancelled or nothing is ticked, strFilter stays empty and the load
        ' below still runs with an empty filter.
        If objSelectCheckedListClass.ShowDialog() = DialogResult.OK Then
            If objSelectCheckedListClass.CheckedRows IsNot Nothing Then
                For Each drv As DataRowView In objSelectCheckedListClass.CheckedRows
                    ' The first ticked row starts the filter and each later row is appended to it.
                    If String.IsNullOrEmpty(strFilter) Then
                        strFilter = "" & drv("") & "" & drv("")
                    Else
                        strFilter = strFilter & ("" & drv("") & "" & drv(""))
                    End If
                Next
            End If
        End If

        If String.IsNullOrEmpty(CStr(c1dThang_Nam_Nguon.Value)) Then
            Exit Sub
        End If
        ' The rows are loaded for the source month and year, the built filter and the form's
        ' m_ID_BP.
        dtData = mVouchers.LoadtableQT(Month(CDate(c1dThang_Nam_Nguon.Value)), Year(CDate(c1dThang_Nam_Nguon.Value)), strFilter, m_ID_BP)
        If dtData Is Nothing OrElse dtData.Rows.Count = 0 Then
            ShowMessage("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
        ' Each loaded row is compared with every grid row from 1 upward, so 3 loaded rows against
        ' 50 grid rows make 150 comparisons. On a key match, each loaded column is written as a
        ' string into the grid column of the same name. If two loaded rows match one grid row, the
        ' later row's values remain.
        For i As Integer = 0 To dtData.Rows.Count - 1
            For j As Integer = 1 To mGrid.Rows.Count - 1
                If dtData.Rows(i)("") = mGrid(j, "") Then
                    For k As Integer = 0 To dtData.Columns.Count - 1
                        mGrid(j, dtData.Columns(k).ColumnName) = Convert.ToString(dtData.Rows(i)(k))
                    Next
                End If
            Next
        Next
    End Sub

    Private Sub chkChoPhepSua_CheckedChanged(sender As Object, e As System.EventArgs)
        If chkChoPhepSua.Checked Then
            mGrid.AllowEditing = True
        ElseIf Not chkChoPhepSua.Checked Then
            mGrid.AllowEditing = False
        End If
    End Sub

#Region "Event Menu"
    Private Sub btnDoanhThuThang_Click(sender As Object, e As EventArgs) Handles btnDoanhThuThang.Click
        CTCAFormBase.ShowHardCode(New frmDoanhThu_BoPhan_HRM(), Me, "", False, FormStartPosition.CenterScreen)
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Each link sets a filter and a mode, then calls its column routine; clicking the link for the
    ''' current mode exits early, so the routine is not rerun.
    ''' </summary>
    Private Sub lnkThongTinHeSo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkThongTinHeSo.LinkClicked
        If Kieu_Nhap = 1 Then
            Exit Sub
        End If
        Field_Str = "C1<>'C1' and LOAI=1"
        Kieu_Nhap = 1
        AnHienCot_NhapHeSo()
    End Sub

    Private Sub lnkCongGioTrongThang_LinkClicked(sender As Object, i As LinkLabelLinkClickedEventArgs) Handles lnkCongGioTrongThang.LinkClicked
        If Kieu_Nhap = 2 Then
            Exit Sub
        End If
        Field_Str = " C2 is not null"
        Kieu_Nhap = 2
        AnHienCot_NhapCongGio()
    End Sub
    Private Sub lnkCacThongTinKhac_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCacThongTinKhac.LinkClicked
        If Kieu_Nhap = 3 Then
            Exit Sub
        End If
        Field_Str = "C1<>'C1' and LOAI=4"
        Kieu_Nhap = 3
        AnHienCot_NhapThongTinKhac()
    End Sub
    ''' <summary>
    ''' Mode 0 with an empty filter hands control to KiemTra_AnHienCot.
    ''' </summary>
    Private Sub lnkKiemTraAnHien_LinkClicked(sender As Object, i As LinkLabelLinkClickedEventArgs)
        If Kieu_Nhap = 0 Then
            Exit Sub
        End If
        Field_Str = ""
        Kieu_Nhap = 0
        KiemTra_AnHienCot()
    End Sub


    Private Sub mGrid_AfterRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        SetCurrentCellRowUnicode(mGrid, e.NewRange)
    End Sub

    ''' <summary>
    ''' The editor text is measured wrapped to the column width less 2 pixels. The row only grows,
    ''' never shrinks: a measured height of 37.6 on a 20-pixel row gives CInt(37.6) + 4 = 42.
    ''' </summary>
    Private Sub mGrid_Paint(sender As Object, e As System.EventArgs)
        If mGrid.Editor Is Nothing Then
            Exit Sub
        End If
        Dim graphicsMain As Graphics = mGrid.CreateGraphics

        Dim sf As New System.Drawing.StringFormat
        Dim _width As System.Int32 = mGrid.Cols(mGrid.Col).Width - 2
        Dim _value As System.String = mGrid.Editor.Text
        Dim sz As System.Drawing.SizeF = graphicsMain.MeasureString(_value, mGrid.Font, _width, sf)
        ' The StringFormat and Graphics are released once the size is known, since this runs on
        ' every paint.
        sf.Dispose()
        graphicsMain.Dispose()
        Dim _row As Row = mGrid.Rows(mGrid.Row)
        If (sz.Height + 4 > _row.Height) Then
            _row.Height = CInt(sz.Height) + 4
        End If
    End Sub

    Private Sub cmdBackCopyPreMonth_Click(sender As Object, e As System.EventArgs)
        mHRM_BangLuong_NV_Excute()
    End Sub

    Private Sub btnCOPY_Click(sender As Object, e As EventArgs) Handles btnCOPY.Click
        CTCAFormBase.ShowHardCode(New frmCopy_PreviousMonth(), Me, "", False, FormStartPosition.CenterScreen)
    End Sub

End Class
