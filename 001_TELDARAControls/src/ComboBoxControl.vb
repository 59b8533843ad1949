''' <summary>
''' Two combo boxes that each add an untyped SelectedInfo slot where callers can attach data. The
''' second, built on the C1 input combo, also maps the standard binding member names onto the C1
''' Items* properties, so code written for a WinForms ComboBox can bind it the same way.
''' </summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class ComboBoxControl
    Inherits ComboBox
    Public Property SelectedInfo As Object

End Class
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class ComboItemsControl
    Inherits C1.Win.C1Input.C1ComboBox
    Public Property SelectedInfo As Object
    
    <ComponentModel.Browsable(False)>
    Public Shadows Property DisplayMember As String
        Get
            Return ItemsDisplayMember
        End Get
        Set(value As String)
            ItemsDisplayMember = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Shadows Property ValueMember As String
        Get
            Return ItemsValueMember
        End Get
        Set(value As String)
            ItemsValueMember = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Shadows Property SelectedValue As Object
        Get
            ' The item itself is returned and assigned, not a field picked out by ValueMember.
            Return SelectedItem
        End Get
        Set(value As Object)
            SelectedItem = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Shadows Property DataSource As Object
        Get
            Return ItemsDataSource
        End Get
        Set(value As Object)
            ItemsDataSource = value
        End Set
    End Property
End Class
