''' <summary>The designers' BeginInit/EndInit (007's designers call them).</summary>
Partial Public Class ListViewControl
    Implements ComponentModel.ISupportInitialize

    Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class
