' Declares the fields and two constructors of an allowance-history form built on FormBase16. Both
' constructors create the helper objects, set default identifiers and then call
' InitializeComponent. The parameterized constructor then replaces the unit, department and third
' identifier with the caller's values.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib

Partial Public Class QuaTrinhPhuCapForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Friend WithEvents c1gDanhSach1 As TELDARA.Controls.GridControl
    Friend WithEvents ogData As TELDARA.Controls.GridControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblNV As System.Windows.Forms.Label
    Friend WithEvents cmbDonVi As TELDARA.Controls.BitsComboBox
    Friend WithEvents toolbar As System.Windows.Forms.ToolStrip
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbSave As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Each constructor creates this and the two public helper objects before InitializeComponent
    ''' runs.
    ''' </summary>
    Private w_ThongTinNS As ThongTinNhanSuClass

    Public bit2QTrPhuCap As bit2QTrPhuCap
    Public bit2QTrHDLD As bit2QTrHDLD

    ''' <summary>
    ''' These identifiers start at 0 or an empty string unless the parameterized constructor
    ''' supplies values.
    ''' </summary>
    Public m_ID_DV As Integer
    Public m_ID_BP As Integer
    Public m_ID_DT As Integer
    Public m_ID_DTs As String
    Private m_BP As BoPhanClass

#End Region
    Private m_Cancel As Boolean
    Private m_DtTinhLuong As DataTable

    Public Sub New()
        MyBase.New()

        Me.w_ThongTinNS = New ThongTinNhanSuClass
        Me.bit2QTrPhuCap = New bit2QTrPhuCap
        Me.bit2QTrHDLD = New bit2QTrHDLD

        Me.m_ID_DV = 0
        ' The starting department comes from GetBoPhanRight(). The parameterized constructor later
        ' replaces it with mID_BP.
        Me.m_ID_BP = GetBoPhanRight()
        Me.m_ID_DT = 0
        Me.m_ID_DTs = ""

        Me.m_BP = New BoPhanClass

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' The parameter m_ID_DT has the same name as the field, so the field is reached through Me.
    ''' </summary>
    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        MyBase.New()

        Me.w_ThongTinNS = New ThongTinNhanSuClass
        Me.bit2QTrPhuCap = New bit2QTrPhuCap
        Me.bit2QTrHDLD = New bit2QTrHDLD

        Me.m_ID_DV = 0
        Me.m_ID_BP = GetBoPhanRight()

        Me.m_ID_DT = 0
        Me.m_ID_DTs = ""

        Me.m_BP = New BoPhanClass

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' These assignments run after the defaults and after InitializeComponent, so the caller's
        ' values replace the defaults. For example, New(5, 3, 2) leaves m_ID_BP = 3, m_ID_DT = 5
        ' and m_ID_DV = 2.
        Me.m_ID_BP = mID_BP
        Me.m_ID_DT = m_ID_DT
        Me.m_ID_DV = mID_DV

    End Sub

    ''' <summary>
    ''' Designer components are released only when disposing is True. The base class Dispose is then
    ''' called in either case.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
