Imports System.ComponentModel
Imports TELDARA.Controls

''' <summary>
''' Combo list of the groups of customers/suppliers/staff (bit1NhomDoiTuong), loaded when it first
''' opens; FilterString (a row filter) narrows the list.
''' </summary>
Public Class NhomDoiTuongComboList
    Inherits ComboListControl

    Public Sub New()
        TableName = "bit1NhomDoiTuong"
        ValueMember = "ID_NHOM_DT"
        DisplayMember = "MA_NHOM_DT"
        LinkField = "TEN_NHOM_DT"
        DisplayColumns = "MA_NHOM_DT:Mã;TEN_NHOM_DT:Tên"
    End Sub

    <Browsable(False)>
    Public Property FilterString As String = ""

    Protected Overrides Sub OnBeforeOpen(ByVal e As CancelEventArgs)
        MyBase.OnBeforeOpen(e)
        If DataSource Is Nothing Then
            Dim dt As DataTable = New NhomDoiTuongClass().LoadTable()?.Copy()
            If dt Is Nothing Then Return
            dt.DefaultView.RowFilter = FilterString
            DisplayFields = ControlExtentions.SetupDataSource(Me, dt, DisplayColumns, ValueMember)
        End If
    End Sub
End Class
