' Designer-side part of a form inheriting FormBase16: it holds one radio button, builds its
' controls in the constructor and releases the designer component container when the form is
' disposed.
Imports System.Data.SqlClient
Imports TELDARA.CoreSystem

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrint_Thue_TN
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer

    Friend WithEvents ChkTong_hop_chi_phi As System.Windows.Forms.RadioButton

    Private dtData As DataTable
    Private intFlag As Integer = 0

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The container can be Nothing when the form has no designer components, so it is
            ' checked before being disposed.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub
End Class
