' Builds the in-memory tables behind the training-process report: one table describes the training
' course and another lists its trainees, each with captioned columns. GetQuaTrinhDaoTao looks up
' its single row using the form's m_ID_DT and m_ID_DV fields, so those must be set before it is
' called. Both builders turn empty text and DBNull source values into DBNull, except gender, which
' becomes an empty string. The count helpers treat a missing table as having zero rows or columns.
Imports TELDARA.LogManager
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhDaoTaoForm
  Inherits FormBase16

#Region "Training data"

  ''' <summary>
  ''' Returns Nothing if any input is Nothing or either table is empty. Otherwise it returns a
  ''' four-column table that has one row when m_ID_DT is nonzero and no rows when it is zero.
  ''' </summary>
  Private Function GetQuaTrinhDaoTao(ByVal dt2 As DataTable, ByVal dtLoaiDT As DataTable,
                                    ByVal drLoaiDT As DataRow) As DataTable
    Dim dt As DataTable
    Dim colTaiLieuDT, colNgayDT, colTenDonVi, colLoaiDT As DataColumn
    Dim colCols2(), colCols3() As DataColumn
    Dim dr2, dr, drDonVi As DataRow
    If (dt2 Is Nothing Or dtLoaiDT Is Nothing Or drLoaiDT Is Nothing) Then Return Nothing
    If (dt2.Rows.Count <= 0 Or dtLoaiDT.Rows.Count <= 0) Then Return Nothing
    dt = New DataTable(XML_QUATRINHDAOTAO)
    colTaiLieuDT = New DataColumn(COLUMN_TAILIEUDAOTAO_TEN, GetType(String))
    colTaiLieuDT.Caption = CAPTION_TAILIEUDAOTAO_TEN
    colNgayDT = New DataColumn(COLUMN_NGAYDAOTAO, GetType(Date))
    colNgayDT.Caption = CAPTION_NGAYDAOTAO
    colTenDonVi = New DataColumn(COLUMN_TENDONVI, GetType(String))
    colTenDonVi.Caption = CAPTION_TENDONVI
    colLoaiDT = New DataColumn(COLUMN_LOAIDAOTAO_TEN, GetType(String))
    colLoaiDT.Caption = CAPTION_LOAIDAOTAO_TEN

    dt.Columns.AddRange(New DataColumn() {colTaiLieuDT, colNgayDT, colTenDonVi, colLoaiDT})
    colCols2 = New DataColumn() {dt2.Columns(COLUMN_KEY_DAOTAO)}
    colCols3 = New DataColumn() {dtLoaiDT.Columns(COLUMN_KEY_DONVI)}
    ' Assigning these primary keys changes the caller's tables, and Rows.Find needs them. dt2 is
    ' searched by COLUMN_KEY_DAOTAO, and dtLoaiDT is searched by COLUMN_KEY_DONVI.
    dt2.PrimaryKey = colCols2
    dtLoaiDT.PrimaryKey = colCols3
    If m_ID_DT <> 0 Then
      dr = dt2.Rows.Find(m_ID_DT)
      ' The unit name comes from the dtLoaiDT row matching m_ID_DV, while the training-type name
      ' comes from the drLoaiDT row passed in.
      drDonVi = dtLoaiDT.Rows.Find(m_ID_DV)
      'row
      dr2 = dt.NewRow()
      dr2(COLUMN_TAILIEUDAOTAO_TEN) = IIf(Not IsDBNull(dr(COLUMN_TAILIEUDAOTAO_TEN)) AndAlso dr(COLUMN_TAILIEUDAOTAO_TEN) <> "", dr(COLUMN_TAILIEUDAOTAO_TEN), DBNull.Value)
      dr2(COLUMN_NGAYDAOTAO) = IIf(Not IsDBNull(dr(COLUMN_NGAYDAOTAO)), dr(COLUMN_NGAYDAOTAO), DBNull.Value)
      dr2(COLUMN_TENDONVI) = IIf(Not IsDBNull(drDonVi(COLUMN_TENDONVI)) AndAlso drDonVi(COLUMN_TENDONVI) <> "", drDonVi(COLUMN_TENDONVI), DBNull.Value)
      dr2(COLUMN_LOAIDAOTAO_TEN) = IIf(Not IsDBNull(drLoaiDT(COLUMN_LOAIDAOTAO_TEN)) AndAlso drLoaiDT(COLUMN_LOAIDAOTAO_TEN) <> "", drLoaiDT(COLUMN_LOAIDAOTAO_TEN), DBNull.Value)
      dt.Rows.Add(dr2)
    End If
    Return dt
  End Function

#End Region

#Region "Trainees"

  ''' <summary>
  ''' Copies each source row into a new six-column table in the same order, so three source rows
  ''' give three output rows. A Nothing or empty source returns Nothing instead of an empty table.
  ''' </summary>
  Private Function GetQuaTrinhDaoTaoHV(ByVal dt2 As DataTable) As DataTable
    Dim dt, dt3 As DataTable
    Dim colTuNgay, colDenNgay, colMaNV, colHoTen, colDiem, colGioiTinh As DataColumn
    Dim dr, dr0 As DataRow
    If dt2 Is Nothing Then Return Nothing
    If dt2.Rows.Count <= 0 Then Return Nothing
    dt3 = New DataTable(XML_HOCVIEN)
    colTuNgay = New DataColumn(COLUMN_TUNGAY, GetType(Date))
    colTuNgay.Caption = CAPTION_TUNGAY
    colDenNgay = New DataColumn(COLUMN_DENNGAY, GetType(Date))
    colDenNgay.Caption = CAPTION_DENNGAY
    colMaNV = New DataColumn(COLUMN_MANHANVIEN, GetType(String))
    colMaNV.Caption = CAPTION_MANHANVIEN
    colHoTen = New DataColumn(COLUMN_HOTEN, GetType(String))
    colHoTen.Caption = CAPTION_HOTEN
    colDiem = New DataColumn(COLUMN_DIEM, GetType(Decimal))
    colDiem.Caption = CAPTION_DIEM
    colGioiTinh = New DataColumn(COLUMN_GIOITINH, GetType(String))
    colGioiTinh.Caption = CAPTION_GIOITINH

    dt3.Columns.AddRange(New DataColumn() {colTuNgay, colDenNgay, colMaNV, colHoTen, colDiem, colGioiTinh})
    'row
    For Each dr In dt2.Rows
      dr0 = dt3.NewRow()
      dr0(COLUMN_TUNGAY) = IIf(Not IsDBNull(dr(COLUMN_TUNGAY)), dr(COLUMN_TUNGAY), DBNull.Value)
      dr0(COLUMN_DENNGAY) = IIf(Not IsDBNull(dr(COLUMN_DENNGAY)), dr(COLUMN_DENNGAY), DBNull.Value)
      dr0(COLUMN_MANHANVIEN) = IIf(Not IsDBNull(dr(COLUMN_MANHANVIEN)) AndAlso dr(COLUMN_MANHANVIEN) <> "", dr(COLUMN_MANHANVIEN), DBNull.Value)
      dr0(COLUMN_HOTEN) = IIf(Not IsDBNull(dr(COLUMN_HOTEN)) AndAlso dr(COLUMN_HOTEN) <> "", dr(COLUMN_HOTEN), DBNull.Value)
      ' A score of zero or less is treated as missing. For example, 0 becomes DBNull and 7.5 is
      ' kept.
      dr0(COLUMN_DIEM) = IIf(Not IsDBNull(dr(COLUMN_DIEM)) AndAlso dr(COLUMN_DIEM) > 0, dr(COLUMN_DIEM), DBNull.Value)
      ' Unlike the other columns, a null gender is stored as an empty string rather than DBNull.
      dr0(COLUMN_GIOITINH) = IIf(IsDBNull(dr(COLUMN_GIOITINH)), "", dr(COLUMN_GIOITINH))
      dt3.Rows.Add(dr0)
    Next
    dt = dt3
    Return dt
  End Function

#End Region

#Region "Helpers"

  ''' <summary>
  ''' Gives 0 for Nothing, so a missing table counts as having no columns.
  ''' </summary>
  Private Function GetColumnCount(ByVal dt As DataTable) As Integer
    If dt IsNot Nothing Then
      Return dt.Columns.Count
    End If
    Return 0
  End Function

  ''' <summary>
  ''' Gives 0 for Nothing, matching the empty result that the builders above signal by returning
  ''' Nothing.
  ''' </summary>
  Private Function GetRowCount(ByVal dt As DataTable) As Integer
    If dt IsNot Nothing Then
      Return dt.Rows.Count
    End If
    Return 0
  End Function

#End Region

End Class
