''' <summary>SelectList: the salary-coefficient pick list (through 002's SelectListForm), as the salary form's grid calls it.</summary>
Partial Public Class bit1HeSoLuong
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, ByRef KeyValue As Object, Optional ByVal ShowAll As Boolean = False) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return TELDARA.Dictionary.SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function
End Class
