''' <summary>The program's panel that groups a form's parts (007 uses it): a Panel.</summary>
Public Class MyExpandablePanel
    Inherits System.Windows.Forms.Panel
End Class
