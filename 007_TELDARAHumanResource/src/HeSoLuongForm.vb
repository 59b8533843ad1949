' Declares part of a partial Windows Forms class derived from FormBase16: its data fields, an
' error provider, a tooltip, a detail grid, two BitsComboBox selectors, a C1NumericEdit and a
' ToolStrip of command buttons, plus a constructor that calls InitializeComponent. Each control
' field is declared WithEvents, so any Handles clause naming it is rewired whenever a new control
' is assigned to that field.
#Region "Imports"

Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Imports System.ComponentModel
Imports TELDARA.HumanResource.CL_UTIL

#End Region 'Imports

Partial Public Class HeSoLuongForm
    Inherits FormBase16

#Region "Fields"
    Dim obj As bit1HeSoLuong

    Private dt_BAC_NGACH_HSL_temp As DataTable

    ''' <summary>
    ''' The New initializer runs for each form instance before the constructor body, so this object
    ''' already exists when InitializeComponent is called.
    ''' </summary>
    Private _teldara_hs_mgr As New ThongKeNhanSu

    ''' <summary>
    ''' Begins False for every new form.
    ''' </summary>
    Dim canSave As Boolean = False

    Private components As IContainer

    Friend WithEvents ErrorProvider1 As ErrorProvider

    Friend WithEvents Label1 As Label

#End Region 'Fields


    Friend WithEvents GroupBox1 As GroupBox

    Friend WithEvents ToolTip1 As ToolTip

    Friend WithEvents Label3 As Label

    Friend WithEvents Label2 As Label

    Friend WithEvents grdDetail As TELDARA.Controls.GridControl
    Friend WithEvents TSKT As System.Windows.Forms.Label
    Friend WithEvents cmbNgach As TELDARA.Controls.BitsComboBox
    Friend WithEvents cmbID_BAC_LUONG As TELDARA.Controls.BitsComboBox
    Friend WithEvents txtHE_SO_LUONG As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCount As System.Windows.Forms.ToolStripLabel


#Region "Methods"
    ''' <summary>
    ''' Until assigned, every WithEvents field above is Nothing.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
    End Sub

#End Region 'Methods
End Class
