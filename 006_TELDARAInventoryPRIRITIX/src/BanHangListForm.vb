' Holds the state of a list form built on FormBase16: two grid controls with their public
' DataTables, helper class instances created along with the form, document-type id and code
' fields, and a form-type string. The constructor builds the designer layout, and Dispose releases
' the component container before the base form.
Imports TELDARA.Dictionary
Imports TELDARA.Inventory
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Report.Common
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports System.ComponentModel
Imports TELDARA.Importer
Imports TELDARA.LogManager

Partial Public Class BanHangListForm
    Inherits FormBase16

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Private WithEvents grdPSCT As TELDARA.Controls.GridControl
    Private WithEvents grdPSTH As TELDARA.Controls.GridControl

    Public m_dtPSTH As DataTable
    Public m_dtPSCT As DataTable


    Private _mainClass As PhatSinhHangHoaMainClass = New PhatSinhHangHoaMainClass
    Private _sub1Class As PhatSinhHangHoaSub1Class = New PhatSinhHangHoaSub1Class
    ''' <summary>
    ''' Starts at 0, while m_MA_LOAI_CT starts as Nothing rather than an empty string like
    ''' m_FormType.
    ''' </summary>
    Public m_ID_LOAI_CT As Integer = 0
    Public m_MA_LOAI_CT As String

    Private _goodsGenerator As PhatSinhHangHoaClass = New PhatSinhHangHoaClass
    Private _voucher As ChungTuClass = New ChungTuClass

    Public m_FormType As String = ""
    Private _currentCode As String = ""
    Private _currentName As String = ""

    Private _lookupTable As DataTable
    Private _salesTable As DataTable
#Region " Constructor "

    ''' <summary>
    ''' The base form is constructed first, and the designer setup then runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only on explicit disposal, and only if it exists;
        ' the base Dispose runs in every case.
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class 'BanHangListForm
