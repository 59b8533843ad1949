Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.Controls


Partial Public Class SearchForm
    Inherits FormBase16


    ''' <summary>
    ''' The calling screen reads these public fields once the search is done. Each stays 0 or empty
    ''' until this form sets it.
    ''' </summary>
    Public m_ID_DV As Integer = 0
    Public m_ID_BP As Integer = 0
    Public m_ID_DT As Integer = 0
    Public m_ID_DTs As String = ""
    ''' <summary>
    ''' The filter string handed back to the calling screen. It is empty if none was built.
    ''' </summary>
    Public fIN As String = ""


#Region "Contructors"
    ''' <summary>
    ''' Field initializers run before this body, including those declared below the constructor, so
    ''' those fields already hold their values when InitializeComponent runs.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private DpodbqwL9U1 As String = ""
    Private S6rdb490CW1 As String = ""
    Private PU4dbGbqQKC As String = ""
    Private ie6dbi5LUuC As String = ""
    Private CPidbbgLIa0 As String = ""

    Private AptdbM6APXq As Boolean = False
    Private STudbrABd4b As bit9Operators = New bit9Operators()
#End Region

#Region "Dispose"
    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose. On the finalizer path they
        ' may already have been collected.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' This runs even when disposing is False, so the base form still frees its own resources.
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "Windows Form Designer generated code"
#End Region

End Class
