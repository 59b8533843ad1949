''' <summary>The program's date picker (007 uses it): DateFormat picks the shown pattern.</summary>
Public Class DateTimePicker
    Inherits System.Windows.Forms.DateTimePicker

    Public Enum enmdateFormat As Integer
        dd_MM_yyyy = 0
    End Enum

    Private _dateFormat As enmdateFormat = enmdateFormat.dd_MM_yyyy

    Public Sub New()
        Format = DateTimePickerFormat.Custom
        CustomFormat = "dd/MM/yyyy"
    End Sub

    ''' <summary>Sets CustomFormat to the pattern named (dd_MM_yyyy → "dd/MM/yyyy").</summary>
    Public Property DateFormat As enmdateFormat
        Get
            Return _dateFormat
        End Get
        Set(value As enmdateFormat)
            _dateFormat = value
            Format = DateTimePickerFormat.Custom
            CustomFormat = value.ToString().Replace("_", "/")
        End Set
    End Property
End Class
