' Builds two report tables from the form's grids and passes them to ExportReportToExcel together
' with GetKyBaoCao and fixed template, title and sheet names. The click handler feeds the TTCNGrid
' and DieuChinhGrid tables and the DataRow stored in BPTTGrid.Tag to m_GetDieuChinhTable, which
' builds one summary row for m_ID_DT. It feeds the m_DieuChinh field to m_GetQuaTrinhTable, which
' copies that table row by row. Both builders return Nothing for null or empty input and turn
' blank strings into DBNull. Any exception raised along the way is logged under the handler's name
' and shown as a notification rather than propagated.
Imports C1.Win.C1Command
Imports TELDARA.CoreLib
Imports TELDARA.Report.Common

Partial Public Class QuaTrinhThuyenChuyenForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " ReportForm "

    ''' <summary>
    ''' CType on a DataSource or Tag holding some other type throws InvalidCastException, which the
    ''' Catch below reports like any other failure.
    ''' </summary>
    Private Sub RpViewBaoHiemBtn_Click2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Either table argument can be Nothing when its builder rejects the input, so the
            ' export receives whatever the builders return.
            ExportReportToExcel(m_GetDieuChinhTable(CType(TTCNGrid.DataSource, DataTable), CType(DieuChinhGrid.DataSource, DataTable), CType(BPTTGrid.Tag, DataRow)), m_GetQuaTrinhTable(m_DieuChinh), "", "", GetKyBaoCao(), "ReportTemplate", "ReportTitle", "ReportSheet")
        Catch ex As Exception
            ' GetCurrentMethod is evaluated inside the handler, so the log entry carries this
            ' handler's name.
            Logger.LogEvent(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ShowNotify(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

#End Region

#Region " Detail "
    ''' <summary>
    ''' Source table for m_GetQuaTrinhTable; the shown code only reads it.
    ''' </summary>
    Private m_DieuChinh As DataTable

    ''' <summary>
    ''' This sets PrimaryKey on the caller's own tables, which are the grids' data sources. Setting
    ''' a key throws if ID or HREmployeeID holds duplicates or nulls, and the key stays in place
    ''' after the method returns.
    ''' </summary>
    Private Function m_GetDieuChinhTable(ByVal dtTTCN As DataTable, ByVal dtDieuChinh As DataTable, ByVal rBPTT As DataRow) As DataTable
        If dtTTCN Is Nothing Or dtDieuChinh Is Nothing Or rBPTT Is Nothing Then
            Return Nothing
        End If
        If dtTTCN.Rows.Count <= 0 Or dtDieuChinh.Rows.Count <= 0 Then Return Nothing
        Dim dtReturn As DataTable = New DataTable("tblReportDieuChinh")
        Dim rReturn As DataRow

        Dim cPositionName As DataColumn = New DataColumn("PositionName", GetType(String))
        cPositionName.Caption = "Position"
        Dim cWorkingTime As DataColumn = New DataColumn("WorkingTime", GetType(Integer))
        cWorkingTime.Caption = "Working time"
        Dim cJobtitleName As DataColumn = New DataColumn("JobtitleName", GetType(String))
        cJobtitleName.Caption = "Job title"
        Dim cBPTT As DataColumn = New DataColumn("BPTT", GetType(String))
        cBPTT.Caption = "Department"
        dtReturn.Columns.AddRange(New DataColumn() {cPositionName, cWorkingTime, cJobtitleName, cBPTT})

        Dim keyTTCN As DataColumn() = New DataColumn() {dtTTCN.Columns("ID")}
        Dim keyDieuChinh As DataColumn() = New DataColumn() {dtDieuChinh.Columns("HREmployeeID")}
        dtTTCN.PrimaryKey = keyTTCN
        dtDieuChinh.PrimaryKey = keyDieuChinh

        ' When m_ID_DT is 0, the caller gets the four-column schema with no rows, not Nothing.
        If m_ID_DT <> 0 Then
            ' Find returns Nothing when no key matches; the cells that row would fill are then
            ' left DBNull.
            Dim rActive As DataRow = dtTTCN.Rows.Find(m_ID_DT)
            ' The same m_ID_DT is looked up in two places: as ID in the TTCN table and as
            ' HREmployeeID in the adjustment table.
            Dim vBPTT As DataRow = dtDieuChinh.Rows.Find(m_ID_DT)
            rReturn = dtReturn.NewRow()
            With rReturn
                ' If() short-circuits, so the Nothing check guards the later Item reads. Both ""
                ' and DBNull end up as DBNull here.
                .Item("PositionName") = If(rActive IsNot Nothing AndAlso Not IsNothing(rActive.Item("PositionName")) AndAlso Not IsDBNull(rActive.Item("PositionName")) AndAlso rActive.Item("PositionName") <> "", rActive.Item("PositionName"), System.DBNull.Value)
                ' Only Nothing is tested here, so a DBNull WorkingTime is copied through as
                ' DBNull. A non-null value must convert to Integer.
                .Item("WorkingTime") = If(rActive IsNot Nothing AndAlso Not IsNothing(rActive.Item("WorkingTime")), rActive.Item("WorkingTime"), System.DBNull.Value)
                .Item("JobtitleName") = If(vBPTT IsNot Nothing AndAlso Not IsNothing(vBPTT.Item("JobtitleName")) AndAlso Not IsDBNull(vBPTT.Item("JobtitleName")) AndAlso vBPTT.Item("JobtitleName") <> "", vBPTT.Item("JobtitleName"), System.DBNull.Value)
                ' IIf evaluates both branches. That is acceptable here only because the guard at
                ' the top already rejected a Nothing rBPTT.
                .Item("BPTT") = IIf(Not IsNothing(rBPTT.Item("BPTT")) AndAlso Not IsDBNull(rBPTT.Item("BPTT")) AndAlso rBPTT.Item("BPTT") <> "", rBPTT.Item("BPTT"), System.DBNull.Value)
            End With
            dtReturn.Rows.Add(rReturn)
        End If
        Return dtReturn
    End Function

    ''' <summary>
    ''' Every source row must expose columns Col1 through Col8, and a missing column throws. Row
    ''' order and row count are preserved, so three source rows give three report rows.
    ''' </summary>
    Private Function m_GetQuaTrinhTable(ByVal dtQuaTrinh As DataTable) As DataTable
        If dtQuaTrinh Is Nothing Then
            Return Nothing
        End If
        If dtQuaTrinh.Rows.Count <= 0 Then Return Nothing
        Dim dtReturn As DataTable = New DataTable("tblReportQuaTrinh")
        Dim rNew As DataRow

        Dim cCol1 As DataColumn = New DataColumn("Col1", GetType(String))
        cCol1.Caption = "Column 1"
        Dim cCol2 As DataColumn = New DataColumn("Col2", GetType(Integer))
        cCol2.Caption = "Column 2"
        Dim cCol3 As DataColumn = New DataColumn("Col3", GetType(String))
        cCol3.Caption = "Column 3"
        Dim cCol4 As DataColumn = New DataColumn("Col4", GetType(String))
        cCol4.Caption = "Column 4"
        Dim cCol5 As DataColumn = New DataColumn("Col5", GetType(String))
        cCol5.Caption = "Column 5"
        Dim cCol6 As DataColumn = New DataColumn("Col6", GetType(Integer))
        cCol6.Caption = "Column 6"
        Dim cCol7 As DataColumn = New DataColumn("Col7", GetType(String))
        cCol7.Caption = "Column 7"
        Dim cCol8 As DataColumn = New DataColumn("Col8", GetType(String))
        cCol8.Caption = "Column 8"
        dtReturn.Columns.AddRange(New DataColumn() {cCol1, cCol2, cCol3, cCol4, cCol5, cCol6, cCol7, cCol8})

        For Each rRow As DataRow In dtQuaTrinh.Rows
            rNew = dtReturn.NewRow()
            With rNew
                .Item("Col1") = IIf(Not IsNothing(rRow.Item("Col1")) AndAlso Not IsDBNull(rRow.Item("Col1")) AndAlso rRow.Item("Col1") <> "", rRow.Item("Col1"), System.DBNull.Value)
                ' Col2 and Col6 are Integer columns, so a source string such as "12" is converted
                ' on assignment, while "abc" throws.
                .Item("Col2") = IIf(Not IsNothing(rRow.Item("Col2")), rRow.Item("Col2"), System.DBNull.Value)
                .Item("Col3") = IIf(Not IsNothing(rRow.Item("Col3")) AndAlso Not IsDBNull(rRow.Item("Col3")) AndAlso rRow.Item("Col3") <> "", rRow.Item("Col3"), System.DBNull.Value)
                .Item("Col4") = IIf(Not IsNothing(rRow.Item("Col4")) AndAlso Not IsDBNull(rRow.Item("Col4")) AndAlso rRow.Item("Col4") <> "", rRow.Item("Col4"), System.DBNull.Value)
                .Item("Col5") = IIf(Not IsNothing(rRow.Item("Col5")) AndAlso Not IsDBNull(rRow.Item("Col5")) AndAlso rRow.Item("Col5") <> "", rRow.Item("Col5"), System.DBNull.Value)
                .Item("Col6") = IIf(Not IsNothing(rRow.Item("Col6")), rRow.Item("Col6"), System.DBNull.Value)
                .Item("Col7") = IIf(Not IsNothing(rRow.Item("Col7")) AndAlso Not IsDBNull(rRow.Item("Col7")) AndAlso rRow.Item("Col7") <> "", rRow.Item("Col7"), System.DBNull.Value)
                .Item("Col8") = IIf(Not IsNothing(rRow.Item("Col8")) AndAlso Not IsDBNull(rRow.Item("Col8")) AndAlso rRow.Item("Col8") <> "", rRow.Item("Col8"), System.DBNull.Value)
            End With
            dtReturn.Rows.Add(rNew)
        Next
        Return dtReturn
    End Function

    ''' <summary>
    ''' Returns 0 for Nothing, so a table a builder rejected counts the same as an empty one.
    ''' </summary>
    Private Function m_GetColumnCount(ByVal dt As DataTable) As Integer
        If dt IsNot Nothing Then
            Return dt.Columns.Count
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Like m_GetColumnCount, this treats Nothing as zero rows.
    ''' </summary>
    Private Function m_GetRowCount(ByVal dt As DataTable) As Integer
        If dt IsNot Nothing Then
            Return dt.Rows.Count
        End If
        Return 0
    End Function

#End Region
End Class
