' Declares the form's state as fields only, with no behaviour of its own. Three controls sit
' beside string arrays, data tables, selection objects, a date pair and a flag, all private except
' the controls.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid

Partial Public Class frmTuyChonIn
    Inherits FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers in this class bind to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents rptDV As System.Windows.Forms.RadioButton
    Friend WithEvents rptBP As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Private m_ThongTinNhanSu As ThongTinNhanSuClass

    Private m_tblSource As String()
    Private m_tblTarget As String()
    Private m_tblColumnName As String()
    ''' <summary>
    ''' Unlike the one-dimensional arrays above, this one takes two indexes.
    ''' </summary>
    Private m_tblColumnRenameFields As String(,)
    Private m_R9Namegrid_SoMau As Integer
    Private m_tblSource_SoMau As DataTable
    Private m_tblTarget_SoMau As DataTable
    Private m_tblTarget_BoPhan As DataTable
    Private m_tblTarget_DiaDiem As DataTable

    Private mENM_CUR_Option As TUY_CHON
    Private mReportOption As frmReport_Options.Options_Print

    Private m_ChonDonVi As DonViClass
    Private m_ChonBoPhan As BoPhanClass

    Private m_tbl2NhanSu As bit2NhanSuHoSo

    Private m_BOPHANID2 As bit9ReportMain

    ''' <summary>
    ''' Both DateTime fields hold DateTime.MinValue until assigned.
    ''' </summary>
    Private mFrom As DateTime
    Private mTo As DateTime

    ''' <summary>
    ''' Starts as False until assigned.
    ''' </summary>
    Private MuonCheckAllTree As Boolean

End Class
