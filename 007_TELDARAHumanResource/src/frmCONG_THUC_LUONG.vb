' Designer half of a form derived from FormBase16: the constructor builds the controls, Dispose
' releases the component container before the base class, and the fields hold three grids, a combo
' box, a text box, buttons, an error provider and private working state.
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager
Imports TELDARA.CoreLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCONG_THUC_LUONG
    Inherits FormBase16

    ''' <summary>
    ''' Because WithEvents fields attach their Handles-bound handlers when assigned, calling
    ''' InitializeComponent here wires every control before the constructor returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when no non-visual component was added, and managed objects are
        ' released only when disposing is True.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs in both cases so FormBase16 releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents C1Cong_thuc As TELDARA.Controls.GridControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents C1Xay_dung As TELDARA.Controls.GridControl
    Friend WithEvents C1Tinh_toan As TELDARA.Controls.GridControl
    Friend WithEvents BtnAdd1 As System.Windows.Forms.Button
    Friend WithEvents BtnAdd2 As System.Windows.Forms.Button
    Friend WithEvents BtnAddRow As System.Windows.Forms.Button
    Friend WithEvents BtnDeleteRow As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    Friend WithEvents BtnEdit As System.Windows.Forms.Button
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents cmbCong_thuc As TELDARA.Controls.BitsComboBox
    Friend WithEvents txtCongthuc As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents BtnXuong As System.Windows.Forms.Button
    Friend WithEvents BtnLen As System.Windows.Forms.Button

    ''' <summary>
    ''' Both are Nothing until assigned.
    ''' </summary>
    Dim _BSQL As bit1CongThucTinhLuong_Class
    Dim dt As DataTable
    ''' <summary>
    ''' Both counters start at zero and _bEditMode starts False on a new form.
    ''' </summary>
    Dim _iRowCurrent As Integer = 0
    Dim _bEditMode As Boolean = False
    Dim _iRowIndex As Integer = 0
End Class
