' Designer-side half of the form class, declaring the component container, an image list and
' form-level state fields, and releasing the container when the form is disposed.
Imports TELDARA.HumanResource.CReportRenderer
Imports TELDARA.CoreLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmThiet_lap_tinh_luong_BP
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList

#Region " Khai bao bien "
    Dim oBitcongThucLuongBP As bit2CongThucLuongBP
    Dim tblTreeView As DataTable
    ''' <summary>
    ''' Set once per instance, before InitializeComponent runs in the constructor.
    ''' </summary>
    Dim PhanQuyen As Integer = LayPhanQuyen()
    Dim PhanQuyen1 As Integer = 0
    Dim currentRow As Integer = 0
    Dim str_trangthai As String = ""

    Dim sgoac() As String

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose; the base Dispose runs in
        ' both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
