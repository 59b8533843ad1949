''' <summary>The program's tool bar button (added with the base libraries; 007 uses it): a Button.</summary>
Public Class ToolBarButton
    Inherits System.Windows.Forms.Button
End Class
