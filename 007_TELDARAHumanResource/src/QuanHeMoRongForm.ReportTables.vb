' Helpers that take a DataTable from the caller and either count its rows or columns, or reshape
' it into a new table of captioned columns ready for a grid. Both reshaping functions set the
' PrimaryKey of the caller's table before they look up or copy rows, so the input table is changed
' as a side effect. In the output, empty or DBNull text becomes DBNull.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.CoreSystem

Partial Public Class QuanHeMoRongForm
    Inherits FormBase16

#Region "Local Variables"
#End Region

#Region "Attribute"
    ''' <summary>
    ''' Returns 0 for Nothing, so callers can treat a missing table as empty.
    ''' </summary>
    Private Function GetCurrentDV(ByVal e As DataTable) As Int32
        If e Is Nothing Then Return 0
        Return e.Rows.Count
    End Function

    ''' <summary>
    ''' Like GetCurrentDV, a missing table counts as zero columns.
    ''' </summary>
    Private Function GetColumnCount(ByVal e As DataTable) As Int32
        If e Is Nothing Then Return 0
        Return e.Columns.Count
    End Function

    ''' <summary>
    ''' Builds a one-row table that pairs lvtbc from the row of e keyed by m_ID_DV with csdtqhc from
    ''' row i. Returns Nothing when either input is Nothing or e has no rows.
    ''' </summary>
    Private Function GetTreeVCurrentRow(ByVal e As DataTable, ByVal i As DataRow) As DataTable
        If e Is Nothing Or i Is Nothing Then Return Nothing
        If e.Rows.Count <= 0 Then Return Nothing

        Dim dt As DataTable = Nothing
#Region "Create Schema"
        Dim colCode As DataColumn = New DataColumn("lvtbc", GetType(String))
        colCode.Caption = "Caption1"
        Dim colName As DataColumn = New DataColumn("csdtqhc", GetType(String))
        colName.Caption = "Caption2"
        dt = New DataTable("LayLuoi")
        dt.Columns.AddRange(New DataColumn() {colCode, colName})
#End Region
        Dim drTree As DataRow = Nothing
        Dim drGrid As DataRow = Nothing
        Dim KeysGrid() As DataColumn
        Dim col As DataColumn = e.Columns("ID_DV")
        KeysGrid = New DataColumn(0) {}
        KeysGrid(0) = col
        ' Keying e on ID_DV lets Rows.Find look up m_ID_DV below. ID_DV values in e must be unique
        ' and non-null, or this assignment throws.
        e.PrimaryKey = KeysGrid
#Region "Create data"
        ' When m_ID_DV is 0, the caller gets the empty two-column schema rather than Nothing.
        If m_ID_DV = 0 Then Return dt
        drTree = e.Rows.Find(m_ID_DV)
        drGrid = dt.NewRow()
        ' A value is copied only when it is neither DBNull nor an empty string, so both of those
        ' cases end up as DBNull.
        drGrid("lvtbc") = IIf(Not IsDBNull(drTree("lvtbc")) AndAlso drTree("lvtbc") <> "", drTree("lvtbc"), DBNull.Value)
        drGrid("csdtqhc") = IIf(Not IsDBNull(i("csdtqhc")) AndAlso i("csdtqhc") <> "", i("csdtqhc"), DBNull.Value)
        dt.Rows.Add(drGrid)
#End Region

        Return dt
    End Function

    Private Function GetFormat(ByVal e As DataTable) As DataTable
        If e Is Nothing Then Return Nothing
        If e.Rows.Count <= 0 Then Return Nothing
        Dim dt As DataTable = Nothing
#Region "Create Schema"
        dt = New DataTable("LayFormat")
        Dim colFirst As DataColumn = New DataColumn("Column1", GetType(String))
        colFirst.Caption = "Caption3"
        Dim colCode As DataColumn = New DataColumn("ID_DV", GetType(Int64))
        colCode.Caption = "Caption4"
        Dim colName As DataColumn = New DataColumn("Ten_DV", GetType(String))
        colName.Caption = "Caption5"
        Dim colLast As DataColumn = New DataColumn("Column4", GetType(String))
        colLast.Caption = "Caption6"
        dt.Columns.AddRange(New DataColumn() {colFirst, colCode, colName, colLast})
#End Region
        Dim KeysGrid() As DataColumn
        ' Keying on KeyColumn needs that column in e with unique values. The copy loop below does
        ' not use the key.
        KeysGrid = New DataColumn() {e.Columns("KeyColumn")}
        e.PrimaryKey = KeysGrid
        Dim dr As DataRow = Nothing
        For Each row As DataRow In e.Rows
            dr = dt.NewRow()
            dr("Column1") = IIf(Not IsDBNull(row("Column1")) AndAlso row("Column1") <> "", row("Column1"), DBNull.Value)
            ' ID_DV skips the empty-string test because the target column is Int64.
            dr("ID_DV") = IIf(Not IsDBNull(row("ID_DV")), row("ID_DV"), DBNull.Value)
            dr("Ten_DV") = IIf(Not IsDBNull(row("Ten_DV")) AndAlso row("Ten_DV") <> "", row("Ten_DV"), DBNull.Value)
            dr("Column4") = IIf(Not IsDBNull(row("Column4")) AndAlso row("Column4") <> "", row("Column4"), DBNull.Value)
            dt.Rows.Add(dr)
        Next
        Return dt
    End Function
#End Region

End Class
