' Writes a salary-history update and builds a one-row display table for the current record. The
' click handler reads ID_DT from the current row of UltraGridDanhMuc and ID_QTL from the current
' row of UltraGridChiTiet, then passes them to the stored procedure UPDATE_QUATRINH_LUONG.
' JoinTables looks up the form fields m_ID_DT and m_ID_DV in two keyed tables and merges the
' matches with a supplied unit row.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls

Partial Public Class QuaTrinhLuongForm
    Inherits FormBase16

#Region "Procedures"

    Private Sub ButtonCapNhat_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim ID_DT As Int32 = 0

        ' A negative Row means there is no current row, so the ID stays 0.
        If UltraGridDanhMuc.Row >= 0 Then
            ID_DT = CInt(Nz(UltraGridDanhMuc(UltraGridDanhMuc.Row, "ID_DT"), 0))
        End If

        Dim ID_QTL As Int32 = 0

        If UltraGridChiTiet.Row >= 0 Then
            ID_QTL = CInt(Nz(UltraGridChiTiet(UltraGridChiTiet.Row, "ID_QTL"), 0))
        End If

        Dim arg As List(Of DbParameter) = New List(Of DbParameter)

        arg.Add(New DbParameter("ID_DOITUONG", ID_DT, False))
        arg.Add(New DbParameter("ID_QUATRINH", ID_QTL, False))

        ' Both parameters are always sent, so a grid with no current row passes 0 to the
        ' procedure.
        DataProvider.ExecuteNonQuery("UPDATE_QUATRINH_LUONG", arg)

    End Sub

    Private Function JoinTables(ByVal tableDataIn As DataTable, ByVal tableDonVi As DataTable, ByVal rowDonVi As DataRow) As DataTable

        ' Missing inputs or empty tables yield Nothing, unlike the row-less table returned when
        ' m_ID_DT is 0.
        If tableDataIn Is Nothing Or tableDonVi Is Nothing Or rowDonVi Is Nothing Then Return Nothing

        If tableDataIn.Rows.Count <= 0 Or tableDonVi.Rows.Count <= 0 Then Return Nothing

        Dim rowTableBoPhan As DataRow
        Dim rowTableDonVi As DataRow
        Dim tableResult As DataTable
        Dim row As DataRow
        Dim columnTenDT As DataColumn, columnID_DV As DataColumn, columnTenBP As DataColumn, columnTenDV As DataColumn
        Dim columns As DataColumn()
        Dim columnsDonVi As DataColumn()

        tableResult = New DataTable("#Table_QuaTrinhLuong")

        columnTenDT = New DataColumn("TenDT", GetType(String))
        columnTenDT.Caption = "Tên đối tượng"

        columnID_DV = New DataColumn("ID_DV", GetType(Int32))
        columnID_DV.Caption = "Đơn vị"

        columnTenBP = New DataColumn("TenBP", GetType(String))
        columnTenBP.Caption = "Bộ phận"

        columnTenDV = New DataColumn("TenDV", GetType(String))
        columnTenDV.Caption = "Tên đơn vị"

        tableResult.Columns.AddRange(New DataColumn() {columnTenDT, columnID_DV, columnTenBP, columnTenDV})

        columns = New DataColumn() {tableDataIn.Columns("ID_DT")}
        columnsDonVi = New DataColumn() {tableDonVi.Columns("ID")}

        ' Rows.Find needs these primary keys. Setting them also changes the caller's tables and
        ' throws if ID_DT or ID values repeat.
        tableDataIn.PrimaryKey = columns
        tableDonVi.PrimaryKey = columnsDonVi

        If m_ID_DT = 0 Then Return tableResult

        rowTableBoPhan = tableDataIn.Rows.Find(m_ID_DT)
        rowTableDonVi = tableDonVi.Rows.Find(m_ID_DV)

        row = tableResult.NewRow

        ' Both DBNull and an empty string end up as DBNull in the result.
        row("TenDT") = IIf(Not IsDBNull(rowTableBoPhan("TenDT")) AndAlso rowTableBoPhan("TenDT") <> "", rowTableBoPhan("TenDT"), DBNull.Value)
        row("ID_DV") = IIf(Not IsDBNull(rowTableBoPhan("ID_DV")), rowTableBoPhan("ID_DV"), DBNull.Value)
        row("TenBP") = IIf(Not IsDBNull(rowTableDonVi("TenBP")) AndAlso rowTableDonVi("TenBP") <> "", rowTableDonVi("TenBP"), DBNull.Value)
        ' TenDV is read directly from the supplied rowDonVi rather than found by a lookup.
        row("TenDV") = IIf(Not IsDBNull(rowDonVi("TenDV")) AndAlso rowDonVi("TenDV") <> "", rowDonVi("TenDV"), DBNull.Value)

        tableResult.Rows.Add(row)

        Return tableResult

    End Function

#End Region

End Class
