' Drop-down control for the bit1DoiTuong table that keeps the numeric ID, the key (the control's
' text) and the linked display value of the chosen record in step. Setting ID finds the row by
' IdField and fills the key and link values. Reading ID works out the ID from the key when the
' base ID has been cleared. Assigning KeyValue clears the base ID so that the next read of ID
' looks the row up again. The modal button and validation both choose a row through
' Model.SelectList, limited by FilterString, and copy its LinkField.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated>
Public Class DoiTuongDropDown
    Inherits DropDownControl
    Private m_Model As New DoiTuongClass
    Private m_FilterString As String = ""
    Public Sub New()
        MyBase.New()
        ' These four names drive every lookup below: IdField and KeyField select rows, and
        ' LinkField gives the display value.
        TableName = "bit1DoiTuong"
        IdField = "ID_DT"
        KeyField = "MA_DT"
        LinkField = "TEN_DT"

        ' An ID of 0 means nothing is selected, both here and in the property code.
        MyBase.ID = 0
        Value = String.Empty
        LinkControlValue = String.Empty
    End Sub
    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property Model() As DoiTuongClass
        Get
            Return m_Model
        End Get
    End Property

    <ComponentModel.Browsable(False)>
    Public Overrides Property ID As Integer
        Set(value As Integer)
            ' In design mode only the base value is stored and no database access happens.
            If DesignMode = True Then
                MyBase.ID = value
                Return
            ElseIf value = 0 Then
                LinkControlValue = String.Empty
                KeyValue = String.Empty
                MyBase.ID = 0
            Else
                ' The row is looked up first in DataSourceSet when one is set, then in the table,
                ' where the first match is taken.
                If DataSourceSet IsNot Nothing Then RowInfo = Db.GetRowInfo(DataSourceSet, IdField, value) Else RowInfo = Nothing
                If RowInfo Is Nothing Then
                    Dim row = Db.SelectItems(TableName, IdField, value)
                    If row.Length > 0 Then
                        RowInfo = row(0)
                    Else
                        RowInfo = Nothing
                    End If
                End If
                If RowInfo IsNot Nothing Then
                    LinkControlValue = RowInfo(LinkField)
                    KeyValue = RowInfo(KeyField)
                    MyBase.ID = value
                Else
                    LinkControlValue = String.Empty
                    KeyValue = String.Empty
                    MyBase.ID = 0
                    CoreLib.Fx.Alert($"{Name}: Không tìm thấy ID = {value}", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                End If
            End If
        End Set
        Get
            If Me.DesignMode Then Return MyBase.ID
            ' An empty key always gives ID 0, even if the base ID held a value.
            If DataHelper.IsEmpty(KeyValue) Then
                LinkControlValue = String.Empty
                MyBase.ID = 0
            ElseIf DataHelper.IsEmpty(MyBase.ID) Then
                If Not DataHelper.IsEmpty(KeyValue) Then
                    If DataSourceSet IsNot Nothing Then RowInfo = Db.GetRowInfo(DataSourceSet, KeyField, KeyValue) Else RowInfo = Nothing
                    If RowInfo Is Nothing Then
                        Dim row = Db.SelectItems(TableName, KeyField, KeyValue)
                        If row.Length > 0 Then
                            RowInfo = row(0)
                        Else
                            RowInfo = Nothing
                        End If
                    End If
                    If RowInfo IsNot Nothing Then
                        LinkControlValue = RowInfo(LinkField)
                        ' A null ID cell in the row becomes 0.
                        MyBase.ID = CInt(DataHelper.GetValue(RowInfo(IdField), 0))
                    Else
                        LinkControlValue = String.Empty
                        MyBase.ID = 0
                    End If
                Else
                    LinkControlValue = String.Empty
                    MyBase.ID = 0
                End If
            End If
            Return MyBase.ID
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Overrides Property KeyValue() As Object
        Get
            ' The key is whatever text the control shows.
            Return Text
        End Get
        Set(ByVal value As Object)
            Me.Value = value
            ' Clearing the base ID makes the next read of ID look the row up again from this key.
            MyBase.ID = 0
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property FilterString As String
        Get
            Return m_FilterString
        End Get
        Set(ByVal value As String)
            m_FilterString = value
        End Set
    End Property

    Public Overrides Sub ModalButtonAction(sender As Object, e As EventArgs)
        ' Gives the column list "ID_DT;MA_DT".
        Dim s = String.Join(";", IdField, KeyField)
        Dim row = Model.SelectList(OwnerForm, sender, DataSourceSet, s, , KeyField, Nothing, False, FilterString, "")
        If row IsNot Nothing Then
            RowInfo = row
            LinkControlValue = RowInfo(LinkField)
        End If
    End Sub

    Public Overrides Sub ValidatingAction(sender As Object, e As ComponentModel.CancelEventArgs)
        ' Empty text skips validation, so leaving the control empty is allowed.
        If sender.Text = "" Then Return
        Dim value As String = sender.Text
        Dim s = String.Join(";", IdField, KeyField)
        ' The typed text is passed as the search value, so typing a partial key can still lead to
        ' a chosen row.
        Dim row = Model.SelectList(OwnerForm, sender, DataSourceSet, s, , KeyField, value, False, FilterString, "")
        If row Is Nothing Then
            ' With no match, validation is cancelled so the user must correct the entry, and the
            ' control's own error message is not shown.
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
        Else
            RowInfo = row
            LinkControlValue = RowInfo(LinkField)
        End If
    End Sub
End Class
