Imports TELDARA.CoreLib
Imports TELDARA.Controls.DataGridViewEx
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.LogManager

Partial Public Class QuaTrinhKyLuatForm
  Inherits FormBase16

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Private clsTTNS As ThongTinNhanSuClass = New ThongTinNhanSuClass
  Public bit2QTrKyLuat As bit2QTrKyLuat = New bit2QTrKyLuat
  ''' <summary>
  ''' These defaults stay in effect only when the parameterless constructor is used.
  ''' </summary>
  Public m_ID_DV As Int32 = 0
  Public m_ID_BP As Int32 = GetDefaultID_BP()
  Public m_ID_DT As Int32 = 0
  Public m_ID_DTs As String = ""
  Private objBoPhan As BoPhanClass = New BoPhanClass()
  Private m_AllowChanged As Boolean
  Private m_QTKL As DataTable

  Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub

  ''' <summary>
  ''' Field initializers run before this body, so these assignments replace the defaults, including
  ''' the value from KhoiTao_ID_BP.
  ''' </summary>
  Public Sub New(ByVal m_ID_DT As Int32, ByVal mID_BP As Int32, ByVal mID_DV As Int32)

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Me.m_ID_BP = mID_BP
    ' The parameter has the same name as the field, so Me is required here; without it the
    ' parameter would be assigned to itself and the field would keep its initial value.
    Me.m_ID_DT = m_ID_DT
    Me.m_ID_DV = mID_DV
  End Sub

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Managed components are released only on an explicit Dispose, never from the finalizer path.
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

End Class
