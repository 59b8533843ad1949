' Sets up a form derived from FormBase16 that holds voucher-type settings, helper objects created
' when the form is built, and data tables. The constructor first builds the form's controls, then
' makes c1gPSTH the active grid and clears m_PhanBoChiPhi.ReportView. Dispose releases the
' component container before the base form disposes.
Imports TELDARA.Data
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Vouchers
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
Imports TELDARA.Importer
Imports TELDARA.LogManager
Imports TELDARA.Extensions
Imports TELDARA.Report.Common
Imports System.ComponentModel
Imports System.Windows.Forms
Imports TELDARA.Inventory.DinhMuc

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class NhapKhoListForm
    Inherits FormBase16
#Region "   Fields   "

    Private _components As IContainer

    ''' <summary>
    ''' Public settings with defaults: ID 0, form type an empty string, and the type code Nothing
    ''' until assigned.
    ''' </summary>
    Public m_ID_LOAI_CT As Int32 = 0
    Public m_MA_LOAI_CT As String
    Public m_FormType As String = ""

    ''' <summary>
    ''' These helpers are created during construction, before the constructor body runs.
    ''' </summary>
    Private _goodsTransaction As PhatSinhHangHoaClass = New PhatSinhHangHoaClass()
    Private _phatSinhHangHoaMain As PhatSinhHangHoaMainClass = New PhatSinhHangHoaMainClass()
    Private _voucher As TELDARA.Dictionary.ChungTuClass = New TELDARA.Dictionary.ChungTuClass()
    Private _donViTinh As DonViTinhClass = New DonViTinhClass()
    Public PostedStatus As Boolean

    Private _gridData As DataTable

    Private _groupOnColumn As String = ""
    Private _totalOnColumn As String = ""

    Private _detailTable As DataTable
    Private _tableSummary As DataTable
    Private _tableWarehouse As DataTable


#End Region

#Region "   Constructors   "

    Public Sub New()
        InitializeComponent()

        ' This runs after InitializeComponent, which builds the form's controls.
        Me.ActiveGrid = c1gPSTH

        m_PhanBoChiPhi.ReportView = String.Empty
    End Sub

#End Region

#Region "   Destructors   "

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form is disposed even if disposing the container
        ' throws.
        Try
            If disposing AndAlso (_components IsNot Nothing) Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
