' Partial form that keeps department, unit and person IDs for scoping its data, along with a
' container of components. The three-argument constructor runs InitializeComponent first and then
' overwrites those ID defaults, and Dispose releases the container before the base form.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem
Partial Public Class QuaTrinhCongTacForm
    Inherits TELDARA.CoreLib.FormBase16

    Private components As System.ComponentModel.IContainer

    Private infoNhanSu As New ThongTinNhanSuClass
    Public bit2QTrCongTac As New bit2QTrCongTac
    Public bit2QTrHDLD As New bit2QTrHDLD
    Public m_ID_DV As Integer = 0
    ''' <summary>
    ''' GetDefaultID_BP runs as a field initializer on every construction, even when the
    ''' three-argument constructor later replaces its result.
    ''' </summary>
    Public m_ID_BP As Integer = GetDefaultID_BP()
    Public m_ID_DT As Integer = 0
    Public m_ID_DTs As String = ""
    Private infoBoPhan As New BoPhanClass
    Private flag_trvBP As Boolean
    Private m_DataTable As DataTable

    Public Sub New()
        Call InitializeComponent()
    End Sub
    ''' <summary>
    ''' Builds the form already scoped to the given person, department and unit, replacing the defaults set
    ''' by the field initializers.
    ''' </summary>
    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        Call InitializeComponent()
        Me.m_ID_BP = mID_BP
        Me.m_ID_DT = m_ID_DT
        Me.m_ID_DV = mID_DV
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' Checked because the container may still be Nothing, and calling Dispose on it would
            ' throw.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
