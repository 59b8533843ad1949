' Turns disciplinary data tables into small captioned tables for a report, and counts the columns
' and rows of a table. TaoBangHocVien_KQ reads the form's m_ID_DT and m_ID_DV fields to pick one
' decision row and one unit row, then adds the Condition value from the row it is passed. LayDS_NV
' copies employee rows into a fixed five-column table. ShowQuaTrinh opens this form type again
' through FormLoader.
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Ribbon
Imports TELDARA.CoreLib

Partial Public Class QuaTrinhKyLuatForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Fields"
#End Region

#Region "Methods Private"
    Private Function TaoBangHocVien_KQ(ByVal BangQL As DataTable, ByVal BangDT As DataTable, ByVal rDV As DataRow) As DataTable
        ' A missing table or row returns Nothing. Callers must tell this apart from the empty
        ' table returned further down.
        If BangQL Is Nothing Or BangDT Is Nothing Or rDV Is Nothing Then Return Nothing
        If BangQL.Rows.Count <= 0 Or BangDT.Rows.Count <= 0 Then Return Nothing

        Dim mBangTam As New DataTable("DT_QTKL")
        Dim c1 As New DataColumn("DecisionCode", GetType(String))
        c1.Caption = "Decision code"
        Dim c2 As New DataColumn("ApprovedDate", GetType(Date))
        c2.Caption = "Approved date"
        Dim c3 As New DataColumn("Reason", GetType(String))
        c3.Caption = "Reason"
        Dim c4 As New DataColumn("Condition", GetType(String))
        c4.Caption = "Condition"
        mBangTam.Columns.AddRange(New DataColumn() {c1, c2, c3, c4})

        ' Setting these keys lets Rows.Find look rows up by ID_DT and ID_DV. It replaces any
        ' primary key the caller's tables already had.
        Dim pk() As DataColumn = {BangQL.Columns("ID_DT")}
        Dim pkDT() As DataColumn = {BangDT.Columns("ID_DV")}
        BangQL.PrimaryKey = pk
        BangDT.PrimaryKey = pkDT

        ' With m_ID_DT at zero the result has all four columns but no rows, so a report still gets
        ' its layout.
        If m_ID_DT = 0 Then Return mBangTam

        Dim mRowDT As DataRow = BangQL.Rows.Find(m_ID_DT)
        Dim mRowDV As DataRow = BangDT.Rows.Find(m_ID_DV)
        Dim mRowTam As DataRow = mBangTam.NewRow
        ' Empty strings become DBNull, so a blank value and a missing value look the same in the
        ' report. IIf evaluates both branches before choosing one.
        mRowTam("DecisionCode") = IIf(Not IsDBNull(mRowDT("DecisionCode")) AndAlso mRowDT("DecisionCode") <> "", mRowDT("DecisionCode"), DBNull.Value)
        mRowTam("ApprovedDate") = IIf(Not IsDBNull(mRowDT("ApprovedDate")), mRowDT("ApprovedDate"), DBNull.Value)
        mRowTam("Reason") = IIf(Not IsDBNull(mRowDV("Reason")) AndAlso mRowDV("Reason") <> "", mRowDV("Reason"), DBNull.Value)
        ' Condition comes from the passed row rDV, not from the row found in BangDT.
        mRowTam("Condition") = IIf(Not IsDBNull(rDV("Condition")) AndAlso rDV("Condition") <> "", rDV("Condition"), DBNull.Value)
        mBangTam.Rows.Add(mRowTam)
        Return mBangTam

    End Function

    ''' <summary>
    ''' Builds one output row per input row, in the same order. A Nothing or empty input returns
    ''' Nothing.
    ''' </summary>
    Private Function LayDS_NV(ByVal bang As DataTable) As DataTable

        If bang Is Nothing OrElse bang.Rows.Count <= 0 Then Return Nothing

        Dim mBangNV As New DataTable("NHAN_VIEN")
        Dim c1 As New DataColumn("EmpCode", GetType(String))
        c1.Caption = "Employee code"
        Dim c2 As New DataColumn("EmpName", GetType(String))
        c2.Caption = "Employee name"
        Dim c3 As New DataColumn("EffectiveDate", GetType(Date))
        c3.Caption = "Effective date"
        Dim c4 As New DataColumn("LeaveRight", GetType(String))
        c4.Caption = "Leave right"
        Dim c5 As New DataColumn("MarksScale", GetType(String))
        c5.Caption = "Marks scale"
        mBangNV.Columns.AddRange(New DataColumn() {c1, c2, c3, c4, c5})

        For Each rDT As DataRow In bang.Rows
            Dim mRowTam As DataRow = mBangNV.NewRow
            mRowTam("EmpCode") = IIf(Not IsDBNull(rDT("EmpCode")) AndAlso rDT("EmpCode") <> "", rDT("EmpCode"), DBNull.Value)
            mRowTam("EmpName") = IIf(Not IsDBNull(rDT("EmpName")) AndAlso rDT("EmpName") <> "", rDT("EmpName"), DBNull.Value)
            ' Dates are only checked for DBNull, because an empty string does not apply to them.
            mRowTam("EffectiveDate") = IIf(Not IsDBNull(rDT("EffectiveDate")), rDT("EffectiveDate"), DBNull.Value)
            mRowTam("LeaveRight") = IIf(Not IsDBNull(rDT("LeaveRight")) AndAlso rDT("LeaveRight") <> "", rDT("LeaveRight"), DBNull.Value)
            mRowTam("MarksScale") = IIf(Not IsDBNull(rDT("MarksScale")) AndAlso rDT("MarksScale") <> "", rDT("MarksScale"), DBNull.Value)
            mBangNV.Rows.Add(mRowTam)
        Next

        Return mBangNV
    End Function

    ''' <summary>
    ''' A Nothing table counts as zero columns.
    ''' </summary>
    Private Function DemSoCot(ByVal bang As DataTable) As Integer

        If bang Is Nothing Then Return 0
        Return bang.Columns.Count

    End Function

    ''' <summary>
    ''' Returns the row count. A Nothing table and an empty table both give 0.
    ''' </summary>
    Private Function LayDS_TTLV(ByVal bang As DataTable) As Integer

        If bang Is Nothing Then Return 0
        Return bang.Rows.Count

    End Function

    ''' <summary>
    ''' The signature matches EventHandler, so this can be attached to a control event. Neither
    ''' argument is used.
    ''' </summary>
    Private Sub ShowQuaTrinh(ByVal sender As Object, ByVal e As EventArgs)
        FormLoader.ShowForm(GetType(QuaTrinhKyLuatForm).FullName, m_ID_DT, 0, 0)
    End Sub

#End Region

End Class
