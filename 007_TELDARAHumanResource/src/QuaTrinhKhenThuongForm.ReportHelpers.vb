' Builds the DataTables this form uses for display: one with a single summary row and one with
' captioned columns for a grid. PrepareDataTable combines a person table and a department table,
' looked up through the form fields m_ID_DT and m_ID_DV, with one extra source row.
' copy_FlexGridData copies a decision table row by row into six captioned columns. Both turn blank
' strings into DBNull and return Nothing on null or empty input, so callers must test for Nothing
' before binding. The click handler logs an update against m_ID_DT.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.Ribbon

Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.FormBase
Imports TELDARA.CoreSystem.SystemDb
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.Utils
Imports TELDARA.LogManager
Imports TELDARA.Report.Common

Imports DBTableStruct = TELDARA.Dictionary.DBTableStruct
Imports TELDARA.Controls

Partial Public Class QuaTrinhKhenThuongForm : Inherits FormBase16

    ''' <summary>
    ''' The name and the NGAY_TT date are read from e, the department TEN from i, and USER_NAME from
    ''' o. So e must carry an NGAY_TT column as well as HO_TEN and ID.
    ''' </summary>
    Private Function PrepareDataTable(ByVal e As DataTable, ByVal i As DataTable, ByVal o As DataRow) As DataTable
        If (e Is Nothing Or i Is Nothing Or o Is Nothing) Then Return Nothing
        '-- Kiem tra du lieu hop le.
        If (e.Rows.Count <= 0 Or i.Rows.Count <= 0) Then Return Nothing

        Dim s As DataTable
        s = New DataTable(Common.NhapLieuData)

        Dim HoTen_Column, Date_Column As DataColumn
        HoTen_Column = New DataColumn(DBTableStruct.NHANSU_QT058.HO_TEN, GetType(System.String))
        HoTen_Column.Caption = "Họ và tên"
        Date_Column = New DataColumn(DBTableStruct.QUY_TRINH_KT_KL.NGAY_TT, GetType(System.DateTime))
        Date_Column.Caption = "Ngày cập nhật"
        Dim BoPhan_Column, User_Column As DataColumn
        BoPhan_Column = New DataColumn(DBTableStruct.DM_BO_PHAN.TEN, GetType(System.String))
        BoPhan_Column.Caption = "Bộ phận"
        User_Column = New DataColumn(DBTableStruct.QUY_TRINH_KT_KL.USER_NAME, GetType(System.String))
        User_Column.Caption = "Người cập nhật"

        s.Columns.AddRange(
            New DataColumn() {
                HoTen_Column, Date_Column,
                BoPhan_Column, User_Column
            }
        )

        ' Setting PrimaryKey changes the caller's tables, not copies of them. Rows.Find needs it,
        ' and setting it throws if the ID column holds duplicate or null values.
        Dim e_Keys() As DataColumn = New DataColumn() {e.Columns(DBTableStruct.NHANSU_QT058.ID)}
        Dim i_Keys() As DataColumn = New DataColumn() {i.Columns(DBTableStruct.DM_BO_PHAN.ID)}
        e.PrimaryKey = e_Keys
        i.PrimaryKey = i_Keys

        ' When m_ID_DT is 0, the table is returned with its four columns but no rows.
        If Me.m_ID_DT <> 0 Then
            ' Find returns Nothing on a miss; the cells that row would fill are then left
            ' DBNull.
            Dim pRow As DataRow = e.Rows.Find(Me.m_ID_DT)
            ' The department lookup uses m_ID_DV and is not gated by its own zero check. A miss
            ' simply leaves Bộ phận as DBNull.
            Dim oRow As DataRow = i.Rows.Find(Me.m_ID_DV)
            Dim row As DataRow = s.NewRow()

            ' A blank name and a missing person both come out as DBNull, so the grid cannot tell
            ' them apart. For example, HO_TEN = "" gives DBNull, and HO_TEN = "An" is copied as
            ' is.
            row(DBTableStruct.NHANSU_QT058.HO_TEN) = If(pRow IsNot Nothing AndAlso Not IsDBNull(pRow(DBTableStruct.NHANSU_QT058.HO_TEN)) AndAlso pRow(DBTableStruct.NHANSU_QT058.HO_TEN) <> "", pRow(DBTableStruct.NHANSU_QT058.HO_TEN), DBNull.Value)
            row(DBTableStruct.QUY_TRINH_KT_KL.NGAY_TT) = If(pRow IsNot Nothing AndAlso Not IsDBNull(pRow(DBTableStruct.QUY_TRINH_KT_KL.NGAY_TT)), pRow(DBTableStruct.QUY_TRINH_KT_KL.NGAY_TT), DBNull.Value)
            row(DBTableStruct.DM_BO_PHAN.TEN) = If(oRow IsNot Nothing AndAlso Not IsDBNull(oRow(DBTableStruct.DM_BO_PHAN.TEN)) AndAlso oRow(DBTableStruct.DM_BO_PHAN.TEN) <> "", oRow(DBTableStruct.DM_BO_PHAN.TEN), DBNull.Value)
            ' IIf evaluates both branches. Unlike the If calls above, o(USER_NAME) is always read,
            ' which is acceptable because o was checked for Nothing at the top.
            row(DBTableStruct.QUY_TRINH_KT_KL.USER_NAME) = IIf(Not IsDBNull(o(DBTableStruct.QUY_TRINH_KT_KL.USER_NAME)) AndAlso o(DBTableStruct.QUY_TRINH_KT_KL.USER_NAME) <> "", o(DBTableStruct.QUY_TRINH_KT_KL.USER_NAME), DBNull.Value)

            s.Rows.Add(row)
        End If

        Return s
    End Function

#Region "Loading information into FlexGrid"

    ''' <summary>
    ''' Returns Nothing for a null or row-less input, not an empty table. Otherwise it returns a
    ''' table with the same row count and order as e.
    ''' </summary>
    Private Function copy_FlexGridData(ByVal e As DataTable) As DataTable
        Dim s As DataTable
        '-- Kiem tra du lieu hop le.
        If e Is Nothing Then Return Nothing
        If e.Rows.Count <= 0 Then Return Nothing

        s = New DataTable(Common.FlexGridData)

        Dim SoQD_Column, HinhThuc_Column, NgayQD_Column As DataColumn
        SoQD_Column = New DataColumn(DBTableStruct.QUY_TRINH_KT_KL.SO_QD, GetType(String))
        SoQD_Column.Caption = "Số quyết định"
        HinhThuc_Column = New DataColumn(DBTableStruct.QUY_TRINH_KT_KL.HINH_THUC, GetType(String))
        HinhThuc_Column.Caption = "Hình thức"
        NgayQD_Column = New DataColumn(DBTableStruct.QUY_TRINH_KT_KL.NGAY_QD, GetType(DateTime))
        NgayQD_Column.Caption = "Ngày quyết định"
        Dim NoiDung_Column, CapQD_Column, GhiChu_Column As DataColumn
        NoiDung_Column = New DataColumn(DBTableStruct.QUY_TRINH_KT_KL.NOI_DUNG, GetType(String))
        NoiDung_Column.Caption = "Nội dung"
        CapQD_Column = New DataColumn(DBTableStruct.QUY_TRINH_KT_KL.CAP_QD, GetType(String))
        CapQD_Column.Caption = "Cấp quyết định"
        GhiChu_Column = New DataColumn(DBTableStruct.QUY_TRINH_KT_KL.GHI_CHU, GetType(String))
        GhiChu_Column.Caption = "Ghi chú"

        s.Columns.AddRange(New DataColumn() {SoQD_Column, HinhThuc_Column, NgayQD_Column, NoiDung_Column, CapQD_Column, GhiChu_Column})

        For Each dr As DataRow In e.Rows
            Dim row As DataRow = s.NewRow()

            ' Each string column maps both DBNull and "" to DBNull. For example, SO_QD = "" is
            ' stored as DBNull and SO_QD = "12" as "12". The date column NGAY_QD is only checked
            ' for DBNull.
            row(DBTableStruct.QUY_TRINH_KT_KL.SO_QD) = IIf(Not IsDBNull(dr(DBTableStruct.QUY_TRINH_KT_KL.SO_QD)) AndAlso dr(DBTableStruct.QUY_TRINH_KT_KL.SO_QD) <> "", dr(DBTableStruct.QUY_TRINH_KT_KL.SO_QD), DBNull.Value)
            row(DBTableStruct.QUY_TRINH_KT_KL.HINH_THUC) = IIf(Not IsDBNull(dr(DBTableStruct.QUY_TRINH_KT_KL.HINH_THUC)) AndAlso dr(DBTableStruct.QUY_TRINH_KT_KL.HINH_THUC) <> "", dr(DBTableStruct.QUY_TRINH_KT_KL.HINH_THUC), DBNull.Value)
            row(DBTableStruct.QUY_TRINH_KT_KL.NGAY_QD) = IIf(Not IsDBNull(dr(DBTableStruct.QUY_TRINH_KT_KL.NGAY_QD)), dr(DBTableStruct.QUY_TRINH_KT_KL.NGAY_QD), DBNull.Value)
            row(DBTableStruct.QUY_TRINH_KT_KL.NOI_DUNG) = IIf(Not IsDBNull(dr(DBTableStruct.QUY_TRINH_KT_KL.NOI_DUNG)) AndAlso dr(DBTableStruct.QUY_TRINH_KT_KL.NOI_DUNG) <> "", dr(DBTableStruct.QUY_TRINH_KT_KL.NOI_DUNG), DBNull.Value)
            row(DBTableStruct.QUY_TRINH_KT_KL.CAP_QD) = IIf(Not IsDBNull(dr(DBTableStruct.QUY_TRINH_KT_KL.CAP_QD)) AndAlso dr(DBTableStruct.QUY_TRINH_KT_KL.CAP_QD) <> "", dr(DBTableStruct.QUY_TRINH_KT_KL.CAP_QD), DBNull.Value)
            row(DBTableStruct.QUY_TRINH_KT_KL.GHI_CHU) = IIf(Not IsDBNull(dr(DBTableStruct.QUY_TRINH_KT_KL.GHI_CHU)) AndAlso dr(DBTableStruct.QUY_TRINH_KT_KL.GHI_CHU) <> "", dr(DBTableStruct.QUY_TRINH_KT_KL.GHI_CHU), DBNull.Value)

            s.Rows.Add(row)
        Next

        Return s
    End Function

    ''' <summary>
    ''' Returns the number of columns, not a count of rows or valid entries, and 0 for Nothing.
    ''' </summary>
    Private Function countValid(ByVal e As DataTable) As Integer
        If e Is Nothing Then Return 0
        Return e.Columns.Count
    End Function

    ''' <summary>
    ''' Returns 0 for Nothing, so callers need not null-check before using the count.
    ''' </summary>
    Private Function countRows(ByVal e As DataTable) As Integer
        If e Is Nothing Then Return 0
        Return e.Rows.Count
    End Function

#End Region

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Logs under the form type's full name with m_ID_DT and two zero arguments. A 0 m_ID_DT is
        ' passed through unchanged.
        LogHelper.Show_Log_Update(GetType(QuaTrinhKhenThuongForm).FullName, m_ID_DT, 0, 0)
    End Sub
End Class
