Imports TELDARA.CoreLib

''' <summary>
''' Pick list for the dictionaries' SelectList methods: shows the rows of a table, narrowed while
''' the user types, and returns the row chosen with Enter, a double click or OK. Escape or Cancel
''' returns no row.
''' </summary>
Public Class SelectListForm
    Inherits Form

    Private WithEvents txtSearch As New TextBox
    Private WithEvents grdList As New DataGridView
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button
    Private m_View As DataView
    Private m_SearchColumns As String()
    Private m_BaseFilter As String

    ''' <summary>The row chosen, or Nothing when the list was closed without a choice.</summary>
    Public Property SelectedRow As DataRow

    Public Sub New(source As DataView, showColumns As String(), searchText As String)
        Me.Text = "Chọn danh mục"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(640, 440)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        m_View = source
        m_BaseFilter = source.RowFilter
        m_SearchColumns = showColumns

        txtSearch.Dock = DockStyle.Top
        grdList.Dock = DockStyle.Fill
        grdList.ReadOnly = True
        grdList.AllowUserToAddRows = False
        grdList.AllowUserToDeleteRows = False
        grdList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdList.MultiSelect = False
        grdList.AutoGenerateColumns = False
        grdList.RowHeadersVisible = False
        For Each name As String In showColumns
            Dim col As New DataGridViewTextBoxColumn
            col.Name = name
            col.DataPropertyName = name
            col.HeaderText = name
            col.Width = If(name.StartsWith("TEN", StringComparison.OrdinalIgnoreCase), 280, 110)
            grdList.Columns.Add(col)
        Next
        grdList.DataSource = m_View

        Dim pnlButtons As New FlowLayoutPanel
        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.FlowDirection = FlowDirection.RightToLeft
        pnlButtons.Height = 34
        btnCancel.Text = "Hủy(ESC)"
        btnOK.Text = "Chọn"
        pnlButtons.Controls.Add(btnCancel)
        pnlButtons.Controls.Add(btnOK)

        Me.Controls.Add(grdList)
        Me.Controls.Add(txtSearch)
        Me.Controls.Add(pnlButtons)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        txtSearch.Text = If(searchText, "")
        ApplyFilter()
    End Sub

    ''' <summary>
    ''' Keeps the rows in which any shown column contains the typed text; the view's own filter
    ''' (set by the caller) stays in force.
    ''' </summary>
    Private Sub ApplyFilter()
        Dim baseFilter As String = m_BaseFilter
        Dim s As String = txtSearch.Text.Trim().Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
        Dim parts As New List(Of String)
        If s <> "" Then
            For Each name As String In m_SearchColumns
                parts.Add(String.Format("CONVERT([{0}], 'System.String') LIKE '%{1}%'", name, s))
            Next
        End If
        Dim filter As String = String.Join(" OR ", parts)
        If baseFilter <> "" AndAlso filter <> "" Then
            filter = "(" & baseFilter & ") AND (" & filter & ")"
        ElseIf baseFilter <> "" Then
            filter = baseFilter
        End If
        m_View.RowFilter = filter
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        ApplyFilter()
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        ' Up and down move through the list while the cursor stays in the search box.
        If grdList.Rows.Count = 0 Then Return
        Dim i As Integer = If(grdList.CurrentRow Is Nothing, -1, grdList.CurrentRow.Index)
        If e.KeyCode = Keys.Down AndAlso i < grdList.Rows.Count - 1 Then
            grdList.CurrentCell = grdList.Rows(i + 1).Cells(0)
            e.Handled = True
        ElseIf e.KeyCode = Keys.Up AndAlso i > 0 Then
            grdList.CurrentCell = grdList.Rows(i - 1).Cells(0)
            e.Handled = True
        End If
    End Sub

    Private Sub grdList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdList.CellDoubleClick
        If e.RowIndex >= 0 Then btnOK.PerformClick()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If grdList.CurrentRow Is Nothing Then Return
        SelectedRow = CType(grdList.CurrentRow.DataBoundItem, DataRowView).Row
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        SelectedRow = Nothing
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The SelectList rule of the dictionaries: a typed value equal to the key column of a row picks
    ''' that row at once; otherwise the pick list opens on the rows that contain the typed text. The
    ''' chosen row is written back to the control (Fx.SetResultInfo) and its key to KeyValue.
    ''' </summary>
    Public Shared Function SelectRow(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByVal DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, ByRef KeyValue As Object, Optional ByVal FilterString As String = "") As DataRow
        If DataSource Is Nothing Then Return Nothing
        Dim view As New DataView(DataSource)
        If Not String.IsNullOrEmpty(FilterString) Then view.RowFilter = FilterString
        Dim key As String = If(KeyValue Is Nothing OrElse IsDBNull(KeyValue), "", KeyValue.ToString().Trim())
        Dim found As DataRow = Nothing
        If key <> "" AndAlso DataSource.Columns.Contains(KeyColumn) Then
            For Each rv As DataRowView In view
                If String.Equals(rv(KeyColumn).ToString().Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    found = rv.Row
                    Exit For
                End If
            Next
        End If
        If found Is Nothing Then
            Dim show As New List(Of String)
            For Each name As String In (ResultColumns & ";" & KeyColumn).Split(";"c)
                If name <> "" AndAlso DataSource.Columns.Contains(name) AndAlso Not show.Contains(name) _
                    AndAlso Not name.StartsWith("ID", StringComparison.OrdinalIgnoreCase) Then show.Add(name)
            Next
            For Each col As DataColumn In DataSource.Columns
                If col.ColumnName.StartsWith("TEN_", StringComparison.OrdinalIgnoreCase) AndAlso Not show.Contains(col.ColumnName) Then show.Add(col.ColumnName)
            Next
            Using frm As New SelectListForm(view, show.ToArray(), key)
                Dim owner As IWin32Window = TryCast(OwnerForm, IWin32Window)
                If owner Is Nothing Then owner = Form.ActiveForm
                If frm.ShowDialog(owner) = DialogResult.OK Then found = frm.SelectedRow
            End Using
        End If
        If found IsNot Nothing Then
            KeyValue = found(KeyColumn)
            If ControlObject IsNot Nothing Then Fx.SetResultInfo(ControlObject, found, ResultColumns, KeyColumn, KeyValue)
        End If
        Return found
    End Function
End Class
