Imports C1.Win.C1FlexGrid

Namespace CoreLib

    ''' <summary>
    ''' A filter row under a grid's headers: an extra fixed row whose cells the user types into
    ''' (click a cell to edit it). Each non-empty cell filters its column: text columns by
    ''' "contains", other columns by equality. A DataTable/DataView source is filtered through its
    ''' RowFilter; other sources by hiding the rows that do not match.
    ''' </summary>
    Public Class FilterRowClass

        Private ReadOnly m_Grid As C1FlexGrid
        Private ReadOnly m_Row As Integer

        Public Sub New(ByVal grid As C1FlexGrid)
            m_Grid = grid
            m_Grid.Rows.Fixed += 1
            m_Row = m_Grid.Rows.Fixed - 1
            For c As Integer = 0 To m_Grid.Cols.Count - 1
                m_Grid(m_Row, c) = Nothing
            Next
            AddHandler m_Grid.BeforeMouseDown, AddressOf Grid_BeforeMouseDown
            AddHandler m_Grid.AfterEdit, AddressOf Grid_AfterEdit
        End Sub

        Public Property Visible As Boolean
            Get
                Return m_Grid.Rows(m_Row).Visible
            End Get
            Set(ByVal value As Boolean)
                m_Grid.Rows(m_Row).Visible = value
            End Set
        End Property

        ''' <summary>Takes the row out of the grid and lifts its filter.</summary>
        Public Sub Remove()
            RemoveHandler m_Grid.BeforeMouseDown, AddressOf Grid_BeforeMouseDown
            RemoveHandler m_Grid.AfterEdit, AddressOf Grid_AfterEdit
            For c As Integer = 0 To m_Grid.Cols.Count - 1
                m_Grid(m_Row, c) = Nothing
            Next
            ApplyFilter()
            m_Grid.Rows.Fixed -= 1
        End Sub

        Private Sub Grid_BeforeMouseDown(ByVal sender As Object, ByVal e As BeforeMouseDownEventArgs)
            If e.Button <> MouseButtons.Left Then Return
            Dim hit As HitTestInfo = m_Grid.HitTest(e.X, e.Y)
            If hit.Row = m_Row AndAlso hit.Column >= m_Grid.Cols.Fixed Then
                e.Cancel = True
                m_Grid.StartEditing(m_Row, hit.Column)
            End If
        End Sub

        Private Sub Grid_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
            If e.Row = m_Row Then ApplyFilter()
        End Sub

        Private Function Conditions() As List(Of KeyValuePair(Of Integer, String))
            Dim list As New List(Of KeyValuePair(Of Integer, String))
            For c As Integer = m_Grid.Cols.Fixed To m_Grid.Cols.Count - 1
                Dim v As Object = m_Grid(m_Row, c)
                If v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso v.ToString().Trim() <> "" Then
                    list.Add(New KeyValuePair(Of Integer, String)(c, v.ToString().Trim()))
                End If
            Next
            Return list
        End Function

        Private Function IsText(ByVal c As Integer) As Boolean
            Dim t As Type = m_Grid.Cols(c).DataType
            Return t Is Nothing OrElse t Is GetType(String)
        End Function

        Private Sub ApplyFilter()
            Dim view As DataView = Nothing
            If TypeOf m_Grid.DataSource Is DataView Then view = DirectCast(m_Grid.DataSource, DataView)
            If TypeOf m_Grid.DataSource Is DataTable Then view = DirectCast(m_Grid.DataSource, DataTable).DefaultView
            Dim conds As List(Of KeyValuePair(Of Integer, String)) = Conditions()
            If view IsNot Nothing Then
                Dim parts As New List(Of String)
                For Each kv As KeyValuePair(Of Integer, String) In conds
                    Dim name As String = m_Grid.Cols(kv.Key).Name
                    If name = "" OrElse Not view.Table.Columns.Contains(name) Then Continue For
                    Dim text As String = kv.Value.Replace("'", "''")
                    If IsText(kv.Key) Then
                        parts.Add(String.Format("[{0}] LIKE '%{1}%'", name, text.Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]")))
                    Else
                        parts.Add(String.Format("CONVERT([{0}], 'System.String') = '{1}'", name, text))
                    End If
                Next
                view.RowFilter = String.Join(" AND ", parts)
            Else
                For r As Integer = m_Grid.Rows.Fixed To m_Grid.Rows.Count - 1
                    Dim show As Boolean = True
                    For Each kv As KeyValuePair(Of Integer, String) In conds
                        Dim cell As String = If(m_Grid(r, kv.Key), "").ToString()
                        If IsText(kv.Key) Then
                            show = cell.IndexOf(kv.Value, StringComparison.CurrentCultureIgnoreCase) >= 0
                        Else
                            show = String.Equals(cell, kv.Value, StringComparison.CurrentCultureIgnoreCase)
                        End If
                        If Not show Then Exit For
                    Next
                    m_Grid.Rows(r).Visible = show
                Next
            End If
        End Sub

    End Class

End Namespace
