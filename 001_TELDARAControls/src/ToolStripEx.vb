''' <summary>The program's tool bar (007 uses it): a ToolStrip.</summary>
Public Class ToolStripEx
    Inherits System.Windows.Forms.ToolStrip

    Public Sub New()
        MyBase.New()
    End Sub
End Class
