' Declares a form's controls (grid, tree view, combo box, checkbox, error provider, and a toolbar
' with close, cancel and save buttons) and its starting state: a unit ID, a department ID, helper
' objects and a data table. Both constructors build the designer layout, and the three-argument
' one then replaces the default IDs. Dispose frees the designer's component container before the
' base form cleans up.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.CoreLib.MessageBoxEx
Imports TELDARA.Extensions
Imports TELDARA.Extensions.CollectionExtensions


Partial Public Class frmQuy_Luong
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer

    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Friend WithEvents cmbID_DV As TELDARA.Controls.BitsComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents chkDuPhong As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton

#Region "Declarations"
    Public bit2QuyLuong As bit2QuyLuong = New bit2QuyLuong()
    Public m_ID_DV As Integer = 0
    ''' <summary>
    ''' Set from GetIDBP when the form is created, unless a constructor overwrites it.
    ''' </summary>
    Public m_ID_BP As Integer = GetIDBP()
    Private o_BoPhanClass As BoPhanClass = New BoPhanClass()

    Private mHasLoaded As Boolean
    Private dtSource As DataTable


#End Region

#Region "Loading Form"
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        InitializeComponent()
        ' These assignments run after the field initializers, so the passed IDs replace the
        ' GetIDBP result and the zero default.
        m_ID_BP = mID_BP
        m_ID_DV = mID_DV
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components stays Nothing when the designer added no non-visual components.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs for both explicit disposal and finalization, so the base form always does its own
        ' cleanup.
        MyBase.Dispose(disposing)
    End Sub
#End Region
End Class
