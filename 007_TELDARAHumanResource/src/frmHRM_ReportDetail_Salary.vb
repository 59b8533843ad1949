' Declares the designer half of a partial Windows form that inherits FormBase16: its controls, the
' constructor and the cleanup in Dispose. The Dictionary and Report.Common imports apply only when
' DEBUG is not defined, so code that relies on them compiles differently in debug builds. The
' private fields hold the report objects and DataTables shared with the form's other partial code.
Imports TELDARA.Common
Imports TELDARA.CoreLib
Imports TELDARA.Controls

#If DEBUG Then
#Else
Imports Dictionary
Imports Report.Common
#End If
Imports c1.Win.C1FlexGrid
Imports c1.Win.C1Ribbon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmHRM_ReportDetail_Salary
    Inherits FormBase16

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ' Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, meaning Dispose was called
        ' explicitly rather than from the finalizer.
        If disposing Then
            ' The container is Nothing when the designer created no component that needed one.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not disposing is True, so FormBase16 and Form always get
        ' to release their own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkIsTextView As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents cmbGroupID As TELDARA.Controls.BitsComboBox
    Friend WithEvents txtReportCode As System.Windows.Forms.TextBox
    Friend WithEvents txtReportPath As System.Windows.Forms.TextBox
    Friend WithEvents btnPath As System.Windows.Forms.Button
    Friend WithEvents txtParameterForm As System.Windows.Forms.TextBox
    Friend WithEvents c1gListBC As TELDARA.Controls.GridControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtReportDescription As System.Windows.Forms.TextBox
    Friend WithEvents C1Rep As C1.C1Report.C1Report
    Friend WithEvents DOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents trvChi_Tiet As TELDARA.Controls.TreeViewControl
    Friend WithEvents imgTree As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Both report objects are created by field initializers, before the constructor body runs
    ''' InitializeComponent, so they already exist when control setup happens.
    ''' </summary>
    Private reportMain As New bit9ReportMain
    Private reportGroups As New bit9ReportGroups
    ''' <summary>
    ''' GroupID is public so that opening code can set it, and it stays 0 if nothing assigns it.
    ''' </summary>
    Public GroupID As Integer = 0
    ''' <summary>
    ''' These tables, and currentRow, start as Nothing, so any code that reads them must run after
    ''' they are assigned.
    ''' </summary>
    Private dtReports As System.Data.DataTable
    Private dtGroups As System.Data.DataTable
    Private dtDetails As System.Data.DataTable
    Private currentRow As System.Data.DataRow

End Class
