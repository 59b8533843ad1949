Imports TELDARA.Dictionary

''' <summary>
''' Lot picker of the search forms' lot box (drdLoHang): the lot whose number equals the typed value,
''' else the one the user picks from bit2LoHang. The box shows SO_LO and keeps ID_LO in its Tag.
''' </summary>
Public Module LoHangSelectList
    Public Function SelectListLoHang(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, ByVal KeyValue As Object) As DataRow
        If DataSource Is Nothing Then DataSource = Db.LoadTable("SELECT ID_LO, SO_LO, ID_NL, NGAY_SX, EXPIREDATE FROM bit2LoHang ORDER BY SO_LO")
        Dim row As DataRow = SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
        If row IsNot Nothing AndAlso TypeOf ControlObject Is Control Then DirectCast(ControlObject, Control).Tag = row("ID_LO")
        Return row
    End Function
End Module
