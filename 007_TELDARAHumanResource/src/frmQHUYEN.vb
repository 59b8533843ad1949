Imports TELDARA.Controls.ListViewControl
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports System.ComponentModel

Partial Public Class frmQHUYEN
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' InitializeComponent must run before any control field is used; until then every WithEvents
    ''' control field is Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose; on the finalizer path
        ' (disposing False) they may already have been collected.
        If disposing Then
            ' components stays Nothing when the designer added no components that need disposing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on every path, whichever way this was called.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonFace2 As System.Windows.Forms.ImageList
    Friend WithEvents txtTEN_DM As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_DM As System.Windows.Forms.TextBox

    Private dtHuyen As System.Data.DataTable
    Private fdtHUYEN As DataTable

    'This bit1_ new structure is use in this form
    Public fOBJ_HUYEN As TELDARA.HumanResource.bit1QuanHuyen = New TELDARA.HumanResource.bit1QuanHuyen

#Region " Các khai báo riêng cho Form  "

    Public fIndex As Integer = 0
#End Region
    Private fb1IsEditMode As Boolean = False
    ''' <summary>
    ''' Each form instance gets its own dictionary object, created right after MyBase.New() and
    ''' before InitializeComponent runs.
    ''' </summary>
    Private fdictTinh As TELDARA.Dictionary.TinhThanhPhoClass = New TELDARA.Dictionary.TinhThanhPhoClass

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip

End Class
