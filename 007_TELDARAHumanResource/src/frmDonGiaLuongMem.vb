Imports TELDARA.Dictionary
Partial Public Class frmDonGiaLuongMem
    Inherits CoreLib.FormBase16

    'Required by the Windows Form Designer

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl

    Public bit1DonGiaLuongMem As clsHRM_DonGiaLuongMem = New clsHRM_DonGiaLuongMem
    ''' <summary>
    ''' Stays 0 when the parameterless constructor is used; the three-argument constructor sets it
    ''' from mID_DV.
    ''' </summary>
    Public m_ID_DV As Integer = 0
    ''' <summary>
    ''' Evaluated on every construction, after the base constructor and before InitializeComponent;
    ''' the three-argument constructor then replaces this value.
    ''' </summary>
    Public m_ID_BP As Integer = GetCurrentID_BP()
    Private m_BoPhan As BoPhanClass = New BoPhanClass
    Private bChanged As Boolean

    Private dtTemp As DataTable

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_ID_BP = mID_BP
        m_ID_DV = mID_DV

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from a finalizer; the base
        ' class is disposed in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region
End Class
