' Declares part of a designer-generated form class that derives from CoreLib.FormBase16, holding
' only a few event-bound controls and private state fields, with no logic.
Imports TELDARA.CoreLib.Dao
Imports TELDARA.CoreLib.BusinessObject
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib.Util


Imports TELDARA.CoreLib
Imports System.Data.OleDb
Imports C1.Win.C1Input
Imports TELDARA.CoreLib.Data

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class HoSoForm
    Inherits CoreLib.FormBase16

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind directly to these controls' events.
    ''' </summary>
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbCheDo As TELDARA.Controls.BitsComboBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents txtGhiChu_CheDo As System.Windows.Forms.TextBox
    Friend WithEvents Label107 As System.Windows.Forms.Label

    Private tableNameNhanSu As String
    Private currentValue As Object
    Private fLoaded As Boolean
    Private frmThongKe As ThongKeNhanSu

    ''' <summary>
    ''' Public, so code outside the form can read or set it.
    ''' </summary>
    Public m_ID As Integer
    Private dtNhanSu As System.Data.DataTable
    ''' <summary>
    ''' One As clause types both names, so fAdd and fEdit are each Boolean.
    ''' </summary>
    Private fAdd, fEdit As Boolean
    Private VLeftRight As Short
    Private iCheckLuyKe As Short
    Private iCheckError As Short
    Private HSL As Integer
    Private LuongTT As Integer
    Private ngL As Integer
    Private LuongDV As Integer
    ''' <summary>
    ''' Both doc_han and co_gia_dinh are String.
    ''' </summary>
    Private doc_han, co_gia_dinh As String
    Private fcheck As Boolean
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until assigned or ReDim'd.
    ''' </summary>
    Private sDate() As String
    Private T As Boolean
    Private dat As Boolean
    Private fSettingChangeValue As Boolean
    Private iEmpLich As Integer
    Private iEmpSucKhoe As Integer
    Private iEmpDangVien As Integer
    Private iEmpQuaTrinh As Integer
    Private fDataChanged As Boolean

    Private dtThiDua As System.Data.DataTable
    Private dtKyLuat As System.Data.DataTable
    Private boPhanClass As TELDARA.Dictionary.BoPhanClass
    Private ds As System.Data.DataSet
    ''' <summary>
    ''' Dim at class level makes this field Private.
    ''' </summary>
    Dim strIDLoaiLuong As String


End Class
