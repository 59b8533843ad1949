' Holds the shared state of a form that derives from FormBase16 and imports TELDARA.Dictionary:
' document-type identifiers, a transaction reference, a string-keyed value dictionary and many
' DataTables for lookups, details, grid, subtotals and reports. None of these fields is
' initialized where it is declared, so each starts as Nothing or zero.
Imports TELDARA.Dictionary

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Khai báo các Control"

    Private _components As System.ComponentModel.IContainer

#End Region

#Region "Biến nội bộ của Form"

    Private _pendingReference As String

#End Region

#Region "Biến loại chứng từ"

    ''' <summary>
    ''' These two fields are Public, so code outside the class can set the document type; until then
    ''' the integer reads 0 and the string is Nothing.
    ''' </summary>
    Public m_ID_LOAI_CT2 As Integer
    Public m_MA_LOAI_CT As String

#End Region

#Region "Khai báo các đối tượng dùng chung"

    ''' <summary>
    ''' Đối tượng để query thông tin Kho
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Kho As KhoClass

    Private _lookupTable As DataTable

    Private _goodsTable As DataTable

    Private m_dtKhoanMuc As DataTable

    Private DetailTable As DataTable

    Private ItemTable As DataTable

    Public m_dtINDEX As DataTable

#End Region

#Region "Biến dùng cho lưới và in"

    ''' <summary>
    ''' As an Integer field it starts at zero.
    ''' </summary>
    Private _currentPageIndex As Integer

    Private _gridTable As DataTable
    Private _resourceTable As DataTable
    Private _subtotalTable As DataTable
    Private _reportTable As DataTable

#End Region

#Region "Biến quyền"

#End Region

#Region "Biến dơn vị tính "

#End Region

#Region "Biến cho TransactionDB_Ref"

    Private _transactionRef As TELDARA.Transaction.TransactionRef

#End Region

    ''' <summary>
    ''' This field is declared without New, so the dictionary is Nothing until it is assigned, and
    ''' reading from it or adding to it before then throws a NullReferenceException.
    ''' </summary>
    Private _extraValues As Dictionary(Of String, Object)

    Private _detailTable As DataTable

    Private ObjectTable As DataTable

    Private _warehouseTable As DataTable

    Private _contractTable2 As DataTable
    Private _itemCategoryTable As DataTable
    Private _taskTable As DataTable

#Region " Biến dùng để tham chiếu phát sinh hợp đồng "

#End Region

    Private _contractTable As DataTable
    Private _lotTable As DataTable
    Private _fundTable As DataTable
    Private _assetTable As DataTable
    Private _journalTable As DataTable

End Class
