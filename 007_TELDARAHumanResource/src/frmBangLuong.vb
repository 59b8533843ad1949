' Declares the form-level state of a partial Windows Forms class derived from FormBase16; the only
' shown behaviour is the constructor running the designer setup.
Imports System.Windows.Forms

Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions

Imports Microsoft.SqlServer.Server

Partial Public Class frmBangLuong
    Inherits TELDARA.CoreLib.FormBase16

#Region "Khai bao fields"
    ''' <summary>
    ''' Instantiated with the field declaration, so this object already exists as soon as the form
    ''' is constructed.
    ''' </summary>
    Private m_thongtin As New ThongTinNhanSuClass
    ''' <summary>
    ''' Declared without New, so this field and the others through cls hold Nothing until code
    ''' assigns them.
    ''' </summary>
    Dim Bit1tygiaclass As bit1TyGia
    Dim bit2nhansubangluong1 As bit2NhanSuBangLuong1
    Dim bit2qtrphucap As bit2QTrPhuCap
    Dim bit2qtrtanggiamluong As bit2QTrTangGiamLuong
    Dim bit2nhansuhoso As bit2NhanSuHoSo
    Dim cls As lstBH_CLS

    ''' <summary>
    ''' Like m_thongtin, this object is created when the form is built.
    ''' </summary>
    Dim boPhanClass As New BoPhanClass
    Dim bit2qtrtamung As bit2QTrTamUng

    Dim congThuc_class As bit1CongThucTinhLuong_Class

    Dim dataset As DataSet

    Dim datatable As DataTable
    ''' <summary>
    ''' Starts at 0, and the three Boolean flags below start as False.
    ''' </summary>
    Dim Sua_Mode As Integer = 0
    Dim FKH_Default As String = ""
    Dim istpDat_Calendar_Mode As Boolean = False
    Dim istpDat_Daymonth_Mode As Boolean = False
    Dim isVPC_Calendar As Boolean = False

#End Region

#Region "Methods"

    ''' <summary>
    '''     Ham khoi tao memvar
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region
End Class
