''' <summary>
''' The program's check box (002 and 003 use it): a CheckBox whose
''' Value is its checked state as an object, Nothing/DBNull reading as unchecked, for data binding.
''' BorderStyle is kept for the designer; a check box draws no border.
''' </summary>
Public Class CheckBoxControl
    Inherits System.Windows.Forms.CheckBox
    Implements System.ComponentModel.ISupportInitialize

    ''' <summary>The designers' BeginInit/EndInit: nothing to defer.</summary>
    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub

    Public Property BorderStyle As System.Windows.Forms.BorderStyle = System.Windows.Forms.BorderStyle.None

    <System.ComponentModel.Bindable(True)>
    Public Property Value As Object
        Get
            Return Checked
        End Get
        Set(ByVal value As Object)
            Checked = value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso CBool(value)
        End Set
    End Property

End Class
