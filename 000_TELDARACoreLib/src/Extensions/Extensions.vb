Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Text

Namespace Extensions

    ''' <summary>Copying values between objects, data rows and grid rows; flags; names for files.</summary>
    Public Module Extensions

        Private Function Readable(ByVal source As Object) As Dictionary(Of String, Object)
            Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            If source Is Nothing Then Return d
            If TypeOf source Is DataRow Then
                Dim r As DataRow = DirectCast(source, DataRow)
                For Each c As DataColumn In r.Table.Columns
                    d(c.ColumnName) = r(c)
                Next
            Else
                For Each p As PropertyInfo In source.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                    If p.CanRead AndAlso p.GetIndexParameters().Length = 0 Then d(p.Name) = p.GetValue(source, Nothing)
                Next
            End If
            Return d
        End Function

        ''' <summary>The date without its time (an editor's GetValue.ToDate).</summary>
        <Extension()>
        Public Function ToDate(ByVal value As Date) As Date
            Return value.Date
        End Function

        ''' <summary>
        ''' Copies source's values into target by name: into a DataRow's columns, a grid row's
        ''' columns, or an object's writable properties (only those declared on onlyType, when
        ''' given). With skipEmpty, empty source values are not copied.
        ''' </summary>
        <Extension()>
        Public Sub CopyInfo(ByVal target As Object, ByVal source As Object, Optional ByVal skipEmpty As Boolean = False, Optional ByVal onlyType As Type = Nothing)
            If target Is Nothing OrElse source Is Nothing Then Return
            Dim values As Dictionary(Of String, Object) = Readable(source)
            If onlyType IsNot Nothing Then
                Dim names As New HashSet(Of String)(onlyType.GetProperties(BindingFlags.Public Or BindingFlags.Instance).Select(Function(p) p.Name), StringComparer.OrdinalIgnoreCase)
                For Each k As String In values.Keys.ToList()
                    If Not names.Contains(k) Then values.Remove(k)
                Next
            End If
            For Each kv As KeyValuePair(Of String, Object) In values
                If skipEmpty AndAlso DataHelper.IsEmpty(kv.Value) Then Continue For
                If TypeOf target Is DataRow Then
                    Dim r As DataRow = DirectCast(target, DataRow)
                    If r.Table.Columns.Contains(kv.Key) AndAlso Not r.Table.Columns(kv.Key).ReadOnly Then
                        r(kv.Key) = If(kv.Value Is Nothing, DBNull.Value, DataHelper.GetValue(Of Object)(kv.Value, DBNull.Value))
                    End If
                ElseIf TypeOf target Is C1.Win.C1FlexGrid.Row Then
                    Try
                        DirectCast(target, C1.Win.C1FlexGrid.Row)(kv.Key) = kv.Value
                    Catch ex As Exception
                        ' The grid has no column of that name.
                    End Try
                Else
                    Dim p As PropertyInfo = target.GetType().GetProperty(kv.Key, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If p IsNot Nothing AndAlso p.CanWrite AndAlso p.GetIndexParameters().Length = 0 Then PropertyHelper.SetValue(target, p.Name, kv.Value)
                End If
            Next
        End Sub

        ''' <summary>Copies into target the properties of source declared on TBase.</summary>
        <Extension()>
        Public Sub CopyInfo(Of T, TBase)(ByVal target As T, ByVal source As TBase, Optional ByVal skipEmpty As Boolean = False)
            CopyInfo(target, source, skipEmpty, GetType(TBase))
        End Sub

        ''' <summary>Gives each field its place among the visible fields (VisibleIndex, -1 for hidden ones).</summary>
        ''' <summary>
        ''' Sets the object's writable properties named in the JSON object (any case) to its values;
        ''' with onlyEmpty, only properties that are still empty. Report input panels set their
        ''' controls (Caption, Visible, DefaultValue …) this way.
        ''' </summary>
        <Extension()>
        Public Sub ImportJsonObject(ByVal target As Object, ByVal json As Newtonsoft.Json.Linq.JObject, Optional ByVal onlyEmpty As Boolean = False)
            If target Is Nothing OrElse json Is Nothing Then Return
            For Each prop As Newtonsoft.Json.Linq.JProperty In json.Properties()
                Dim p As PropertyInfo = target.GetType().GetProperty(prop.Name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If p Is Nothing OrElse Not p.CanWrite OrElse p.GetIndexParameters().Length > 0 Then Continue For
                If onlyEmpty AndAlso Not DataHelper.IsEmpty(p.GetValue(target, Nothing)) Then Continue For
                Dim v As Object = If(TypeOf prop.Value Is Newtonsoft.Json.Linq.JValue, DirectCast(prop.Value, Newtonsoft.Json.Linq.JValue).Value, prop.Value.ToString())
                PropertyHelper.SetValue(target, p.Name, v)
            Next
        End Sub

        <Extension()>
        Public Sub UpdateVisibleState(ByVal fields As List(Of CoreLib.DataField))
            Dim i As Integer = 0
            For Each f As CoreLib.DataField In fields
                f.VisibleIndex = If(f.Visible, i, -1)
                If f.Visible Then i += 1
            Next
        End Sub

        ''' <summary>Whether all bits of flag are set in value.</summary>
        <Extension()>
        Public Function HasFlag(ByVal value As Integer, ByVal flag As Integer) As Boolean
            Return (value And flag) = flag
        End Function

        ''' <summary>value with the bits of flag set.</summary>
        <Extension()>
        Public Function SetFlag(ByVal value As Integer, ByVal flag As Integer) As Integer
            Return value Or flag
        End Function

    End Module

End Namespace
