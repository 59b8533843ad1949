' Holds NguonLucForm's fields, and its construction and disposal: the constructor builds the
' designer controls, and Dispose frees the component list before the base form's cleanup.
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.CoreSystem.BitFieldClass

Partial Public Class NguonLucForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " Import DLLs "
#End Region

#Region " Enums & Constants "
#End Region

#Region " Member Variables"

    Public m_ID_NHOM_NL As Integer = 0
    Public m_BIT_LOAI_NL As Integer = 0
    Private m_ID_NHOM_DVT As Integer = 0
    Public m_LOAI_NL As String = ""

    Private m_clsDVT As New DonViTinhClass
    Private m_clsNguonLuc As New NguonLucClass
    Private m_clsNguonLucSub As New NguonLucSubClass
    Private m_CurrentRow As Integer = -1
    Private m_bit2Image As New NguonLucImagesClass

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True, not from a finalizer, and only if
        ' the component list exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last, so the inherited form's own cleanup follows the release of
        ' this form's components.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

End Class
