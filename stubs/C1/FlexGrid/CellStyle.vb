' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid): cell styles and the grid's named
' style collection. A style holds only the elements set on it; drawing layers the styles that
' apply to a cell (Normal, Fixed, column, row, cell, Highlight) and the last one that sets an
' element wins.
Namespace C1.Win.C1FlexGrid

    Public Class CellBorder
        Private ReadOnly _style As CellStyle
        Friend Sub New(style As CellStyle)
            _style = style
        End Sub
        Public Property Direction As BorderDirEnum
            Get
                Return CType(_style.GetValue("Border.Direction", BorderDirEnum.Both), BorderDirEnum)
            End Get
            Set(value As BorderDirEnum)
                _style.SetValue("Border.Direction", value)
            End Set
        End Property
    End Class

    Public Class CellStyle
        Friend ReadOnly Values As New Dictionary(Of String, Object)
        Friend Owner As CellStyleCollection

        Friend Sub New(name As String, owner As CellStyleCollection)
            Me.Name = name : Me.Owner = owner
            Border = New CellBorder(Me)
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Border As CellBorder

        Friend Function GetValue(key As String, dflt As Object) As Object
            Dim v As Object = Nothing
            If Values.TryGetValue(key, v) Then Return v
            If Owner IsNot Nothing AndAlso Owner.Normal IsNot Me AndAlso Owner.Normal.Values.TryGetValue(key, v) Then Return v
            Return dflt
        End Function
        Friend Sub SetValue(key As String, value As Object)
            Values(key) = value
            If Owner IsNot Nothing Then Owner.Grid.Invalidate()
        End Sub
        Friend Function HasValue(key As String) As Boolean
            Return Values.ContainsKey(key)
        End Function

        Public Property BackColor As Color
            Get
                Return CType(GetValue("BackColor", SystemColors.Window), Color)
            End Get
            Set(value As Color)
                SetValue("BackColor", value)
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return CType(GetValue("ForeColor", SystemColors.WindowText), Color)
            End Get
            Set(value As Color)
                SetValue("ForeColor", value)
            End Set
        End Property
        Public Property Font As Font
            Get
                Return CType(GetValue("Font", If(Owner Is Nothing, Control.DefaultFont, Owner.Grid.Font)), Font)
            End Get
            Set(value As Font)
                SetValue("Font", value)
            End Set
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return CType(GetValue("TextAlign", TextAlignEnum.GeneralCenter), TextAlignEnum)
            End Get
            Set(value As TextAlignEnum)
                SetValue("TextAlign", value)
            End Set
        End Property
        Public Property WordWrap As Boolean
            Get
                Return CBool(GetValue("WordWrap", False))
            End Get
            Set(value As Boolean)
                SetValue("WordWrap", value)
            End Set
        End Property

        ''' <summary>Values shown in place of the cell values, which are its keys.</summary>
        Public Property DataMap As IDictionary
            Get
                Return CType(GetValue("DataMap", Nothing), IDictionary)
            End Get
            Set(value As IDictionary)
                SetValue("DataMap", value)
            End Set
        End Property
        Public Property UserData As Object
        ''' <summary>Type the cells with this style show and edit (Boolean: a check box).</summary>
        Public Property DataType As Type
            Get
                Return CType(GetValue("DataType", Nothing), Type)
            End Get
            Set(value As Type)
                SetValue("DataType", value)
            End Set
        End Property
        Public Property Format As String
            Get
                Return CStr(GetValue("Format", ""))
            End Get
            Set(value As String)
                SetValue("Format", value)
            End Set
        End Property
        Public Property ImageAlign As ImageAlignEnum
            Get
                Return CType(GetValue("ImageAlign", ImageAlignEnum.LeftCenter), ImageAlignEnum)
            End Get
            Set(value As ImageAlignEnum)
                SetValue("ImageAlign", value)
            End Set
        End Property
        ''' <summary>Control the cells with this style are edited in.</summary>
        Public Property Editor As Control
            Get
                Return CType(GetValue("Editor", Nothing), Control)
            End Get
            Set(value As Control)
                SetValue("Editor", value)
            End Set
        End Property
        ''' <summary>Items of the drop-down list the cells are edited with ("a|b|c"; a leading "|" allows only the items).</summary>
        Public Property ComboList As String
            Get
                Return CStr(GetValue("ComboList", ""))
            End Get
            Set(value As String)
                SetValue("ComboList", value)
            End Set
        End Property

        ''' <summary>Removes every element set on this style.</summary>
        Public Sub Clear()
            Values.Clear()
        End Sub

        ''' <summary>Copies the elements set on the source style into this one.</summary>
        Public Sub MergeWith(sourceStyle As CellStyle)
            For Each kv In sourceStyle.Values
                Values(kv.Key) = kv.Value
            Next
        End Sub
    End Class

    Public Class CellStyleCollection
        Implements IEnumerable
        Friend ReadOnly Grid As C1FlexGridBase
        Private ReadOnly _list As New List(Of CellStyle)

        Friend Sub New(grid As C1FlexGridBase)
            Me.Grid = grid
            For Each n As String In {"Normal", "Alternate", "Fixed", "Highlight", "Focus", "Editor", "Frozen", "GrandTotal",
                                     "Subtotal0", "Subtotal1", "Subtotal2", "Subtotal3", "Subtotal4", "Subtotal5"}
                _list.Add(New CellStyle(n, Me))
            Next
            Fixed.Values("BackColor") = SystemColors.Control
            Fixed.Values("ForeColor") = SystemColors.ControlText
            Highlight.Values("BackColor") = SystemColors.Highlight
            Highlight.Values("ForeColor") = SystemColors.HighlightText
            Me("GrandTotal").Values("BackColor") = Color.Black
            Me("GrandTotal").Values("ForeColor") = Color.White
            Me("Subtotal0").Values("BackColor") = SystemColors.ControlDarkDark
            Me("Subtotal0").Values("ForeColor") = Color.White
            Me("Subtotal1").Values("BackColor") = SystemColors.ControlDark
            Me("Subtotal1").Values("ForeColor") = Color.White
            For i As Integer = 2 To 5
                Me("Subtotal" & i).Values("BackColor") = SystemColors.Control
            Next
        End Sub

        ''' <summary>The style with this name (case-insensitive), or Nothing.</summary>
        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                Return _list.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public ReadOnly Property Normal As CellStyle
            Get
                Return _list(0)
            End Get
        End Property
        Public ReadOnly Property Alternate As CellStyle
            Get
                Return _list(1)
            End Get
        End Property
        Public ReadOnly Property Fixed As CellStyle
            Get
                Return _list(2)
            End Get
        End Property
        Public ReadOnly Property Highlight As CellStyle
            Get
                Return _list(3)
            End Get
        End Property
        Public ReadOnly Property Focus As CellStyle
            Get
                Return _list(4)
            End Get
        End Property

        ''' <summary>Adds a style with this name, or returns the existing one.</summary>
        Public Function Add(name As String) As CellStyle
            Dim s As CellStyle = Me(name)
            If s Is Nothing Then
                s = New CellStyle(name, Me)
                _list.Add(s)
            End If
            Return s
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

End Namespace
