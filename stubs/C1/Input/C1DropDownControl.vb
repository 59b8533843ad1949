' Stand-in for ComponentOne C1Input (C1.Win.C1Input): C1DropDownControl, a C1TextBox with
' buttons at its right edge (drop-down, up/down, modal "..."), and the editors built on it:
' C1DateEdit (calendar drop-down), C1NumericEdit (numbers, up/down) and C1ComboBox (item list).
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Input

    <Flags>
    Public Enum DropDownControlButtonFlags
        None = 0
        DropDown = 1
        UpDown = 2
        Modal = 4
        ''' <summary>Only the up button (one step up per click).</summary>
        Up = 8
        ''' <summary>The calendar drop-down of a date box (as DropDown).</summary>
        DropDownCalendar = 16
    End Enum

    Public Enum DropDownStyle
        [Default] = 0
        ''' <summary>The text can only be picked from the list, not typed.</summary>
        DropDownList = 1
    End Enum

    Public Class C1DropDownControl
        Inherits C1TextBox

        Private _buttons As DropDownControlButtonFlags = DropDownControlButtonFlags.None
        Private ReadOnly _edgeButtons As New List(Of Control)
        Private _dropDown As Form

        ''' <summary>The text shown in the box (read late-bound by the HR report forms' Validated handlers).</summary>
        Public ReadOnly Property IsToString As String
            Get
                Return Text
            End Get
        End Property

        Public Property VisibleButtons As DropDownControlButtonFlags
            Get
                Return _buttons
            End Get
            Set(value As DropDownControlButtonFlags)
                _buttons = value
                BuildButtons()
            End Set
        End Property

        ''' <summary>Docks the buttons that VisibleButtons names at the right edge, inside the box.</summary>
        Private Sub BuildButtons()
            For Each b As Control In _edgeButtons
                Controls.Remove(b)
                b.Dispose()
            Next
            _edgeButtons.Clear()
            If (_buttons And DropDownControlButtonFlags.Modal) <> 0 Then AddButton(Global.C1.EditButtonKind.Modal, Sub() RaiseEvent ModalButtonClick(Me, EventArgs.Empty))
            If (_buttons And (DropDownControlButtonFlags.DropDown Or DropDownControlButtonFlags.DropDownCalendar)) <> 0 Then AddButton(Global.C1.EditButtonKind.DropDown, Sub() OpenDropDown())
            If (_buttons And DropDownControlButtonFlags.Up) <> 0 Then AddButton(Global.C1.EditButtonKind.Up, Sub() OnUpDownButtonClick(1))
            If (_buttons And DropDownControlButtonFlags.UpDown) <> 0 Then
                Dim holder As New Panel() With {.Dock = DockStyle.Right, .Width = 15}
                Dim up As New Global.C1.EditButton(Global.C1.EditButtonKind.Up) With {.Dock = DockStyle.Top}
                Dim down As New Global.C1.EditButton(Global.C1.EditButtonKind.Down) With {.Dock = DockStyle.Fill}
                AddHandler up.Click, Sub() OnUpDownButtonClick(1)
                AddHandler down.Click, Sub() OnUpDownButtonClick(-1)
                AddHandler holder.Resize, Sub() up.Height = holder.Height \ 2
                holder.Controls.Add(down) : holder.Controls.Add(up)
                Controls.Add(holder)
                _edgeButtons.Add(holder)
            End If
        End Sub
        Private Sub AddButton(kind As Global.C1.EditButtonKind, click As Action)
            Dim b As New Global.C1.EditButton(kind) With {.Dock = DockStyle.Right}
            AddHandler b.Click, Sub() click()
            Controls.Add(b)
            _edgeButtons.Add(b)
        End Sub

        ''' <summary>Space between the text and the buttons.</summary>
        Public Property GapHeight As Integer

        Public Event ModalButtonClick As EventHandler

        ''' <summary>Up/down button or arrow key: direction +1 or -1. Does nothing here.</summary>
        Protected Overridable Sub OnUpDownButtonClick(direction As Integer)
        End Sub

        ''' <summary>The control shown under the box when the drop-down opens, or Nothing.</summary>
        Friend Overridable Function CreateDropDownContent() As Control
            Return Nothing
        End Function

        Friend Sub OpenDropDown()
            Dim content As Control = CreateDropDownContent()
            If content Is Nothing Then Return
            CloseDropDown()
            _dropDown = New Form() With {.FormBorderStyle = FormBorderStyle.None, .ShowInTaskbar = False, .StartPosition = FormStartPosition.Manual,
                                         .TopMost = True, .Font = Font}
            content.Location = Point.Empty
            _dropDown.Controls.Add(content)
            _dropDown.ClientSize = content.Size
            _dropDown.Location = PointToScreen(New Point(0, Height))
            AddHandler _dropDown.Deactivate, Sub() CloseDropDown()
            _dropDown.Show(FindForm())
            content.Focus()
        End Sub
        Friend Sub CloseDropDown()
            Dim dd As Form = _dropDown
            _dropDown = Nothing
            If dd IsNot Nothing Then
                dd.Close()
                dd.Dispose()
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            If e.Alt AndAlso e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.F4 Then
                If (_buttons And (DropDownControlButtonFlags.DropDown Or DropDownControlButtonFlags.DropDownCalendar)) <> 0 Then OpenDropDown() : e.Handled = True
            End If
        End Sub
    End Class

    ''' <summary>Look of the calendar that C1DateEdit drops down.</summary>
    Public Class CalendarSettings
        Public Property Font As Font
        Public Property VisualStyle As VisualStyle = VisualStyle.System
        Public Property VisualStyleBaseStyle As VisualStyle = VisualStyle.System
        ''' <summary>Letters of the day names shown over the days (0 for the culture's short names).</summary>
        Public Property DayNameLength As Integer
    End Class

    ''' <summary>Look of the calculator of C1NumericEdit.</summary>
    Public Class CalculatorSettings
        Public Property BackColor As Color = SystemColors.Control
        Public Property VisualStyle As VisualStyle = VisualStyle.System
        Public Property VisualStyleBaseStyle As VisualStyle = VisualStyle.System
    End Class

    Public Class C1DateEdit
        Inherits C1DropDownControl

        Public ReadOnly Property Calendar As New CalendarSettings()
        ''' <summary>The label shown for the editor (a plain reference, as the designers set it).</summary>
        Public Property Label As Control
        ''' <summary>The date shown (Date's default when none is set).</summary>
        Public Function GetValue() As Date
            Return If(ValueIsDbNull, Nothing, CDate(Value))
        End Function
        ''' <summary>The date shown, Nothing when none is set.</summary>
        Public ReadOnly Property [Date] As Object
            Get
                Return If(ValueIsDbNull, Nothing, CObj(CDate(Value)))
            End Get
        End Property
        ''' <summary>True when a date is set; True on an empty editor sets today, False clears the date.</summary>
        Public Property Checked As Boolean
            Get
                Return Not ValueIsDbNull
            End Get
            Set(value As Boolean)
                If Not value Then
                    Me.Value = DBNull.Value
                ElseIf ValueIsDbNull Then
                    Me.Value = DateTime.Today
                End If
            End Set
        End Property
        ''' <summary>True when no date is set; setting True clears the date.</summary>
        Public Property IsEmpty As Boolean
            Get
                Return ValueIsDbNull
            End Get
            Set(value As Boolean)
                If value Then Me.Value = DBNull.Value
            End Set
        End Property
        ''' <summary>Kept for the designer: the up/down buttons step by a day without wrapping.</summary>
        Public Property AllowSpinLoop As Boolean = True

        Public Sub New()
            VisibleButtons = DropDownControlButtonFlags.DropDown
            FormatType = FormatTypeEnum.ShortDate
        End Sub

        Protected Overrides ReadOnly Property ValueType As Type
            Get
                Return GetType(DateTime)
            End Get
        End Property

        Friend Overrides Function FormatString(fi As FormatInfo) As String
            Dim f As String = MyBase.FormatString(fi)
            Return If(f = "", "d", f)
        End Function

        Protected Overrides Function TryParse(text As String, ByRef result As Object) As Boolean
            If text.Trim() = "" Then result = DBNull.Value : Return True
            Dim d As DateTime
            If DateTime.TryParseExact(text.Trim(), {FormatString(EditFormat), FormatString(DisplayFormat)}, CultureInfo, DateTimeStyles.AllowWhiteSpaces, d) OrElse
               DateTime.TryParse(text, CultureInfo, DateTimeStyles.AllowWhiteSpaces, d) Then
                result = d
                Return True
            End If
            Return False
        End Function

        Protected Overrides Sub OnUpDownButtonClick(direction As Integer)
            If UpdateValueWithCurrentText() Then Value = If(ValueIsDbNull, DateTime.Today, CDate(Value).AddDays(direction))
        End Sub

        Friend Overrides Function CreateDropDownContent() As Control
            UpdateValueWithCurrentText()
            Dim cal As New CalendarPanel(If(ValueIsDbNull, DateTime.Today, CDate(Value))) With {.Font = If(Calendar.Font, Font), .DayNameLength = Calendar.DayNameLength}
            AddHandler cal.DatePicked, Sub(d)
                                           Value = d
                                           CloseDropDown()
                                           Focus()
                                       End Sub
            AddHandler cal.Cancelled, Sub()
                                          CloseDropDown()
                                          Focus()
                                      End Sub
            Return cal
        End Function
    End Class

    Public Class C1NumericEdit
        Inherits C1DropDownControl

        Public ReadOnly Property Calculator As New CalculatorSettings()
        ''' <summary>Type of Value (Decimal unless set).</summary>
        Public Property DataType As Type

        Public Sub New()
            VisibleButtons = DropDownControlButtonFlags.UpDown
        End Sub

        Protected Overrides ReadOnly Property ValueType As Type
            Get
                Return If(DataType, GetType(Decimal))
            End Get
        End Property

        Protected Overrides Function TryParse(text As String, ByRef result As Object) As Boolean
            Dim t As String = text.Trim()
            If t = "" Then result = DBNull.Value : Return True
            Dim isPercent As Boolean = t.EndsWith("%")
            If isPercent Then t = t.TrimEnd("%"c).Trim()
            Dim n As Decimal
            If Not Decimal.TryParse(t, NumberStyles.Any, CultureInfo, n) Then Return False
            result = Convert.ChangeType(If(isPercent, n / 100D, n), ValueType, CultureInfo)
            Return True
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            Dim nf As NumberFormatInfo = CultureInfo.NumberFormat
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "-"c AndAlso e.KeyChar <> "%"c AndAlso
               Not nf.NumberDecimalSeparator.Contains(e.KeyChar) AndAlso Not nf.NumberGroupSeparator.Contains(e.KeyChar) Then
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnUpDownButtonClick(direction As Integer)
            If UpdateValueWithCurrentText() Then Value = If(ValueIsDbNull, 0D, CDec(Value)) + direction
        End Sub
    End Class

    ''' <summary>A drop-down box that picks one of its items (Items, or rows of ItemsDataSource).</summary>
    Public Class C1ComboBox
        Inherits C1DropDownControl

        Private _itemsDataSource As Object
        Private _selectedIndex As Integer = -1

        Public Sub New()
            VisibleButtons = DropDownControlButtonFlags.DropDown
        End Sub

        Public ReadOnly Property Items As New List(Of Object)
        Private _dropDownStyle As DropDownStyle = DropDownStyle.Default
        Public Property DropDownStyle As DropDownStyle
            Get
                Return _dropDownStyle
            End Get
            Set(value As DropDownStyle)
                _dropDownStyle = value
                [ReadOnly] = (value = DropDownStyle.DropDownList)
                If [ReadOnly] Then BackColor = SystemColors.Window
            End Set
        End Property
        Public Property ItemsDisplayMember As String = ""
        Public Property ItemsValueMember As String = ""
        Public Property ItemsDataSource As Object
            Get
                Return _itemsDataSource
            End Get
            Set(value As Object)
                _itemsDataSource = value
                _selectedIndex = -1
            End Set
        End Property

        Private Function ItemList() As IList
            If _itemsDataSource IsNot Nothing Then Return Global.C1.BindingLists.GetList(_itemsDataSource, "")
            Return Items
        End Function
        Private Function ItemText(item As Object) As String
            If item Is Nothing Then Return ""
            If ItemsDisplayMember <> "" Then
                Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(item).Find(ItemsDisplayMember, True)
                If pd IsNot Nothing Then Return Convert.ToString(pd.GetValue(item))
            End If
            Return item.ToString()
        End Function

        <Browsable(False)>
        Public Property SelectedIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                Dim l As IList = ItemList()
                If l Is Nothing OrElse value < 0 OrElse value >= l.Count Then value = -1
                _selectedIndex = value
                Text = If(value < 0, "", ItemText(l(value)))
                OnSelectedIndexChanged(EventArgs.Empty)
            End Set
        End Property
        <Browsable(False)>
        Public Property SelectedItem As Object
            Get
                Dim l As IList = ItemList()
                Return If(l Is Nothing OrElse _selectedIndex < 0 OrElse _selectedIndex >= l.Count, Nothing, l(_selectedIndex))
            End Get
            Set(value As Object)
                Dim l As IList = ItemList()
                SelectedIndex = If(l Is Nothing, -1, l.IndexOf(value))
            End Set
        End Property

        Public Event SelectedIndexChanged As EventHandler
        Protected Overridable Sub OnSelectedIndexChanged(e As EventArgs)
            RaiseEvent SelectedIndexChanged(Me, e)
        End Sub

        Friend Overrides Function CreateDropDownContent() As Control
            Dim l As IList = ItemList()
            If l Is Nothing Then Return Nothing
            Dim lb As New ListBox() With {.IntegralHeight = False, .Width = Math.Max(Width, 80),
                                          .Height = Math.Min(12, Math.Max(1, l.Count)) * (Font.Height + 2) + 4}
            For Each it As Object In l
                lb.Items.Add(ItemText(it))
            Next
            If _selectedIndex < lb.Items.Count Then lb.SelectedIndex = _selectedIndex
            AddHandler lb.Click, Sub()
                                     SelectedIndex = lb.SelectedIndex
                                     CloseDropDown()
                                     Focus()
                                 End Sub
            Return lb
        End Function
    End Class

End Namespace
