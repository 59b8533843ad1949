' Declares the toolbar buttons, grid and public configuration fields of a form built on
' FormBase16, and releases its component container on disposal. The constructor creates the
' HistoryClass instance and fills every configuration field before calling InitializeComponent, so
' any value a caller assigns after construction replaces these defaults.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.CoreFunc
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem.LoadDataFunc

Partial Public Class HistoryForm
    Inherits FormBase16

#Region "Class Members - Controls"

    ''' <summary>
    ''' Dispose checks this for Nothing before releasing it, so the form can be disposed even if no
    ''' container was ever assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblRecNo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents c1gList As GridControl

#End Region

#Region "Class Members - Public Property"

    Public m_DataSource As DataTable
    Public m_Title As String
    Public m_TableName As String
    Public m_IDColumn As String
    Public m_HistoryKey As String
    Public m_HistoryValue As Int32
    Public m_DataColumns As String
    Public m_KeyColumnsDescription As String
    Public m_NotNullColumnsDescription As String
    Public m_ShowColumnsDescription As String
    Public m_SortColumnsDescription As String
    Public m_UpperColumnsDescription As String
    Public m_FilterStringDescription As String
    Public m_SearchColumn As String
    ''' <summary>
    ''' Typed Object so it can hold a value of any type, and it starts as Nothing rather than an
    ''' empty string.
    ''' </summary>
    Public m_SearchValue As Object
    Public m_DefaultRowsDescription As String
    Public m_CellEditDefaultValuesDescription As String

    Private myHistoryClass As HistoryClass
    Private myRowFound() As DataRow
    Private myInitialized As Boolean
    Public m_FocusToEmptyKey As Boolean

#End Region

#Region "Class Methods - Public Constructor"

    Sub New()

        ' Created first, so the helper already exists when InitializeComponent runs.
        myHistoryClass = New HistoryClass()

        m_Title = ""
        m_TableName = ""
        m_IDColumn = ""
        m_HistoryKey = ""
        m_HistoryValue = 0
        m_DataColumns = ""
        m_KeyColumnsDescription = ""
        m_NotNullColumnsDescription = ""
        m_ShowColumnsDescription = ""
        m_SortColumnsDescription = ""
        m_UpperColumnsDescription = ""
        m_FilterStringDescription = ""
        m_SearchColumn = ""
        m_SearchValue = Nothing
        m_DefaultRowsDescription = ""
        m_CellEditDefaultValuesDescription = ""
        ' The only configuration field that starts out set, here to True.
        m_FocusToEmptyKey = True

        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' Owned components are released only on an explicit dispose; a finalizer call with
        ' disposing False skips them.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Base disposal runs last in both cases, after this class's own container.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
