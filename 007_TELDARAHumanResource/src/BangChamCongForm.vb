Imports TELDARA.CoreSystem.SharedClass
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.HumanResource.SharedClass
Imports C1.Win.C1Ribbon
Imports System.Windows.Forms
Imports C1.Win.C1Input
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports TELDARA.Report
Imports TELDARA.ExcelHelper
Imports C1.C1Excel
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BangChamCongForm
    Inherits FormBase16

    'Required by the Windows Form Designer

    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton

#Region "Khai bao bien"

#Region "Bien ket noi du lieu"
    Dim cls As New bit2NhanSuBangChamCong_Class
    ''' <summary>
    ''' All five tables start as Nothing and must be filled before any code reads them.
    ''' </summary>
    Dim dtList, dtNhanSu, dtChung, dtChamCongCT, dtNghiTaiCTy As DataTable
    ''' <summary>
    ''' Both dates hold DateTime.MinValue until code assigns them, so they give no range before
    ''' that.
    ''' </summary>
    Dim fromDate, toDate As DateTime
    Dim _Grid As New Hashtable
#End Region

#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control stays Nothing until it
    ''' does.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on the explicit dispose path; when a finalizer calls this
        ' with disposing False, those managed objects may already be gone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not disposing is True, so the form's own handle and
        ' resources are always released.
        MyBase.Dispose(disposing)
    End Sub
End Class
