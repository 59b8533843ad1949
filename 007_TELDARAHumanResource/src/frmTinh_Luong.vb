' Part of a form class based on FormBase16 that declares a text box, label, button, grid and image
' list, plus working fields, and releases its components container on disposal.
Imports TELDARA.Controls

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmTinh_Luong
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTy_Gia As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnTinh_Luong As System.Windows.Forms.Button
    Friend WithEvents C1Bo_Phan As TELDARA.Controls.GridControl
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList

    Dim cnBangLuong As bit2NhanSuBangLuong1
    Dim cnPhuCap As bit2QTrPhuCap
    Dim cnTangGiamLuong As bit2QTrTangGiamLuong
    Dim tblLuong_CT As lstBH_CLS
    Dim tblHeSoChucVu As DataTable
    Dim iManhom As Integer = 0
    Dim iManhom_CVu As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is disposed only on an explicit Dispose call, not during
        ' finalization, and only if it was ever created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's Dispose runs in every case so it can release its own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
