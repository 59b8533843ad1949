Namespace CoreLib

    ''' <summary>
    ''' One column or input field: its name and caption, format and width ("Name:Caption:Format:Width",
    ''' see Fx.GetColumnInfo), how a report shows and totals it, and for report inputs the control
    ''' (BindingSource) and property (BindingProperty) its value is read from.
    ''' </summary>
    Public Class DataField
        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property Format As String = ""
        Public Property Width As Integer
        Public Property WidthInTwips As Integer
        Public Property Height As Integer
        Public Property Left As Integer
        Public Property Index As Integer = -1
        Public Property DataIndex As Integer = -1
        Public Property VisibleIndex As Integer = -1
        Public Property Visible As Boolean = True
        ''' <summary>The column's type by full name ("System.Decimal").</summary>
        Public Property DataType As String = ""
        Public Property DefaultValue As Object
        Public Property Value As Object
        Public Property Description As String = ""
        Public Property Expression As String = ""
        Public Property HeaderGroup As String = ""
        Public Property GroupOn As Boolean
        Public Property TotalOn As Boolean
        ''' <summary>Alignment codes of the caption and the content; below 0 means the default.</summary>
        Public Property CaptionAlignment As Integer = -1
        Public Property ContentAlignment As Integer = -1
        Public Property BindingSource As Object
        Public Property BindingName As String = ""
        Public Property BindingProperty As String = ""
        Public Property Tag As Object
        ''' <summary>For report input panels: the parameter the field fills, its input control, and whether it is taken.</summary>
        Public Property Key As String = ""
        Public Property Control As Object
        Public Property IsSelected As Boolean
        Public Property ExtData As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Sets the fields named in the JSON object (any case); with onlyEmpty, only fields that
        ''' are still empty.
        ''' </summary>
        Public Sub ImportJsonObject(ByVal json As Newtonsoft.Json.Linq.JObject, Optional ByVal onlyEmpty As Boolean = False)
            If json Is Nothing Then Return
            For Each prop As Newtonsoft.Json.Linq.JProperty In json.Properties()
                Dim p As Reflection.PropertyInfo = GetType(DataField).GetProperty(prop.Name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If p Is Nothing OrElse Not p.CanWrite Then Continue For
                If onlyEmpty AndAlso Not Extensions.DataHelper.IsEmpty(p.GetValue(Me, Nothing)) Then Continue For
                If p.PropertyType Is GetType(Object) Then
                    p.SetValue(Me, DirectCast(prop.Value, Newtonsoft.Json.Linq.JValue).Value, Nothing)
                Else
                    p.SetValue(Me, prop.Value.ToObject(p.PropertyType), Nothing)
                End If
            Next
        End Sub
    End Class

    ''' <summary>How a grid sizes its columns after restoring captions.</summary>
    Public Enum AutoSizeModeEnum As Integer
        None = 0
        [Default] = 1
        ColumnContents = 2
        ColumnHeader = 3
        AllCells = 4
        AllCellsExceptHeader = 5
        AllColumns = 6
        All = 7
        AllFields = 8
        AllHeaders = 9
        ActiveCell = 10
        Auto = 11
        AutoSizeCell = 12
        AutoSizeCols = 13
        Both = 14
        ByHeaderAndDataValue = 15
        ColWidth = 16
        Column = 17
        DataRows = 18
        Fill = 19
        FitToCaption = 20
        GrowOnly = 21
        SetColSizeFromColWidth = 22
        dgcWidth = 23
    End Enum

End Namespace
