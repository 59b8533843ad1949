Imports TELDARA.CoreLib
Imports TELDARA.Extensions

' SelectList of each dictionary model, in the forms its combo lists and drop-downs call it: the row
' whose key equals the typed value, else the row the user picks (SelectListForm.SelectRow). A list
' not loaded yet is loaded from the model's own table.

Partial Public Class KhoanMucClass
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function
End Class

Partial Public Class VuViecClass
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function
End Class

Partial Public Class LoaiChungTuClass
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function
End Class

Partial Public Class NhomNguonLucClass
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function
End Class

Partial Public Class TienTeClass
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function
End Class

Partial Public Class NhanSuHoSoDropDownModel
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function
End Class

Partial Public Class NhomDoiTuongClass
    ''' <summary>ShowAll False keeps only the detail groups (CHI_TIET), which partners can belong to.</summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing, Optional ByVal ShowAll As Boolean = True) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Dim filter As String = If(ShowAll OrElse DataSource Is Nothing OrElse Not DataSource.Columns.Contains("CHI_TIET"), "", "CHI_TIET = True")
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue, filter)
    End Function
End Class

Partial Public Class NghiepVuClass
    ''' <summary>BIT_NVU and BIT_NHOM_CT, when not 0, keep the kinds that share a bit with them.</summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing, Optional ByVal BIT_NVU As Integer = 0, Optional ByVal BIT_NHOM_CT As Integer = 0) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        If DataSource Is Nothing Then Return Nothing
        Dim view As New DataView(DataSource)
        Dim keep As New List(Of String)
        For Each rv As DataRowView In view
            If (BIT_NVU = 0 OrElse (DataHelper.Parse(Of Integer)(rv("BIT_NVU")) And BIT_NVU) <> 0) AndAlso
               (BIT_NHOM_CT = 0 OrElse (DataHelper.Parse(Of Integer)(rv("BIT_NHOM_CT")) And BIT_NHOM_CT) <> 0) Then
                keep.Add(rv("ID_NVU").ToString())
            End If
        Next
        Dim filter As String = If(BIT_NVU = 0 AndAlso BIT_NHOM_CT = 0, "", "ID_NVU IN (" & If(keep.Count = 0, "0", String.Join(",", keep)) & ")")
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue, filter)
    End Function
End Class

Partial Public Class TaiKhoanClass
    ''' <summary>eTKA.DetailOnly keeps the accounts that have no sub-account.</summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing, Optional ByVal BIT_LOAI_TK As Integer = 0) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        If DataSource Is Nothing Then Return Nothing
        Dim filter As String = ""
        If BIT_LOAI_TK = eTKA.DetailOnly AndAlso DataSource.Columns.Contains("ID_TK_ME") Then
            Dim parents As New List(Of String)
            For Each r As DataRow In DataSource.Rows
                Dim idMe As Integer = DataHelper.Parse(Of Integer)(r("ID_TK_ME"))
                If idMe <> 0 AndAlso Not parents.Contains(idMe.ToString()) Then parents.Add(idMe.ToString())
            Next
            If parents.Count > 0 Then filter = "ID_TK NOT IN (" & String.Join(",", parents) & ")"
        End If
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue, filter)
    End Function
End Class

Partial Public Class DoiTuongClass
    ''' <summary>
    ''' BIT_LOAI_DT, when not 0, keeps the partners that share a kind bit with it; FilterString and
    ''' DefaultFilter are row filters on the list. ShowAll False also applies the unit filter of
    ''' DictionaryHelper when it is on.
    ''' </summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, Optional ByVal BIT_LOAI_DT As Integer = 0, Optional ByVal KeyColumn As String = "MA_DT", Optional ByRef KeyValue As Object = Nothing, Optional ByVal ShowAll As Boolean = False, Optional ByVal FilterString As String = "", Optional ByVal DefaultFilter As String = "") As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        If DataSource Is Nothing Then Return Nothing
        Dim parts As New List(Of String)
        If Not String.IsNullOrEmpty(FilterString) Then parts.Add("(" & FilterString & ")")
        If Not String.IsNullOrEmpty(DefaultFilter) Then parts.Add("(" & DefaultFilter & ")")
        If BIT_LOAI_DT <> 0 AndAlso DataSource.Columns.Contains("BIT_LOAI_DT") Then
            Dim keep As New List(Of String)
            For Each r As DataRow In DataSource.Rows
                If (DataHelper.Parse(Of Integer)(r("BIT_LOAI_DT")) And BIT_LOAI_DT) <> 0 Then keep.Add(r("ID_DT").ToString())
            Next
            parts.Add("ID_DT IN (" & If(keep.Count = 0, "0", String.Join(",", keep)) & ")")
        End If
        If Not ShowAll AndAlso DictionaryHelper.FilterDoiTuongTheoDonVi AndAlso DictionaryHelper.FilterDoiTuongTheoDonViCriteria <> "" Then
            parts.Add("(" & DictionaryHelper.FilterDoiTuongTheoDonViCriteria & ")")
        End If
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue, String.Join(" AND ", parts))
    End Function
End Class

Partial Public Class DonViClass
    ''' <summary>A list not loaded yet is the session user's units when ByUserRight is set.</summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing, Optional ByVal ByUserRight As Boolean = False, Optional ByVal FilterByUserRight As Boolean = False) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable(If(ByUserRight Or FilterByUserRight, LoadingEnum.UserRight, LoadingEnum.All))
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function
End Class

Partial Public Class KhoClass
    ''' <summary>
    ''' ID_DV, when not 0, keeps that unit's warehouses; a list not loaded yet is the session user's
    ''' warehouses when FilterByUserRight is set.
    ''' </summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing, Optional ByVal ID_DV As Integer = 0, Optional ByVal FilterByUserRight As Boolean = False) As DataRow
        If DataSource Is Nothing Then DataSource = If(FilterByUserRight, LoadTableUserRightKho(0, ID_DV), LoadTable())
        Dim filter As String = If(ID_DV <> 0, "ID_DV = " & ID_DV, "")
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue, filter)
    End Function
End Class

Partial Public Class NguonLucClass
    ''' <summary>
    ''' BIT_LOAI_NL, when not 0, keeps the items that share a kind bit with it; FilterValue and
    ''' DefaultFilter are row filters on the list (a bare True/False, as NguonLucComboList passes
    ''' through the string overload, filters nothing).
    ''' </summary>
    Public Function SelectList(ByVal _OwnerForm As Object, ByVal _ControlObject As Object, ByVal _BIT_LOAI_NL As Integer, ByRef _DataSource As DataTable, ByVal _ResultColumns As String, ByVal _KeyColumn As String, Optional ByRef _KeyValue As Object = Nothing, Optional ByVal _FilterValue As String = "", Optional ByVal _DefaultFilter As String = "") As DataRow
        If _DataSource Is Nothing Then _DataSource = SelectListSource(_BIT_LOAI_NL)
        If _DataSource Is Nothing Then Return Nothing
        Dim parts As New List(Of String)
        If Not String.IsNullOrEmpty(_FilterValue) AndAlso Not Boolean.TryParse(_FilterValue, Nothing) Then parts.Add("(" & _FilterValue & ")")
        If Not String.IsNullOrEmpty(_DefaultFilter) Then parts.Add("(" & _DefaultFilter & ")")
        If _BIT_LOAI_NL <> 0 AndAlso _DataSource.Columns.Contains("BIT_LOAI_NL") Then
            Dim keep As New List(Of String)
            For Each r As DataRow In _DataSource.Rows
                If (DataHelper.Parse(Of Integer)(r("BIT_LOAI_NL")) And _BIT_LOAI_NL) <> 0 Then keep.Add(r("ID_NL").ToString())
            Next
            parts.Add("ID_NL IN (" & If(keep.Count = 0, "0", String.Join(",", keep)) & ")")
        End If
        Return SelectListForm.SelectRow(_OwnerForm, _ControlObject, _DataSource, _ResultColumns, _KeyColumn, _KeyValue, String.Join(" AND ", parts))
    End Function
End Class

Partial Public Class BoPhanClass
    ''' <summary>FilterString is a row filter on the list.</summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing, Optional ByVal FilterString As String = "") As DataRow
        If DataSource Is Nothing Then DataSource = SelectListSource()
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue, FilterString)
    End Function

    ''' <summary>
    ''' The department box of the HR report forms: whatever columns they name, the box takes the
    ''' department code (MA_BP) as its value and the department's ID as its Tag. ID_DV other than 0
    ''' lists that unit's departments only.
    ''' </summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, ByRef KeyValue As Object, ByVal ShowAll As Boolean, ByVal ID_DV As Integer) As DataRow
        If DataSource Is Nothing Then DataSource = SelectListSource(ShowAll)
        Dim r As DataRow = SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, "MA_BP;TEN_BP", "MA_BP", KeyValue, If(ID_DV <> 0, "ID_DV = " & ID_DV, ""))
        If r IsNot Nothing AndAlso TypeOf ControlObject Is Control Then DirectCast(ControlObject, Control).Tag = r("ID_BP")
        Return r
    End Function
End Class
