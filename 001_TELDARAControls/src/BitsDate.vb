''' <summary>
''' The program's date box (007 uses it): a date picker whose
''' CurrentDate is its value. FillMode Auto fills today's date when the box is created; Manual leaves
''' it to the user. TextDataMember/ValueDataMember name the bound fields for Text and CurrentDate.
''' </summary>
Public Class BitsDate
    Inherits System.Windows.Forms.DateTimePicker

    Public Enum enmAutoFillStyle As Integer
        Manual = 0
        Auto = 1
    End Enum

    Private _fillMode As enmAutoFillStyle = enmAutoFillStyle.Manual
    Private _textDataMember As String
    Private _valueDataMember As String

    Public Sub New()
        Format = DateTimePickerFormat.Custom
        CustomFormat = "dd/MM/yyyy"
    End Sub

    Public Property CurrentDate As Date
        Get
            Return Value
        End Get
        Set(value As Date)
            If value < MinDate Then value = MinDate
            If value > MaxDate Then value = MaxDate
            Me.Value = value
        End Set
    End Property

    Public Property FillMode As enmAutoFillStyle
        Get
            Return _fillMode
        End Get
        Set(value As enmAutoFillStyle)
            _fillMode = value
            If value = enmAutoFillStyle.Auto Then CurrentDate = Date.Today
        End Set
    End Property

    Public Property TextDataMember As String
        Get
            Return _textDataMember
        End Get
        Set(value As String)
            _textDataMember = value
        End Set
    End Property

    Public Property ValueDataMember As String
        Get
            Return _valueDataMember
        End Get
        Set(value As String)
            _valueDataMember = value
        End Set
    End Property
End Class
