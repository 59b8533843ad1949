' Reads report layout definitions from the bit9Reports table into DataTables, either one report by
' its ID or every report visible to the current branch with an optional tag filter. The filtered
' list gets two extra working columns and a view filter so it can be edited in place. Both methods
' log and display any error, then return Nothing.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class MauInChungTuClass
    Public Function LoadMauInReportID(ByVal reportID As Integer) As DataTable
        Try
            Dim dt As DataTable = Db.LoadTable(" SELECT [ReportID],[ReportGID],[ReportIndex],[ReportCode],[ReportTitle],[ReportList],[ReportName],[ReportSource],[ReportSourceSub],[ReportFile],[ReportGroupID],[ReportBody],[ReportReadOnly],[ReportUI],[ReportDescription],[ReportTag],[DateCreate],[DateModified],[UserID],[BranchID] " & _
                      " FROM bit9Reports " &
                      " WHERE ReportID = " & reportID, False)
            dt.Columns("ReportIndex").DefaultValue = 0
            Return dt
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        ' Reached only after an exception, so callers must check for Nothing.
        Return Nothing
    End Function
    Public Function LoadMauInChungTu(ByVal reportTag As String) As DataTable
        Try
            ' "*" means all tags. The empty string makes the @ReportTag = '' test true for every
            ' row.
            If reportTag = "*" Then reportTag = ""
            Dim sql As String = " SELECT [ReportID],[ReportGID],[ReportIndex],[ReportCode],[ReportTitle],[ReportList],[ReportName],[ReportSource],[ReportSourceSub],[ReportFile],[ReportGroupID],[ReportBody],[ReportReadOnly],[ReportUI],[ReportDescription],[ReportTag],[DateCreate],[DateModified],[UserID],[BranchID] " & _
                      " FROM bit9Reports " &
                      " WHERE (IsNULL(BranchID ,0) = 0 Or BranchID = @BranchId) " &
                      "       AND (@ReportTag = '' OR ReportTag = @ReportTag)" &
                      " ORDER BY ReportIndex,ReportUI,ReportName"
            Dim ps As New List(Of DbParameter)
            ps.Add(New DbParameter(String.Format("@{0}", "BranchID"), SessionHelper.ID_DV, False))
            ps.Add(New DbParameter(String.Format("@{0}", "ReportTag"), reportTag, False))
            Dim dt As DataTable = Db.LoadTable(sql, ps, False)
            dt.Columns("ReportIndex").DefaultValue = 0
            ' The columns are added only when the query lacks them. New rows get RowState 0. A row
            ' set to -1 stays in the table but drops out of DefaultView.
            If dt.Columns.IndexOf("RowState") < 0 Then
                Dim dcRowState As New DataColumn("RowState", GetType(Integer))
                dcRowState.DefaultValue = 0
                dt.Columns.Add(dcRowState)
            End If
            dt.DefaultView.RowFilter = "RowState >= 0"
            If dt.Columns.IndexOf("Changed") < 0 Then
                Dim dcChanged As New DataColumn("Changed", GetType(Boolean))
                dcChanged.DefaultValue = False
                dt.Columns.Add(dcChanged)
            End If
            Return dt
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return Nothing
    End Function
End Class
