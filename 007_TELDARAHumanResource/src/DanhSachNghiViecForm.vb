' Declares the controls, data objects and ID fields of a form built on FormBase16; the second
' constructor builds the designer controls first and then copies three integer IDs into public
' fields.
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid

Partial Public Class DanhSachNghiViecForm
    Inherits CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tvwDonVi As Controls.TreeViewControl
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents grdDanhSach As Controls.GridControl
    Friend WithEvents cboDonVi As Controls.BitsComboBox
    Friend WithEvents errProvider As ErrorProvider
    Friend WithEvents lblCount As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btnHuy As Button
    Friend WithEvents btnCloseForm As Button
    Friend WithEvents btnThem As Button
    Friend WithEvents btnEdit As Button

    Public HRM_DSNghiViec As New bit2NhanSuNghiViec
    '''Quan trọng
    Public bit2NhanSuDanhSach As New bit2NhanSuHoSo
    ''' <summary>
    ''' These IDs start at zero and keep that value when the parameterless constructor is used.
    ''' </summary>
    Public m_ID_DV As Integer = 0, m_ID_BP As Integer = 0, m_ID_DT As Integer = 0

    Public m_ID_DTs As String = ""
    Dim m_isAdding As Boolean
    Dim m_viewDeTai As DataView
    Dim m_viewBoPhan As DataView
    Dim tbCopy As DataTable

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Sub New(ByVal m_ID_DT As Integer, mID_BP As Integer, mID_DV As Integer)

        InitializeComponent()

        Me.m_ID_BP = mID_BP
        ' The parameter m_ID_DT hides the field of the same name, so Me is needed to assign the
        ' field.
        Me.m_ID_DT = m_ID_DT
        Me.m_ID_DV = mID_DV

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The check avoids a NullReferenceException when components was never assigned.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub
End Class
