' A drop-down over the bit1NhomDoiTuong table that keeps three values in step: the typed key
' (Text), the numeric ID stored in the base class, and the name shown in the linked control.
' Setting KeyValue zeroes the base ID, so the ID getter later resolves it by looking the key up,
' first in DataSourceSet and then in the table. Setting ID does the reverse lookup and fills in
' the key and the name. The modal button and validation handlers pick a row through
' Model.SelectList and copy its ID and name into the control.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Public Class NhomDoiTuongDropDown

    Private m_Model As New NhomDoiTuongClass

    Sub New()
        TableName = "bit1NhomDoiTuong"
        IdField = "ID_NHOM_DT"
        KeyField = "MA_NHOM_DT"
        LinkField = "TEN_NHOM_DT"

        ' The control starts empty, with ID 0 and a blank key and name, which is the same state
        ' every failed lookup falls back to.
        MyBase.ID = 0
        Value = String.Empty
        LinkControlValue = String.Empty
    End Sub

    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property Model As NhomDoiTuongClass
        Get
            Return m_Model
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Overrides Property ID As Integer
        Get
            ' In the designer no lookup runs, and the stored ID is returned as it is.
            If Me.DesignMode Then Return MyBase.ID
            ' A blank key forces ID 0 and clears the name, so clearing the text never keeps an old
            ' ID.
            If DataHelper.IsEmpty(KeyValue) Then
                LinkControlValue = String.Empty
                MyBase.ID = 0

            ElseIf MyBase.ID.IsEmpty() Then
                If Not (DataHelper.IsEmpty(KeyValue)) Then
                    Dim row As DataRow = Nothing
                    ' The in-memory data source is tried first, and the table is queried only when
                    ' it gives no row; the first matching row is then used.
                    If DataSourceSet IsNot Nothing Then row = Db.GetRowInfo(DataSourceSet, KeyField, KeyValue)
                    If row Is Nothing Then
                        Dim rows() As DataRow = Db.SelectItems(TableName, KeyField, KeyValue)
                        If rows.Length > 0 Then
                            row = rows(0)
                        Else
                            row = Nothing
                        End If
                    End If

                    If row IsNot Nothing Then
                        LinkControlValue = row(LinkField)
                        MyBase.ID = DataHelper.GetValue(row(IdField), 0)
                    Else
                        LinkControlValue = String.Empty
                        MyBase.ID = 0
                    End If

                Else
                    LinkControlValue = String.Empty
                    MyBase.ID = 0
                End If
            End If
            ' A resolved ID stays in MyBase.ID until KeyValue is set again, because that setter
            ' resets it to 0.
            Return MyBase.ID
        End Get
        Set(value As Integer)
            If Me.DesignMode Then
                MyBase.ID = value
            ElseIf value <> 0 Then
                '-- Tìm thông tin ID mà không Update Text (chỉ Update MyBase.ID của control)
                Dim row As DataRow = Nothing
                If DataSourceSet IsNot Nothing Then row = Db.GetRowInfo(DataSourceSet, IdField, value)
                If row Is Nothing Then
                    Dim rows() As DataRow = Db.SelectItems(TableName, IdField, value)
                    If rows.Length > 0 Then
                        row = rows(0)
                    Else
                        row = Nothing
                    End If
                End If

                If row IsNot Nothing Then
                    LinkControlValue = row(LinkField)
                    ' KeyValue must be set before MyBase.ID, because its setter zeroes the base
                    ' ID; in the other order the ID would be lost.
                    KeyValue = row(KeyField)
                    MyBase.ID = value
                Else
                    LinkControlValue = String.Empty
                    KeyValue = String.Empty
                    MyBase.ID = 0
                    ' An unknown ID clears all three values and shows an alert naming the control
                    ' and the missing ID.
                    Fx.Alert($"{Name}: Không tìm thấy ID = {value}", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                End If

            Else
                LinkControlValue = String.Empty
                KeyValue = String.Empty
                MyBase.ID = 0
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Overrides Property KeyValue As Object
        Get
            ' The key is read straight from Text, so typing in the box changes KeyValue without
            ' going through its setter.
            Return Text
        End Get
        Set(value As Object)
            MyBase.Value = value
            MyBase.ID = 0
        End Set
    End Property

    '-- Sự kiện bấm vào nút Modal của DropDownControl
    Private Sub Base_ModalButtonClick(sender As Object, e As EventArgs) Handles MyBase.ModalButtonClick

        ' With the constructor's fields this gives "ID_NHOM_DT;MA_NHOM_DT".
        Dim DisplayFields As String = Join(New String() {IdField, KeyField}, ";")

        Dim SelectedRow As DataRow = Model.SelectList(
            OwnerForm,
            sender,
            DataSourceSet,
            DisplayFields,
            KeyField,
            Nothing,
            False)

        If SelectedRow IsNot Nothing Then
            RowInfo = SelectedRow
            ' The base ID is set directly rather than through the ID property, so no second lookup
            ' or alert runs.
            MyBase.ID = RowInfo(IdField)
            LinkControlValue = RowInfo(LinkField)
        End If
    End Sub

    '-- Sự kiện Validate của DropDownControl
    Private Sub Base_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        If sender.Text = "" Then
            MyBase.ID = 0
            LinkControlValue = String.Empty
        End If
    End Sub

    '-- Sự kiện Validating của DropDownControl
    Private Sub Base_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        If sender.Text <> "" Then
            ' The typed text is passed to SelectList as the search value.
            Dim newID As String = sender.Text

            Dim DisplayFields As String = Join(New String() {IdField, KeyField}, ";")
            Dim SelectedRow As DataRow = Model.SelectList(
                OwnerForm,
                sender,
                DataSourceSet,
                DisplayFields,
                KeyField,
                newID,
                False)

            If SelectedRow Is Nothing Then
                sender.ErrorInfo.ShowErrorMessage = False
                ' When nothing matches, validation is cancelled so focus stays in the control, and
                ' the error message display is turned off.
                e.Cancel = True
            Else
                RowInfo = SelectedRow
                MyBase.ID = RowInfo(IdField)
                LinkControlValue = RowInfo(LinkField)
            End If
        End If
    End Sub

End Class
