''' <summary>LoadingType under the name the parts' designers set (added with the base libraries).</summary>
Partial Public Class BitsComboBox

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
