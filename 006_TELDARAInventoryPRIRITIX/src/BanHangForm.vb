Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Transaction
Imports TELDARA.Extensions
Imports TELDARA.Report.Common
Imports TELDARA.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class BanHangForm
    Inherits FormBase16

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

#Region "Private Fields"

    ''' <summary>
    ''' These are public fields, not properties, so any code holding the form can replace a table
    ''' object without the form being notified. Each is Nothing until assigned.
    ''' </summary>
    Public m_dtTTINH As DataTable
    Public m_dtHDong As DataTable
    Public WarehouseTable As DataTable
    Public m_dtNL As DataTable
    Public ProductTable As DataTable
    'Dictionary Class
    Private _tableDraft As DataTable

    Public GoodsDetailTable As DataTable

    Private _cartTable As DataTable

    Public m_dtpthuc_tt As DataTable
    Public AccountTable As DataTable
    Public m_dtNVAT As DataTable

    Public m_dtKM As DataTable
    Public m_dtVV As DataTable

    Public m_dtNV As DataTable
#Region "Phat sinh hang hoa"


    Public m_dtPSHH_CT1 As DataTable

#End Region

    Public m_dtINDEX As DataTable

#End Region

    ''' <summary>
    ''' An Integer field starts at 0, which is also the index of a first row, so an unassigned value
    ''' cannot be told apart from row 0.
    ''' </summary>
    Private _currentRow As Integer

#Region "Kinh nghiem Public"
    ''' <summary>
    ''' This Long starts at 0 until assigned.
    ''' </summary>
    Public m_ID_PS As Long
    Public m_TienNT As Boolean
    Public m_MA_KHO As String
    Public m_ID_KHO As Integer
    Public m_ID_LOAI_CT As Integer
    Public m_ID_LOAI_CT2 As Integer
    Public m_MA_LOAI_CT As String
#End Region

    Private _costDetailTable As DataTable

#Region "Fields"
#Region "2T changes"
    ''' <summary>
    ''' The full Global.System path is needed because a bare Dictionary here resolves to the
    ''' TELDARA.Dictionary namespace, not the generic collection. String keys use the default
    ''' ordinal, case-sensitive comparer, so keys differing only in letter case are separate
    ''' entries. The field is Nothing until an instance is created.
    ''' </summary>
    Private _formValues As Global.System.Collections.Generic.Dictionary(Of String, Object)
    Private _transactionRef As TransactionRef
#End Region
#End Region

    Private _tableOpenItems As DataTable
    Private _detailTable As DataTable
    Private _objectTable As DataTable
    Private ItemTable As DataTable
    Private TaskTable As DataTable

    Private _contractTable As DataTable
    Private _tableHistory As DataTable

End Class
