' Stand-in for ComponentOne C1Input (C1.Win.C1Input): C1TextBox, a TextBox holding a typed Value
' (text, date or number) shown in its format, and the format settings and enums it uses.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Input

    ''' <summary>Formats; the numbers are the ones the forms' designers saved (6 on numbers, 18 on dates).</summary>
    Public Enum FormatTypeEnum
        DefaultFormat = 0
        CustomFormat = 2
        GeneralNumber = 3
        Currency = 4
        FixedPoint = 5
        StandardNumber = 6
        Percent = 7
        LongDate = 16
        ShortDate = 18
        GeneralDate = 20
    End Enum

    Public Enum VisualStyle
        Custom = 0
        System = 1
        Office2007Blue = 2
        Office2010Blue = 3
    End Enum

    ''' <summary>
    ''' Which parts of a FormatInfo follow the control's own settings. The numbers of the first six are
    ''' the ones the designers saved: 218 beside an own CustomFormat (FormatType, NullText, EmptyAsNull,
    ''' TrimStart, TrimEnd), 220 beside an own FormatType (CustomFormat and the same four).
    ''' </summary>
    <Flags>
    Public Enum FormatInfoInheritFlags
        None = 0
        FormatType = 2
        CustomFormat = 4
        NullText = 8
        EmptyAsNull = 16
        TrimStart = 64
        TrimEnd = 128
        NegativeInRed = 256
        CalendarInPopup = 512
        AllowSpinLoop = 1024
        ClearAsBackspace = 2048
        All = 4062
    End Enum

    ''' <summary>
    ''' A format kept apart from the control's own (DisplayFormat when not focused, EditFormat while
    ''' editing); the parts named in Inherit follow the control.
    ''' </summary>
    Public Class FormatInfo
        Private ReadOnly _owner As C1TextBox
        Private _formatType As FormatTypeEnum
        Private _customFormat As String = ""
        Private _inherit As FormatInfoInheritFlags = FormatInfoInheritFlags.All
        Friend Sub New(owner As C1TextBox)
            _owner = owner
        End Sub
        Public Property Inherit As FormatInfoInheritFlags
            Get
                Return _inherit
            End Get
            Set(value As FormatInfoInheritFlags)
                _inherit = value
                _owner.ShowValue()
            End Set
        End Property
        Public Property FormatType As FormatTypeEnum
            Get
                Return If((_inherit And FormatInfoInheritFlags.FormatType) <> 0, _owner.FormatType, _formatType)
            End Get
            Set(value As FormatTypeEnum)
                _formatType = value
                _inherit = _inherit And Not FormatInfoInheritFlags.FormatType
                _owner.ShowValue()
            End Set
        End Property
        Public Property CustomFormat As String
            Get
                Return If((_inherit And FormatInfoInheritFlags.CustomFormat) <> 0, _owner.CustomFormat, _customFormat)
            End Get
            Set(value As String)
                _customFormat = If(value, "")
                _inherit = _inherit And Not FormatInfoInheritFlags.CustomFormat
                _owner.ShowValue()
            End Set
        End Property
    End Class

    ''' <summary>How a value that does not parse is reported.</summary>
    Public Class ErrorInfo
        Public Property ShowErrorMessage As Boolean = True
        Public Property BeepOnError As Boolean
        Public Property HilightFields As Boolean
    End Class

    ''' <summary>Which parts of a ParseInfo follow the control's own settings.</summary>
    <Flags>
    Public Enum ParseInfoInheritFlags
        None = 0
        CaseSensitive = 1
        FormatType = 2
        CustomFormat = 4
        NullText = 8
        EmptyAsNull = 16
        ErrorMessage = 32
        TrimStart = 64
        TrimEnd = 128
        NumberStyle = 256
        DateTimeStyle = 512
        All = 1023
    End Enum

    ''' <summary>How typed text is read into the value; EmptyAsNull follows the control unless set here.</summary>
    Public Class ParseInfo
        Private ReadOnly _owner As C1TextBox
        Private _emptyAsNull As Boolean
        Friend Sub New(owner As C1TextBox)
            _owner = owner
        End Sub
        Public Property Inherit As ParseInfoInheritFlags = ParseInfoInheritFlags.All
        Public Property EmptyAsNull As Boolean
            Get
                Return If((Inherit And ParseInfoInheritFlags.EmptyAsNull) <> 0, _owner.EmptyAsNull, _emptyAsNull)
            End Get
            Set(value As Boolean)
                _emptyAsNull = value
                Inherit = Inherit And Not ParseInfoInheritFlags.EmptyAsNull
            End Set
        End Property
    End Class

    Public Class C1TextBox
        Inherits TextBox
        Implements ISupportInitialize

        ''' <summary>The designers' BeginInit/EndInit: nothing to defer.</summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private _value As Object = DBNull.Value
        Private _formatType As FormatTypeEnum = FormatTypeEnum.DefaultFormat
        Private _customFormat As String = ""
        Private _settingText As Boolean

        Public Sub New()
            DisplayFormat = New FormatInfo(Me)
            EditFormat = New FormatInfo(Me)
            ParseInfo = New ParseInfo(Me)
        End Sub

        ''' <summary>Type of Value: String here, Date in C1DateEdit, Decimal in C1NumericEdit.</summary>
        Protected Overridable ReadOnly Property ValueType As Type
            Get
                Return GetType(String)
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property DisplayFormat As FormatInfo
        <Browsable(False)>
        Public ReadOnly Property EditFormat As FormatInfo
        Public ReadOnly Property ErrorInfo As New ErrorInfo()
        <Browsable(False)>
        Public ReadOnly Property ParseInfo As ParseInfo
        ''' <summary>An empty text is the value DBNull (text boxes; date and number boxes always read it so).</summary>
        Public Property EmptyAsNull As Boolean
        ''' <summary>Culture by its number (1033 en-US, 1066 vi-VN): sets CultureInfo.</summary>
        <Browsable(False)>
        Public Property Culture As Integer
            Get
                Return CultureInfo.LCID
            End Get
            Set(value As Integer)
                CultureInfo = New CultureInfo(value)
                ShowValue()
            End Set
        End Property
        Public Property VisualStyle As VisualStyle = VisualStyle.System
        Public Property VisualStyleBaseStyle As VisualStyle = VisualStyle.System
        Public Property BorderColor As Color = SystemColors.WindowFrame
        Public Property ImagePadding As Padding
        Public Property ImageTransparentColor As Color
        ''' <summary>Culture used to show and read the value.</summary>
        Public Property CultureInfo As CultureInfo = CType(CultureInfo.CurrentCulture.Clone(), CultureInfo)

        Public Property FormatType As FormatTypeEnum
            Get
                Return _formatType
            End Get
            Set(value As FormatTypeEnum)
                _formatType = value
                ShowValue()
            End Set
        End Property
        Public Property CustomFormat As String
            Get
                Return _customFormat
            End Get
            Set(value As String)
                _customFormat = If(value, "")
                ShowValue()
            End Set
        End Property

        ''' <summary>The typed value, DBNull when empty.</summary>
        <Browsable(False)>
        Public Property Value As Object
            Get
                If ValueType Is GetType(String) Then Return If(Text = "" AndAlso ParseInfo.EmptyAsNull, DBNull.Value, CObj(Text))
                Dim typed As Object = Nothing
                If _textTyped AndAlso TryParse(Text, typed) Then _value = typed  ' read while the user is still editing
                Return _value
            End Get
            Set(value As Object)
                If value Is Nothing Then value = DBNull.Value
                If Not IsDBNull(value) AndAlso ValueType IsNot GetType(String) AndAlso Not ValueType.IsInstanceOfType(value) Then
                    If TypeOf value Is String Then
                        Dim parsed As Object = Nothing
                        If Not TryParse(CStr(value), parsed) Then Throw New FormatException("'" & CStr(value) & "' is not a valid value.")
                        value = parsed
                    Else
                        value = Convert.ChangeType(value, ValueType, CultureInfo)
                    End If
                ElseIf ValueType Is GetType(String) AndAlso Not IsDBNull(value) Then
                    value = value.ToString()
                End If
                Dim changed As Boolean = Not Object.Equals(_value, value)
                _value = value
                ShowValue()
                If changed Then OnValueChanged(EventArgs.Empty)
            End Set
        End Property
        <Browsable(False)>
        Public Property ValueIsDbNull As Boolean
            Get
                Return IsDBNull(Value)
            End Get
            Set(value As Boolean)
                If value Then Me.Value = DBNull.Value
            End Set
        End Property

        Public Event ValueChanged As EventHandler
        Protected Overridable Sub OnValueChanged(e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        ''' <summary>.NET format string for the current format settings ("" for plain text).</summary>
        Friend Function FormatString() As String
            Return FormatString(If(Focused, EditFormat, DisplayFormat))
        End Function
        ''' <summary>Format of the grid cell this control edits; stands in for an empty custom format.</summary>
        Friend Property CellFormat As String = ""

        Friend Overridable Function FormatString(fi As FormatInfo) As String
            Select Case fi.FormatType
                Case FormatTypeEnum.CustomFormat : Return If(fi.CustomFormat = "", CellFormat, fi.CustomFormat)
                Case FormatTypeEnum.GeneralNumber : Return "G"
                Case FormatTypeEnum.Currency : Return "C"
                Case FormatTypeEnum.FixedPoint : Return "F"
                Case FormatTypeEnum.StandardNumber : Return "N"
                Case FormatTypeEnum.Percent : Return "P"
                Case FormatTypeEnum.ShortDate : Return "d"
                Case FormatTypeEnum.LongDate : Return "D"
                Case FormatTypeEnum.GeneralDate : Return "g"
            End Select
            Return ""
        End Function

        Friend Sub ShowValue()
            _settingText = True
            _textTyped = False
            Try
                If IsDBNull(_value) Then
                    Text = ""
                Else
                    Dim f As String = FormatString()
                    Text = If(f <> "" AndAlso TypeOf _value Is IFormattable,
                              DirectCast(_value, IFormattable).ToString(f, CultureInfo),
                              Convert.ToString(_value, CultureInfo))
                End If
            Finally
                _settingText = False
            End Try
        End Sub

        ''' <summary>Text to value in ValueType; False when the text is not a valid value.</summary>
        Protected Overridable Function TryParse(text As String, ByRef result As Object) As Boolean
            If text.Trim() = "" Then result = DBNull.Value : Return True
            result = text
            Return True
        End Function

        ''' <summary>Takes the typed text as the new Value; False (Value kept) when it does not parse.</summary>
        Public Function UpdateValueWithCurrentText() As Boolean
            Dim parsed As Object = Nothing
            If Not TryParse(Text, parsed) Then Return False
            Value = parsed
            Return True
        End Function

        ' The box shows EditFormat while it holds the focus and DisplayFormat otherwise (Focused is set
        ' by GotFocus and cleared by LostFocus, not yet on Enter).
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If FormatString(EditFormat) <> FormatString(DisplayFormat) AndAlso UpdateValueWithCurrentText() Then ShowValue()
        End Sub
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            If FormatString(EditFormat) <> FormatString(DisplayFormat) AndAlso UpdateValueWithCurrentText() Then ShowValue()
        End Sub
        Private _textTyped As Boolean
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If Not _settingText Then _textTyped = True
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnValidated(e As EventArgs)
            MyBase.OnValidated(e)
            ShowValue()
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            If Not UpdateValueWithCurrentText() Then
                If ErrorInfo.ShowErrorMessage Then MessageBox.Show("'" & Text & "' is not a valid value.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
                SelectAll()
            End If
            MyBase.OnValidating(e)
        End Sub
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Global.C1.TableCell.LeaveWidth(Me)
        End Sub
    End Class

End Namespace
