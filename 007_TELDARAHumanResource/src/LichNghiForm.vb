' Designer-side part of LichNghiForm that declares its controls and state fields, builds the
' controls in the constructor, and releases the components container when the form is disposed.
Imports TELDARA.CoreLib
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class LichNghiForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents chkAP_DUNG As System.Windows.Forms.CheckBox

    Dim mint_ID_COLOR As Integer = 0
    Dim mbolLOAD_MA_TU_DONG As Boolean
    Public mID_LN As Long

    ''' <summary>
    ''' Field initializers such as this one run after MyBase.New() and before InitializeComponent,
    ''' so each form gets its own instance.
    ''' </summary>
    Public fOBJ As New bit1LichNghi

    Dim mCOL_LOAI_LICH As Integer = 0
    Dim mtblCT As DataTable
    Dim m_dtGreadHT As DataTable
    Public m_dtINDEX As DataTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the container only on explicit disposal, and skips it when no container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs in every case, whatever the flag says.
        MyBase.Dispose(disposing)
    End Sub

End Class
