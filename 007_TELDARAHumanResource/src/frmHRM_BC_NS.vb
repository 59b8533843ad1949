Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.ExcelHelper
Imports TELDARA.Common
Imports TELDARA.Dictionary
Imports TELDARA.SharedLib
Imports TELDARA.SharedLib.CoreData
Imports System.ComponentModel
Imports TELDARA.OpenXML
Imports System.Windows.Forms

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHRM_BC_NS
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the disposing path releases the component list; calls with disposing False skip it
        ' and go straight to the base class.
        If disposing Then
            ' components stays Nothing when the designer created nothing that needs the container,
            ' so this guard avoids a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
                ' The form state goes back to NOT_LOADED only when disposing and the container
                ' exists; otherwise it keeps its last value.
                m_FormAction = FormAction.NOT_LOADED
            End If
        End If
        ' Base disposal runs last and on every call, whether or not this form had components.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    Friend WithEvents cmbLoaiBCLuong As System.Windows.Forms.ComboBox
    Friend WithEvents chkCheckAll As System.Windows.Forms.CheckBox
    Friend WithEvents c1dThoiGian As C1.Win.C1Input.C1DateEdit

    ''' <summary>
    ''' Dim at class level makes this a Private field.
    ''' </summary>
    Dim m_ThongTinNhanSu As ThongTinNhanSuClass

    Private m_ReportCheckRedim As Boolean    ' Trạng thái redim Report Check
    Private m_PrintReport As Boolean    ' Trạng thái print report
    Private m_PrintApproved As Boolean         ' loại print : duyệt - không duyệt


    Private m_CheckValue As Int32     ' Giá trị checkbox
    Private m_TreeFilter As String    ' Điều kiện search theo phòng ban chọn trên tree
    Private m_EnumValue As Int32     ' Giá trị const trong Enum
    Private m_dtHoTen As DataTable  ' DataSource cột họ tên
    Private m_dtPhuCap As DataTable  ' DataSource cột phụ cấp
    Private m_dtCongDoan As DataTable  ' DataSource cột các công doạn
    Private m_FormAction As FormAction   ' Trạng thái làm việc của màn hình

    Private m_ReportMain As bit9ReportMain
    Private m_DonVi As DonViClass
    Private m_BoPhan As BoPhanClass
    Private m_frmReportMain As frmReportMain
    Private m_NhanSuHoSo As bit2NhanSuHoSo

    Private m_StrParam1 As String
    Private m_StrParam2 As String
    ''' <summary>
    ''' This array is Nothing until it is assigned, so code that reads it must check for that first.
    ''' </summary>
    Private m_StrParams() As String
    Private m_StrParam3 As String
    Private m_StrParam4 As String
    Private m_StrParam5 As String
    Private m_StrParam6 As String
    Private m_StrParam7 As String
    Private m_StrParam8 As String
    Private m_StrParam9 As String

    Private m_dtLai As DataTable  ' Dữ liệu được load từ bit2Lai


End Class
