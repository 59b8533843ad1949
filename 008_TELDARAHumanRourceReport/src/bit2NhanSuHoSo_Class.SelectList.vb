''' <summary>
''' SelectList of the staff files, for the report forms' staff boxes: the row whose code equals the
''' typed value, else the row the user picks from the list (the dictionaries' pick list).
''' </summary>
Partial Public Class bit2NhanSuHoSo_Class

    ''' <summary>
    ''' A list not loaded yet is loaded from the staff files. ShowAll False keeps the staff of the
    ''' session's unit and those of no unit, as the department list does. The box holds the staff
    ''' code (MA_DT) and its Tag the row's ID_DT, which the report forms filter on; the callers'
    ''' column names differ from form to form, so the code column is the key.
    ''' </summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing, Optional ByVal ShowAll As Boolean = False) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return SelectUnitRow(OwnerForm, ControlObject, DataSource, "MA_DT;TEN_DT", "MA_DT", "ID_DT", KeyValue, ShowAll)
    End Function

    ''' <summary>Shared by the report forms' lookup classes: the chosen row's id goes to the box's Tag.</summary>
    Friend Shared Function SelectUnitRow(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByVal DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, ByVal IdColumn As String, ByRef KeyValue As Object, ByVal ShowAll As Boolean) As DataRow
        Dim filter As String = ""
        If Not ShowAll AndAlso DataSource IsNot Nothing AndAlso DataSource.Columns.Contains("ID_DV") Then
            filter = "ID_DV = 0 OR ID_DV = " & TELDARA.CoreLib.SessionHelper.ID_DV
        End If
        Dim row As DataRow = TELDARA.Dictionary.SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue, filter)
        If row IsNot Nothing AndAlso TypeOf ControlObject Is Control Then DirectCast(ControlObject, Control).Tag = row(IdColumn)
        Return row
    End Function

End Class
