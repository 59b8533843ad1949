' Handles the print and detail actions of the salary report group form. Printing either opens
' another form named in column 4 of the selected grid row or, for two command values in column 5,
' builds an SQL string, writes the group name and the query into the row's report node, and shows
' the report. The formula table is kept in a field and reused across prints.
Imports TELDARA.Controls
Imports TELDARA.Report.Common
Imports TELDARA.CoreLib
Partial Public Class frmHRM_ReportGroup_Salary
    Inherits FormBase16

    Private mReportMain As bit9ReportMain
    ''' <summary>
    ''' Filled on the first report print and then reused, so later prints skip the load.
    ''' </summary>
    Private mTableCongThuc As DataTable

    Private Sub sub_ClickPrint(ByVal e As Object, ByVal i As System.EventArgs)
        Dim myReport As ReportsClass
        Dim strSQL As String
        Dim strCMD As String
        Dim rptNode As String
        myReport = New ReportsClass
        ' An empty column 4 marks a report row. Command values other than the two checked below do
        ' nothing.
        If c1gListReport(c1gListReport.RowSel, 4) = "" Then
            strCMD = c1gListReport(c1gListReport.RowSel, 5).ToString
            If strCMD = "_ThamSoHT_" OrElse strCMD = "BH1" Then
                If mTableCongThuc Is Nothing Then
                    mTableCongThuc = New bit1CongThucTinhLuong().LoadTable
                End If
                strSQL = mReportMain.GetSQLString(m_ID_BP, 0, 0, "")
                strSQL = mReportMain.Check_ThamSOHT_TinhLuong(strSQL, mTableCongThuc)
                myReport.m_ReportCMD = c1gListReport(c1gListReport.RowSel, 5)
                rptNode = CStr(c1gListReport(c1gListReport.RowSel, 3))
                rptNode = ReplaceNodeValues(rptNode, "<REPORT_NAME>", "<TITLE_NAME>", Me.txtGroupName.Text.Trim)
                ' The report receives the filtered SQL through this node.
                rptNode = ReplaceNodeValues(rptNode, "<REPORT_CMD>", "<VALUEID>", strSQL)
                myReport.m_ReportNode = rptNode
                myReport.ShowReport(c1gListReport(c1gListReport.RowSel, 2))
                myReport.Show(Me)
            End If
        Else
            CreateForm(c1gListReport(c1gListReport.RowSel, 4).ToString, Me, False, FormStartPosition.CenterScreen, True)
        End If
    End Sub

    Private Sub sub_Load(ByVal e As Object, ByVal i As System.EventArgs)

    End Sub

    Private Sub sub_ClickDetail(ByVal e As Object, ByVal i As System.EventArgs)
        ' Each click opens a new detail form centered on the screen.
        ShowForm(New frmHRM_ReportDetail_Salary(), Me, "", False, FormStartPosition.CenterScreen)
    End Sub
End Class
