' Declares the fields and designer-held controls of a form derived from FormBase16. The controls
' are text boxes, a list view, labels, image lists, a tooltip and a toolbar of close, cancel,
' save, delete and edit buttons. The constructor builds the controls and Dispose releases their
' component container.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Partial Public Class frmTTHANH
    Inherits FormBase16

    Private dtbThe_Ho As DataTable
    ''' <summary>
    ''' Created by the field initializer on every construction, so it is already set before
    ''' InitializeComponent runs in the constructor body.
    ''' </summary>
    Public fOBJ As TinhThanhPhoClass = New TinhThanhPhoClass
    ''' <summary>
    ''' Starts at zero for each new instance, just as DK and DKClick start False.
    ''' </summary>
    Private KTR As Integer = 0
    Private OldColor As Color
    Public DK As Boolean = False
    Public DKClick As Boolean = False


    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only the managed path (disposing True) releases the container, so a finalizer call skips it,
    ''' while MyBase.Dispose runs in both cases so the base class's own disposal still happens.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' May be Nothing when no components were registered, which is why Dispose checks it before
    ''' use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonFace2 As System.Windows.Forms.ImageList
    Friend WithEvents txtTEN_TTHANH As System.Windows.Forms.TextBox
    Friend WithEvents txtMA_TTHANH As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ListTTHANH As TELDARA.Controls.ListViewControl
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
End Class
