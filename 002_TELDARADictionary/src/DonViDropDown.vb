' A drop-down text box for bit1DonVi units resolves a typed code (MA_DV) to an ID_DV and sends the
' unit name (TEN_DV) to a linked control. The ID setter looks a row up by ID and fills the key
' text and link. The ID getter resolves lazily from the key text whenever the cached ID has been
' cleared, and setting KeyValue clears it for exactly that reason. The modal button and validation
' both pick a row through the model's selection list, filtered by FilterByUserRight.
Imports System.ComponentModel
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

#Region "Drop Down"
Public Class DonViDropDown
    Inherits DropDownControl

    Public Sub New()
        TableName = "bit1DonVi"
        IdField = "ID_DV"
        KeyField = "MA_DV"
        LinkField = "TEN_DV"

        ' The control starts with no unit: ID 0, and empty key and link.
        MyBase.ID = 0
        Value = String.Empty
        LinkControlValue = String.Empty
    End Sub
    <Browsable(False)>
    Public Property FilterByUserRight As Boolean = True
    Private m_Model As New DonViClass
    <Browsable(False)>
    Public ReadOnly Property Model As DonViClass
        Get
            Return m_Model
        End Get
    End Property
    ''' <summary>
    ''' Dùng cho dạng Drop Down
    ''' </summary>
    <Browsable(False)>
    Public Overrides Property ID() As Integer
        Get
            If DesignMode Then
                Return MyBase.ID
            Else
                ' Empty key text forces ID 0 and clears the link, even if an ID was cached.
                If DataHelper.IsEmpty(KeyValue) Then
                    LinkControlValue = String.Empty
                    MyBase.ID = 0
                Else
                    ' A lookup happens only when the cached ID is empty, which is the case after
                    ' KeyValue changes; otherwise the cached ID is returned as is. The lookup
                    ' matches KeyField, first in DataSourceSet and then in the table.
                    If MyBase.ID.IsEmpty Then
                        If Not DataHelper.IsEmpty(KeyValue) Then
                            If DataSourceSet IsNot Nothing Then RowInfo = Db.GetRowInfo(DataSourceSet, KeyField, KeyValue) Else RowInfo = Nothing
                            If RowInfo Is Nothing Then
                                Dim drs As DataRow() = Db.SelectItems(TableName, KeyField, KeyValue)
                                If drs.Length > 0 Then
                                    RowInfo = drs(0)
                                Else
                                    RowInfo = Nothing
                                End If
                            End If
                            If RowInfo IsNot Nothing Then
                                LinkControlValue = RowInfo(LinkField)
                                MyBase.ID = DataHelper.GetValue(RowInfo(IdField), 0)
                            Else
                                LinkControlValue = String.Empty
                                MyBase.ID = 0
                            End If
                        Else
                            LinkControlValue = String.Empty
                            MyBase.ID = 0
                        End If
                    End If
                End If
                Return MyBase.ID
            End If
        End Get
        Set(value As Integer)
            If DesignMode Then
                MyBase.ID = value
            ElseIf value <> 0 Then
                ' The ID is matched against IdField, first in DataSourceSet and then by a table
                ' query.
                If DataSourceSet IsNot Nothing Then RowInfo = Db.GetRowInfo(DataSourceSet, IdField, value) Else RowInfo = Nothing
                If RowInfo Is Nothing Then
                    Dim drs As DataRow() = Db.SelectItems(TableName, IdField, value)
                    If drs.Length > 0 Then
                        RowInfo = drs(0)
                    Else
                        RowInfo = Nothing
                    End If
                End If
                If RowInfo IsNot Nothing Then
                    LinkControlValue = RowInfo(LinkField)
                    KeyValue = RowInfo(KeyField).ToString
                    MyBase.ID = value
                    ' After a successful set, the box turns read-only unless the session may
                    ' switch units.
                    MyBase.ReadOnly = Not SessionHelper.CanSwichDV
                Else
                    LinkControlValue = String.Empty
                    KeyValue = String.Empty
                    MyBase.ID = 0
                    ' For an unknown ID, key, link and ID are cleared and an alert names the
                    ' control and the ID.
                    Alert(String.Format("{0}: Không tìm thấy ID = {1}", Name, value), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                End If
            Else
                LinkControlValue = String.Empty
                KeyValue = String.Empty
                MyBase.ID = 0
            End If
        End Set
    End Property
    <Browsable(False)>
    Overrides Property KeyValue As Object
        Get
            ' Reads come from Text while writes go to Value. Setting resets the ID, so e.g.
            ' KeyValue = "A01" makes the next ID read look up MA_DV = "A01".
            Return Text
        End Get
        Set(value As Object)
            MyBase.Value = value
            MyBase.ID = 0
        End Set
    End Property
    Private Sub Base_ModalButtonClick(sender As Object, e As EventArgs) Handles Me.ModalButtonClick
        Dim show = String.Join(";", {IdField, KeyField})
        ' No keyword is passed, so the full list is offered; cancelling leaves everything
        ' unchanged. MyBase.ID is set directly, bypassing the ID setter's read-only rule.
        Dim row = Model.SelectList(OwnerForm, sender, DataSourceSet, show, KeyField, Nothing, False, FilterByUserRight)
        If row IsNot Nothing Then
            RowInfo = row
            MyBase.ID = CInt(RowInfo(IdField))
            LinkControlValue = RowInfo(LinkField)
        End If
    End Sub
    Private Sub Base_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        ' Clearing the text resets the ID and link once validation succeeds.
        If sender.Text = "" Then
            MyBase.ID = 0
            LinkControlValue = String.Empty
        End If
    End Sub
    Private Sub Base_Validating(sender As Object, e As CancelEventArgs) Handles Me.Validating
        If sender.Text <> "" Then
            Dim keyword As String = sender.Text
            Dim show = String.Join(";", {IdField, KeyField})
            ' The typed text is the search keyword. With no pick, validation is cancelled and the
            ' control's error message is suppressed.
            Dim row = Model.SelectList(OwnerForm, sender, DataSourceSet, show, KeyField, keyword, False, FilterByUserRight)
            If row Is Nothing Then
                sender.ErrorInfo.ShowErrorMessage = False
                e.Cancel = True
            Else
                RowInfo = row
                MyBase.ID = RowInfo(IdField)
                LinkControlValue = RowInfo(LinkField)
            End If
        End If
    End Sub

End Class
#End Region
