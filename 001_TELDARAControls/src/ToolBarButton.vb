''' <summary>The program's tool bar button (007 uses it): a Button.</summary>
Public Class ToolBarButton
    Inherits System.Windows.Forms.Button
End Class
