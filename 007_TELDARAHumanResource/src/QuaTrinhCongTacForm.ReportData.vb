' Builds the report DataTables and counts their size. One builder joins a decision record, a
' position record and a supplied row into a one-row table. The other copies each placement row
' into a six-column table. Both builders return Nothing on missing or empty input, so the two
' counters treat Nothing as zero. Empty strings in most text fields become DBNull, so blank values
' and absent values look the same further on.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common
Imports TELDARA.ExcelHelper
Imports TELDARA.OpenXML
Imports C1.Win.C1Ribbon
Imports TELDARA.CoreLib

Partial Public Class QuaTrinhCongTacForm
    Inherits TELDARA.CoreLib.FormBase16


    ''' <summary>
    ''' The form fields m_ID_DT and m_ID_DV choose the rows. m_ID_DT is looked up in ds by PKI and
    ''' m_ID_DV in ds_chucvu by ID_CV. dr_dt supplies only ID_BP.
    ''' </summary>
    Private Function CreateData_ChucVuCBNV(ByVal ds As DataTable, ByVal ds_chucvu As DataTable, ByVal dr_dt As DataRow) As DataTable

        If ds Is Nothing Or ds_chucvu Is Nothing Or dr_dt Is Nothing Then Return Nothing
        If ds.Rows.Count <= 0 Or ds_chucvu.Rows.Count <= 0 Then Return Nothing


        Dim dt As New DataTable("TABLE")

        Dim col_QDCTC_NAME As New DataColumn("QDCTC_NAME", GetType(System.String))
        col_QDCTC_NAME.Caption = "Tên quyết định"
        Dim col_ID_Chucvu_Di As New DataColumn("ID_Chucvu_Di", GetType(System.Object))
        col_ID_Chucvu_Di.Caption = "Chức vụ đi"
        Dim col_OTHER_CONTENTS As New DataColumn("OTHER_CONTENTS", GetType(System.String))
        col_OTHER_CONTENTS.Caption = "Nội dung khác"
        Dim col_ID_BP As New DataColumn("ID_BP", GetType(System.String))
        col_ID_BP.Caption = "Bộ phận"

        dt.Columns.AddRange(New DataColumn() {col_QDCTC_NAME, col_ID_Chucvu_Di, col_OTHER_CONTENTS, col_ID_BP})

        Dim ColumnsPK As DataColumn() = {ds.Columns("PKI")}

        Dim column As DataColumn() = {ds_chucvu.Columns("ID_CV")}

        ' Assigning these keys lets Rows.Find work below. It changes the caller's tables and
        ' throws if PKI or ID_CV holds duplicate or null values.
        ds.PrimaryKey = ColumnsPK
        ds_chucvu.PrimaryKey = column

        ' When m_ID_DT is 0 the result is an empty table that still has its columns, not Nothing.
        ' Otherwise it has exactly one row, or is Nothing when either record is not found.
        If m_ID_DT <> 0 Then
            Dim row As DataRow = ds.Rows.Find(m_ID_DT)
            Dim row_dv As DataRow = ds_chucvu.Rows.Find(m_ID_DV)
            If row Is Nothing OrElse row_dv Is Nothing Then Return Nothing
            Dim new_rowSource As DataRow = dt.NewRow
            ' AndAlso keeps the string comparison from running on DBNull. For example, "" is
            ' stored as DBNull, while any other text is copied unchanged. The same pattern applies
            ' to OTHER_CONTENTS and ID_BP.
            new_rowSource("QDCTC_NAME") = IIf(Not IsDBNull(row("QDCTC_NAME")) AndAlso row("QDCTC_NAME") <> "", row("QDCTC_NAME"), DBNull.Value)
            ' ID_Chucvu_Di is only checked for DBNull, not for "", because its result column is
            ' typed Object.
            new_rowSource("ID_Chucvu_Di") = IIf(Not IsDBNull(row("ID_Chucvu_Di")), row("ID_Chucvu_Di"), DBNull.Value)
            new_rowSource("OTHER_CONTENTS") = IIf(Not IsDBNull(row_dv("OTHER_CONTENTS")) AndAlso row_dv("OTHER_CONTENTS") <> "", row_dv("OTHER_CONTENTS"), DBNull.Value)
            new_rowSource("ID_BP") = IIf(Not IsDBNull(dr_dt("ID_BP")) AndAlso dr_dt("ID_BP") <> "", dr_dt("ID_BP"), DBNull.Value)
            dt.Rows.Add(new_rowSource)
        End If

        Return dt

    End Function

    ''' <summary>
    ''' Copies every row of ds, so the result has as many rows as ds. Each source row must have all
    ''' six named columns, or the indexer throws.
    ''' </summary>
    Private Function CreateData_DonViXP(ByVal ds As DataTable) As DataTable

        If ds Is Nothing Then Return Nothing
        If ds.Rows.Count <= 0 Then Return Nothing

        Dim dt As New DataTable("TABLE")

        Dim col_CONTENTS As New DataColumn("CONTENTS", GetType(System.Object))
        col_CONTENTS.Caption = "Nội dung"
        Dim col_ID_DV_XEP As New DataColumn("Name_BP", GetType(System.Object))
        col_ID_DV_XEP.Caption = "Tên bộ phận"
        Dim col_QDCTC_NAME As New DataColumn("QUYET_DINH", GetType(System.String))
        col_QDCTC_NAME.Caption = "Quyết định"
        Dim col_NGAY_HUONG As New DataColumn("ngay_hieu_luc", GetType(System.String))
        col_NGAY_HUONG.Caption = "Ngày hiệu lực"
        Dim col_ID_CV_XEP As New DataColumn("Name_CV", GetType(System.String))
        col_ID_CV_XEP.Caption = "Tên chức vụ"
        Dim col_NGAY_THOI As New DataColumn("ngay_ket_thuc", GetType(System.DateTime))
        col_NGAY_THOI.Caption = "Ngày kết thúc"

        dt.Columns.AddRange(New DataColumn() {col_CONTENTS, col_ID_DV_XEP, col_QDCTC_NAME, col_NGAY_HUONG, col_ID_CV_XEP, col_NGAY_THOI})

        Dim row As DataRow
        For Each row In ds.Rows
            Dim new_row As DataRow = dt.NewRow
            ' CONTENTS and Name_BP keep empty strings as they are. Only the following four fields
            ' turn "" into DBNull.
            new_row("CONTENTS") = IIf(Not IsDBNull(row("CONTENTS")), row("CONTENTS"), DBNull.Value)
            new_row("Name_BP") = IIf(Not IsDBNull(row("Name_BP")), row("Name_BP"), DBNull.Value)
            new_row("QUYET_DINH") = IIf(Not IsDBNull(row("QUYET_DINH")) AndAlso row("QUYET_DINH") <> "", row("QUYET_DINH"), DBNull.Value)
            new_row("ngay_hieu_luc") = IIf(Not IsDBNull(row("ngay_hieu_luc")) AndAlso row("ngay_hieu_luc") <> "", row("ngay_hieu_luc"), DBNull.Value)
            new_row("Name_CV") = IIf(Not IsDBNull(row("Name_CV")) AndAlso row("Name_CV") <> "", row("Name_CV"), DBNull.Value)
            ' The target column is DateTime, so any non-empty value here must convert to a date
            ' when it is assigned.
            new_row("ngay_ket_thuc") = IIf(Not IsDBNull(row("ngay_ket_thuc")) AndAlso row("ngay_ket_thuc") <> "", row("ngay_ket_thuc"), DBNull.Value)
            dt.Rows.Add(new_row)
        Next

        Return dt

    End Function

    ''' <summary>
    ''' Returns 0 for Nothing, which matches what either builder returns on missing or empty input.
    ''' </summary>
    Private Function GetColumnCount(ByVal dt As DataTable) As Integer

        If dt Is Nothing Then Return 0

        Return dt.Columns.Count

    End Function

    ''' <summary>
    ''' Returns 0 for Nothing. A table from CreateData_ChucVuCBNV gives 0 when m_ID_DT is 0 and 1
    ''' otherwise.
    ''' </summary>
    Private Function GetRowCount(ByVal dt As DataTable) As Integer

        If dt Is Nothing Then Return 0

        Return dt.Rows.Count

    End Function

End Class
