' Builds a one-row DataTable for the form from two lookup tables and a source row, combining names
' looked up by the form's m_ID_DT and m_ID_DV with the source row's note. e_IsMissing checks the
' three inputs before BuildAllowanceTable reads any of them.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.C1Excel

Partial Public Class QuaTrinhPhuCapForm
    Inherits TELDARA.CoreLib.FormBase16

    Private Function BuildAllowanceTable(tableDT As DataTable, tableDV As DataTable, sourceRow As DataRow) As DataTable
        Dim result As DataTable
        Dim colTenDT As DataColumn
        Dim colIdPT As DataColumn
        Dim colTenDV As DataColumn
        Dim colGhiChu As DataColumn
        Dim keyDT() As DataColumn
        Dim keyDV() As DataColumn
        Dim newRow As DataRow
        Dim rowDT As DataRow
        Dim rowDV As DataRow

        If e_IsMissing(tableDT, tableDV, sourceRow) Then
            Return Nothing
        End If

        ' An empty lookup table also gives Nothing, the same result as a missing argument, so a
        ' caller cannot tell the two cases apart.
        If tableDT.Rows.Count <= 0 Or tableDV.Rows.Count <= 0 Then
            Return Nothing
        End If

        result = New DataTable("QuaTrinhPhuCap")

        colTenDT = New DataColumn("TEN_DT", GetType(String))
        colTenDT.Caption = "Ten doi tuong"

        colIdPT = New DataColumn("ID_PT", GetType(Integer))
        colIdPT.Caption = "ID_PT"

        colTenDV = New DataColumn("TEN_DV", GetType(String))
        colTenDV.Caption = "Ten don vi"

        colGhiChu = New DataColumn("GHI_CHU", GetType(String))
        colGhiChu.Caption = "Ghi chu"

        result.Columns.AddRange(New DataColumn() {colTenDT, colIdPT, colTenDV, colGhiChu})

        ' Setting PrimaryKey changes the caller's tables, and Rows.Find needs it to search them by
        ' ID_DT and ID_DV.
        keyDT = New DataColumn() {tableDT.Columns("ID_DT")}
        keyDV = New DataColumn() {tableDV.Columns("ID_DV")}
        tableDT.PrimaryKey = keyDT
        tableDV.PrimaryKey = keyDV

        ' When m_ID_DT is 0 the caller gets the four columns with no rows, not the Nothing
        ' returned above.
        If m_ID_DT = 0 Then
            Return result
        End If

        rowDT = tableDT.Rows.Find(m_ID_DT)
        rowDV = tableDV.Rows.Find(m_ID_DV)

        newRow = result.NewRow()
        ' Each copy turns both DBNull and "" into DBNull, so a blank value is stored as null,
        ' never as an empty string.
        newRow("TEN_DT") = IIf(Not IsDBNull(rowDT("TEN_DT")) AndAlso rowDT("TEN_DT") <> "", rowDT("TEN_DT"), DBNull.Value)
        newRow("ID_PT") = IIf(Not IsDBNull(rowDT("ID_PT")), rowDT("ID_PT"), DBNull.Value)
        newRow("TEN_DV") = IIf(Not IsDBNull(rowDV("TEN_DV")) AndAlso rowDV("TEN_DV") <> "", rowDV("TEN_DV"), DBNull.Value)
        newRow("GHI_CHU") = IIf(Not IsDBNull(sourceRow("GHI_CHU")) AndAlso sourceRow("GHI_CHU") <> "", sourceRow("GHI_CHU"), DBNull.Value)
        result.Rows.Add(newRow)

        Return result
    End Function

    Private Shared Function e_IsMissing(tableDT As DataTable, tableDV As DataTable, sourceRow As DataRow) As Boolean
        ' Returns True when any one of the three arguments is Nothing.
        Return tableDT Is Nothing Or tableDV Is Nothing Or sourceRow Is Nothing
    End Function
End Class
