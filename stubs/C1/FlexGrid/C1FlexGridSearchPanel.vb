' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid.C1FlexGridSearchPanel): a search box that
' shows only the grid rows holding the typed text in one of their visible cells.
Namespace C1.Win.C1FlexGrid

    Public Enum SearchMode
        Always = 0
        OnEnter = 1
    End Enum

    Public Class C1FlexGridSearchPanel
        Inherits UserControl

        Private ReadOnly _box As New TextBox() With {.Dock = DockStyle.Fill}
        Private _grid As C1FlexGridBase

        Public Sub New()
            Padding = New Padding(4)
            Controls.Add(_box)
            Height = _box.Height + 8
            AddHandler _box.TextChanged, Sub() If SearchMode = SearchMode.Always Then ApplySearch()
            AddHandler _box.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then ApplySearch()
        End Sub

        Public Property SearchMode As SearchMode = SearchMode.Always
        ''' <summary>Hint for the search box.</summary>
        Public Property Watermark As String = ""

        ''' <summary>Attaches the panel to the grid it searches.</summary>
        Public Sub SetC1FlexGridSearchPanel(grid As C1FlexGridBase, panel As C1FlexGridSearchPanel)
            panel._grid = grid
        End Sub

        Private Sub ApplySearch()
            If _grid Is Nothing Then Return
            Dim text As String = _box.Text.Trim()
            _grid.BeginUpdate()
            Try
                For r As Integer = _grid.Rows.Fixed To _grid.Rows.Count - 1
                    Dim show As Boolean = (text = "")
                    For c As Integer = _grid.Cols.Fixed To _grid.Cols.Count - 1
                        If show Then Exit For
                        If _grid.Cols(c).Visible Then show = _grid.GetDataDisplay(r, c).IndexOf(text, StringComparison.CurrentCultureIgnoreCase) >= 0
                    Next
                    _grid.Rows(r).Visible = show
                Next
            Finally
                _grid.EndUpdate()
            End Try
        End Sub
    End Class

End Namespace
