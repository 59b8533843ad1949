' Holds the form's field declarations, builds its designer controls on construction and disposes
' the designer's component container when the form is disposed.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common

Partial Public Class DanhSachForm
    Inherits FormBase16

    'Required by the Windows Form Designer

#Region " Biến cấp form "

    Dim bTtnsClass                  As New ThongTinNhanSuClass
    Dim bBHoSo                      As New bit2NhanSuHoSo
    ''' <summary>
    ''' Unlike the other fields, this one is Nothing until some code assigns it.
    ''' </summary>
    Dim bUrlKenhDm                  As String
    Dim bBNhanSuLyLich              As New bit2NhanSuLyLich

#End Region '// Biến cấp form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer's components are released only on explicit disposal, and only if a
        ' component container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
