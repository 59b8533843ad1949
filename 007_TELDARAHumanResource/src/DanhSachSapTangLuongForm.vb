' Holds the designer-managed controls of a form based on FormBase16: a context menu, date pickers,
' labels, links and buttons. It also holds private state fields and releases the form's component
' container on dispose.
Option Explicit On
Imports TELDARA.CoreLib
Imports TELDARA.ReportHelper
Imports TELDARAError.Error1
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls.Controls
Imports System.Windows.Forms


Imports C1.C1Excel.C1XLBook
Imports TELDARA.LogManager

Imports TELDARA.Extensions
Imports TELDARA.Dictionary

Imports TELDARA.ExcelHelper
Imports C1.Win.C1Report
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DanhSachSapTangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit Dispose call, with disposing True, releases the component container; a
        ' finalizer call skips it because managed objects may already be gone.
        If disposing Then
            ' The container stays Nothing when the designer added no component that needs it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs last, after the container's components are released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind methods to this control's events.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Private WithEvents QuáTrìnhCôngTácToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents QuáTrìnhTăngGiảmLươngToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkCacQuaTrinh As System.Windows.Forms.CheckBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkQHMR As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQTBHXH As System.Windows.Forms.LinkLabel
    Friend WithEvents dNgay_HD As System.Windows.Forms.MonthCalendar
    Friend WithEvents btnDuyet As System.Windows.Forms.Button
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents txtDateTo As C1.Win.C1Input.C1DateEdit
    Friend WithEvents txtDateFrom As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnIn As System.Windows.Forms.Button

    Dim _isPopup As Boolean
    Private _nbSave As Integer
    Private _nbCancel As Integer
    Private _nbEdit As Integer
    Private _nbDelete As Integer
    Private _nbPrint As Integer

    ''' <summary>
    ''' All three names are typed DataTable, since a trailing As in a VB Dim list applies to each
    ''' name without its own type.
    ''' </summary>
    Dim _dtNhom, _dtLoai, _dtPhongBan As DataTable
    Private _isLoading As Boolean
End Class
