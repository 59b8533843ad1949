Imports TELDARA.Dictionary

' SelectList of the staff model, in the form the report and piece-rate forms call it (as the
' dictionary models do): the row whose key equals the typed value, else the row the user picks.
' A list not loaded yet is loaded from the staff table (LoadTable lists every staff member, so
' ShowAll filters nothing further).
Partial Public Class bit2NhanSuHoSo
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, Optional ByVal ResultColumns As String = "TEN_DT", Optional ByVal KeyColumn As String = "MA_DT", Optional ByRef KeyValue As Object = Nothing, Optional ByVal ShowAll As Boolean = False) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function
End Class
