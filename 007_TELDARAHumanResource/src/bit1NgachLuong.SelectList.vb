Partial Public Class bit1NgachLuong
    ''' <summary>
    ''' Pick list for a grid editor (frmHeSoLuong): the row whose key equals the typed value, else the
    ''' row the user picks (TELDARA.Dictionary.SelectListForm); a list not loaded yet is loaded through
    ''' LoadTable. Callers pass False for ShowAll; the list always offers every loaded row.
    ''' </summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, ByRef KeyValue As Object, Optional ByVal ShowAll As Boolean = False) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return TELDARA.Dictionary.SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function
End Class
