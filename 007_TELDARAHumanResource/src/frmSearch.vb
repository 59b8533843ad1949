' Declares the controls of a form derived from FormBase16 and builds it in order:
' InitializeComponent lays out the controls, then event wiring and resource setup follow only at
' run time, and Dispose releases the component container before the base cleanup.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.Win.C1Command
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.Controls
Imports C1.Win.C1Report
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager
Imports TELDARA.ExcelHelper
Partial Public Class frmSearch
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonFace2 As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Declared WithEvents, so handler methods can attach to this grid with Handles clauses.
    ''' </summary>
    Friend WithEvents c1List As C1FlexGrid
#Region "Members"
#End Region


    Public Sub New()
        MyBase.New()
        ''This  call is required by the Windows Form Designer.

        InitializeComponent()
        ' When IsRuntime is False, InitEvents and InitResource are skipped and the form holds only
        ' what InitializeComponent built.
        If IsRuntime Then
            InitEvents()
            InitResource()
        End If

    End Sub 'New

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The components container can be Nothing, so it is checked before Dispose is called
            ' on it.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs whether disposing is True or False, so the base class cleanup is never skipped.
        MyBase.Dispose(disposing)
    End Sub 'Dispose

End Class 'frmSearch 
