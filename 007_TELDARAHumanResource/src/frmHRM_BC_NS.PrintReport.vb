' Turns a chosen report ID into either a printed report or an Excel export for the month picked in
' the filter. PrintReport builds the SQL for m_ReportID through m_ReportMain. It then calls
' SetReportInfo to map the same ID to a report name and template path, and hands all three to a
' ReportsClass that shows the report over this form. Two IDs skip the report path and export a
' loaded table to Excel instead. The salary formula table is loaded once and kept in a field for
' later calls.
Imports C1.C1Excel
Imports TELDARA.Excel
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common
Imports System.Drawing.Printing
Imports TELDARA.OpenXML
Imports C1.Win.C1Report
Imports C1.Win.C1FlexGrid
Imports TELDARA.Common
Partial Public Class frmHRM_BC_NS
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Filter text applied to the salary reports only when GetSelectedCount returns a nonzero
    ''' count.
    ''' </summary>
    Private m_Criteria As String
    ''' <summary>
    ''' Salary formula table, loaded on the first salary report and reused on later calls while it
    ''' is not Nothing.
    ''' </summary>
    Private m_dtCongThuc As DataTable
    Private m_ReportName As String
    Private m_ReportFile As String
    ''' <summary>
    ''' Report ID that chooses the branch in both PrintReport and SetReportInfo.
    ''' </summary>
    Private m_ReportID As String
    ''' <summary>
    ''' Holds the last table loaded for an Excel export.
    ''' </summary>
    Private m_dtExport As DataTable
#Region "Method"
    Private Sub SetReportInfo()
        ' The path is reset to the bare folder on every call, so suffixes never pile up across
        ' calls. The suffix is appended directly, so any separator must come from GetReportFolder;
        ' for example, TASK_03 gives the folder followed by REPORT_03. An ID not listed leaves
        ' just the folder here and keeps m_ReportName unchanged.
        m_ReportFile = CStr(ReportUtils.GetReportFolder(ReportUtils.Language))
        Select Case m_ReportID
            Case "TASK_01"
                m_ReportName = "TASK_01"
                m_ReportFile &= "REPORT_01"
            Case "TASK_02"
                m_ReportName = "TASK_02"
                m_ReportFile &= "REPORT_02"
            Case "TASK_04"
                m_ReportName = "TASK_04"
                m_ReportFile &= "REPORT_04"
            Case "TASK_03"
                m_ReportName = "TASK_03"
                m_ReportFile &= "REPORT_03"
            Case "TASK_05"
                m_ReportName = "TASK_05"
                m_ReportFile &= "REPORT_05"
            Case "TASK_06"
                m_ReportName = "TASK_06"
                m_ReportFile &= "REPORT_06"
            Case "TASK_07"
                m_ReportName = "TASK_07"
                m_ReportFile &= "REPORT_07"
            Case "TASK_08"
                m_ReportName = "TASK_08"
                m_ReportFile &= "REPORT_08"
            Case "TASK_09"
                m_ReportName = "TASK_09"
                m_ReportFile &= "REPORT_09"
            Case "TASK_10"
                m_ReportName = "TASK_10"
                m_ReportFile &= "REPORT_10"
            Case "TASK_11"
                m_ReportName = "TASK_11"
                m_ReportFile &= "REPORT_11"
            Case "TASK_14"
                m_ReportName = "TASK_14"
                m_ReportFile &= "REPORT_14"
            Case "TASK_15"
                m_ReportName = "TASK_15"
                m_ReportFile &= "REPORT_15"
        End Select
    End Sub

    Private Sub PrintReport()
        Dim sSQL As String = ""
        Select Case m_ReportID
            ' These three IDs share one salary query, with the month and year taken from the
            ' filter's date picker.
            Case "TASK_01", "TASK_02", "TASK_04"
                If m_dtCongThuc Is Nothing Then
                    m_dtCongThuc = New bit1CongThucTinhLuong().LoadTable()
                End If
                If GetSelectedCount() <> 0 Then
                    sSQL = m_ReportMain.GetSQLString(m_ID_BP, Me.ucFilter.dtpMonth.Value.Month, Me.ucFilter.dtpMonth.Value.Year, m_Criteria)
                Else
                    sSQL = m_ReportMain.GetSQLString(m_ID_BP, Me.ucFilter.dtpMonth.Value.Month, Me.ucFilter.dtpMonth.Value.Year, "")
                End If
                ' The built SQL is passed with the formula table to Check_ThamSOHT_TinhLuong, and
                ' its result replaces sSQL.
                sSQL = m_ReportMain.Check_ThamSOHT_TinhLuong(sSQL, m_dtCongThuc)
            Case "TASK_03"
                sSQL = m_ReportMain.GetSQLString_ThuKho(m_ID_BP, Me.ucFilter.dtpMonth.Value.Month, Me.ucFilter.dtpMonth.Value.Year)
            Case "TASK_05"
                sSQL = m_ReportMain.GetSQLString_DT5Nam(Me.ucFilter.dtpMonth.Value.Year)
            Case "TASK_06"
                ' TASK_06, TASK_07 and TASK_09 use the same query builder with only the year, and
                ' differ only in the template chosen by SetReportInfo.
                sSQL = m_ReportMain.GetSQLString_TongHopCongTrongThang(CStr(m_ID_BP), Me.ucFilter.dtpMonth.Value.Year)
            Case "TASK_07"
                sSQL = m_ReportMain.GetSQLString_TongHopCongTrongThang(CStr(m_ID_BP), Me.ucFilter.dtpMonth.Value.Year)
            Case "TASK_08"
                sSQL = m_ReportMain.GetSQLString_TongHopCongNgayLe(CStr(m_ID_BP), Me.ucFilter.dtpMonth.Value.Year)
            Case "TASK_09"
                sSQL = m_ReportMain.GetSQLString_TongHopCongTrongThang(CStr(m_ID_BP), Me.ucFilter.dtpMonth.Value.Year)
            Case "TASK_10"
                sSQL = m_ReportMain.GetSQLString_TongHopCTHEM_NN(CStr(m_ID_BP), Me.ucFilter.dtpMonth.Value.Year)
            Case "TASK_11"
                sSQL = m_ReportMain.GetSQLString_TongHopHSHTCV(CStr(m_ID_BP), Me.ucFilter.dtpMonth.Value.Year)
            Case "TASK_12"
                ' The export branches return early, so no report info is set and no report is
                ' shown.
                m_dtExport = m_ReportMain.LoadTable_LuongThucLinhThang("", Me.ucFilter.dtpMonth.Value.Year)
                ExportToExcelFromcnsC1Grid(m_dtExport, CStr(1), "EXPORT_TITLE_01")
                Exit Sub
            Case "TASK_13"
                m_dtExport = m_ReportMain.LoadTable_LuongSP_CN(CStr(m_ID_BP), Me.ucFilter.dtpMonth.Value.Month, Me.ucFilter.dtpMonth.Value.Year)
                ExportToExcelFromcnsC1Grid(m_dtExport, CStr(1), "EXPORT_TITLE_02")
                Exit Sub
            Case "TASK_14"
                sSQL = m_ReportMain.GetSQLString_LuongTrichNopBHXH(m_ID_BP, Me.ucFilter.dtpMonth.Value.Month, Me.ucFilter.dtpMonth.Value.Year)
            Case "TASK_15"
                sSQL = m_ReportMain.GetSQLString_LuongCNVC(m_ID_BP, Me.ucFilter.dtpMonth.Value.Month, Me.ucFilter.dtpMonth.Value.Year, Me.ucFilter.dtpMonth.Text)
        End Select
        ' This must run before the report object is filled, because ReportFile and ReportName are
        ' read from the fields it sets.
        SetReportInfo()
        Dim rpt As New TELDARA.Report.Common.ReportsClass
        rpt.ReportFile = m_ReportFile
        rpt.ReportName = m_ReportName
        rpt.SQLString = sSQL
        rpt.ShowReport(Me)
    End Sub
#End Region

End Class
