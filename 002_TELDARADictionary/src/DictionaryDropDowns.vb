Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

''' <summary>
''' Drop-down over one dictionary table (TableName, IdField, KeyField, LinkField) that works like
''' NhomDoiTuongDropDown: the user types the code or picks it from the list (modal button), ID
''' follows the code and the name goes to LinkControl. The report and voucher forms place the
''' drop-downs below on their filters.
''' </summary>
Public Class DictionaryDropDown
    Inherits DropDownControl

    ''' <summary>The rows the pick list offers when DataSourceSet is not set.</summary>
    Protected Overridable Function ListSource() As DataTable
        Return Db.LoadTable("SELECT * FROM " & TableName & " ORDER BY " & KeyField)
    End Function

    Private Function FindRow(field As String, value As Object) As DataRow
        Dim row As DataRow = Nothing
        If DataSourceSet IsNot Nothing Then row = Db.GetRowInfo(DataSourceSet, field, value)
        If row Is Nothing Then row = Db.SelectItems(TableName, field, value).FirstOrDefault()
        Return row
    End Function

    <Browsable(False)>
    Public Overrides Property ID As Integer
        Get
            If DesignMode Then Return MyBase.ID
            ' An empty code clears ID and name; a code without ID is looked up.
            If DataHelper.IsEmpty(KeyValue) Then
                LinkControlValue = String.Empty
                MyBase.ID = 0
            ElseIf MyBase.ID = 0 Then
                Dim row As DataRow = FindRow(KeyField, KeyValue)
                LinkControlValue = If(row Is Nothing, String.Empty, row(LinkField))
                MyBase.ID = If(row Is Nothing, 0, DataHelper.GetValue(row(IdField), 0))
            End If
            Return MyBase.ID
        End Get
        Set(value As Integer)
            If DesignMode Then
                MyBase.ID = value
                Return
            End If
            Dim row As DataRow = If(value = 0, Nothing, FindRow(IdField, value))
            LinkControlValue = If(row Is Nothing, String.Empty, row(LinkField))
            KeyValue = If(row Is Nothing, String.Empty, row(KeyField))
            MyBase.ID = If(row Is Nothing, 0, value)
        End Set
    End Property

    ''' <summary>The key is the control's text; setting it makes the next ID read look the code up.</summary>
    <Browsable(False)>
    Public Overrides Property KeyValue As Object
        Get
            Return Text
        End Get
        Set(value As Object)
            Me.Value = value
            MyBase.ID = 0
        End Set
    End Property

    Private Function Pick(key As Object) As DataRow
        Dim row As DataRow = SelectListForm.SelectRow(OwnerForm, Me, If(DataSourceSet, ListSource()), IdField & ";" & KeyField, KeyField, key)
        If row IsNot Nothing Then
            RowInfo = row
            MyBase.ID = DataHelper.GetValue(row(IdField), 0)
            LinkControlValue = row(LinkField)
        End If
        Return row
    End Function

    Public Overrides Sub ModalButtonAction(sender As Object, e As EventArgs)
        Pick(Nothing)
    End Sub

    ''' <summary>A typed code that matches no row keeps the focus in the control.</summary>
    Public Overrides Sub ValidatingAction(sender As Object, e As CancelEventArgs)
        If Text = "" Then Return
        If Pick(Text) Is Nothing Then
            ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
        End If
    End Sub
End Class

''' <summary>Cost items (bit1KhoanMuc).</summary>
Public Class KhoanMucDropDown
    Inherits DictionaryDropDown
    Public Sub New()
        TableName = "bit1KhoanMuc" : IdField = "ID_KM" : KeyField = "MA_KM" : LinkField = "TEN_KM"
    End Sub
    Protected Overrides Function ListSource() As DataTable
        Return New KhoanMucClass().SelectListSource()
    End Function
End Class

''' <summary>Jobs (bit1VuViec).</summary>
Public Class VuViecDropDown
    Inherits DictionaryDropDown
    Public Sub New()
        TableName = "bit1VuViec" : IdField = "ID_VV" : KeyField = "MA_VV" : LinkField = "TEN_VV"
    End Sub
    Protected Overrides Function ListSource() As DataTable
        Return New VuViecClass().SelectListSource()
    End Function
End Class

''' <summary>Cost factors (bit1YeuToPhi).</summary>
Public Class YeuToPhiDropDown
    Inherits DictionaryDropDown
    Public Sub New()
        TableName = "bit1YeuToPhi" : IdField = "ID_YTP" : KeyField = "MA_YTP" : LinkField = "TEN_YTP"
    End Sub
    Protected Overrides Function ListSource() As DataTable
        Return New YeuToPhiClass().LoadTable()
    End Function
End Class

''' <summary>Departments (bit1BoPhan).</summary>
Public Class BoPhanDropDown
    Inherits DictionaryDropDown
    Public Sub New()
        TableName = "bit1BoPhan" : IdField = "ID_BP" : KeyField = "MA_BP" : LinkField = "TEN_BP"
    End Sub
    Protected Overrides Function ListSource() As DataTable
        Return New BoPhanClass().SelectListSource()
    End Function
End Class

''' <summary>Groups of goods and resources (bit1NguonLucGroup), of the kinds in BIT_LOAI_NL (0: every kind).</summary>
Public Class NhomNguonLucDropDown
    Inherits DictionaryDropDown
    Public Property BIT_LOAI_NL As Integer
    Public Sub New()
        TableName = "bit1NguonLucGroup" : IdField = "ID_NHOM_NL" : KeyField = "MA_NHOM_NL" : LinkField = "TEN_NHOM_NL"
    End Sub
    Protected Overrides Function ListSource() As DataTable
        Return New NhomNguonLucClass().LoadTable(CType(BIT_LOAI_NL, eLoaiNguonLuc))
    End Function
End Class
