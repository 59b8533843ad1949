' Declares the form's controls, two business objects, ID fields and data views, builds the form
' through either constructor, and releases its component container on disposal. The three-argument
' constructor runs InitializeComponent before storing the IDs it receives, so control setup cannot
' overwrite them.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Windows.Forms
Imports TELDARA.Extensions
Imports C1.Win.C1Report.C1ReportDocument

Partial Public Class DanhSachNghiHuuForm
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tvwDepartment As TELDARA.Controls.TreeViewControl
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents m_Grid As TELDARA.Controls.GridControl
    Friend WithEvents cbxOrganization As TELDARA.Controls.BitsComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblRecordCount As System.Windows.Forms.Label
    Friend WithEvents lblRecordCaption As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button

    Public HRM_DSNghiHuu As New bit2NhanSuNghiHuu
    Public bit2NhanSuDanhSach As New bit2NhanSuHoSo
    Public m_ID_DV As Integer = 0
    Public m_ID_DT As Integer = 0
    Public m_ID_DTs As String = ""

    Dim MyIsLoaded As Boolean

    Dim MyView As DataView
    Dim MyView_QuyetDinh As DataView
    ''' <summary>
    ''' Shared, so every instance of this form uses one report type value, which starts as TB.
    ''' </summary>
    Private Shared m_LOAI_BAO_CAO As frmPrint_Options_QD_TB.LOAI_BAO_CAO = frmPrint_Options_QD_TB.LOAI_BAO_CAO.TB

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        InitializeComponent()
        m_ID_BP = mID_BP
        ' Me is required because the parameter has the field's name; without it the parameter
        ' would be assigned to itself.
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose call, not during finalization,
        ' while the base class is disposed either way.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
