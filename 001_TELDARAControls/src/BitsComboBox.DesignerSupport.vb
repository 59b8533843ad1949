''' <summary>LoadingType under the name the parts' designers set, and the designers' BeginInit/EndInit.</summary>
Partial Public Class BitsComboBox
    Implements ComponentModel.ISupportInitialize

    Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
    End Sub

    <ComponentModel.Browsable(False)>
    Public Property DataSourceType As enmDataSourceType
        Get
            Return LoadingType
        End Get
        Set(value As enmDataSourceType)
            LoadingType = value
        End Set
    End Property

End Class
