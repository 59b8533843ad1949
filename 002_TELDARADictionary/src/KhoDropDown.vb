' Drop-down that binds a record of table bit1Kho through three columns: MA_KHO is the key typed or
' picked in the box, TEN_KHO is shown in the linked control, and ID_KHO is held as the integer ID.
' Setting ID looks up the row by ID and fills the key and link text, while reading ID resolves the
' row from the current key text when no ID is stored. Both the modal button and leaving the box
' call Model.SelectList and copy the chosen row into RowInfo, the base ID and the link text, and
' emptying the text clears them.
Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports TELDARA.Controls

Public Class KhoDropDown
    Inherits DropDownControl

    ''' <summary>
    ''' Passed as the last argument to each Model.SelectList call, from both the modal button and
    ''' validation.
    ''' </summary>
    <Browsable(False)> Public Property FilterByUserRight As Boolean = True
    'Alternate ID
    Const AlternateIDFieldName = "ID_KHO"

    'Dictionary Model
    Dim m_Model As KhoClass = New KhoClass()

    <Browsable(False)> Public ReadOnly Property Model() As KhoClass
        Get
            Return m_Model
        End Get
    End Property

    Public Sub New()

        ' The column names set here drive every lookup below; assigning ID goes through the
        ' overridden setter, whose zero branch clears key and link text outside design mode.
        Me.TableName = "bit1Kho"
        Me.IdField = AlternateIDFieldName
        Me.KeyField = "MA_KHO"
        Me.LinkField = "TEN_KHO"
        Me.ID = 0
        Me.Value = String.Empty
        Me.LinkControlValue = String.Empty
    End Sub

    <Browsable(False)> Public Overrides Property ID As Integer
        Get
            If Me.DesignMode = True Then
                Return MyBase.ID
            End If
            ' Empty key text always means no record: the link text is cleared and the ID reset to
            ' 0, whatever ID was stored.
            If DataHelper.IsEmpty(KeyValue) = True Then
                LinkControlValue = String.Empty
                MyBase.ID = 0
            ElseIf CType(MyBase.ID, Integer?).IsEmpty = True Then
                If DataHelper.IsEmpty(KeyValue) = False Then
                    Dim _RowInfo As DataRow = Nothing
                    If (Me.DataSourceSet IsNot Nothing) Then
                        _RowInfo = CoreLib.Db.GetRowInfo(Me.DataSourceSet, KeyField, KeyValue)
                    End If
                    If (_RowInfo Is Nothing) Then
                        Dim _item = CoreLib.Db.SelectItems(TableName, KeyField, KeyValue)
                        If _item.Length > 0 Then
                            _RowInfo = _item(0)
                        Else
                            _RowInfo = Nothing
                        End If
                    End If
                    If (_RowInfo IsNot Nothing) Then
                        LinkControlValue = _RowInfo(LinkField)
                        MyBase.ID = DataHelper.GetValue(_RowInfo(IdField), 0)
                    Else
                        LinkControlValue = String.Empty
                        MyBase.ID = 0
                    End If
                Else
                    LinkControlValue = String.Empty
                    MyBase.ID = 0
                End If
            End If
            ' A stored ID that is not empty is returned without a new lookup.
            Return MyBase.ID
        End Get
        Set(value As Integer)
            If Me.DesignMode = True Then
                MyBase.ID = value
                Exit Property
            End If
            If value <> 0 Then
                Dim _RowInfo As DataRow = Nothing
                If (Me.DataSourceSet IsNot Nothing) Then
                    _RowInfo = CoreLib.Db.GetRowInfo(Me.DataSourceSet, IdField, value)
                End If
                If (_RowInfo Is Nothing) Then
                    Dim _item = CoreLib.Db.SelectItems(TableName, IdField, value)
                    If _item.Length > 0 Then
                        _RowInfo = _item(0)
                    Else
                        _RowInfo = Nothing
                    End If
                End If
                ' KeyValue must be assigned before MyBase.ID, because the KeyValue setter resets
                ' the base ID to 0; swapping the two lines would lose the ID.
                If (_RowInfo IsNot Nothing) Then
                    LinkControlValue = _RowInfo(LinkField)
                    KeyValue = _RowInfo(Me.KeyField)
                    MyBase.ID = value
                Else
                    ' An unknown ID clears key, link and ID and shows an alert with the control
                    ' name and the requested value.
                    LinkControlValue = String.Empty
                    KeyValue = String.Empty
                    MyBase.ID = 0
                    CoreLib.Fx.Alert($"{Me.Name}: Không tìm thấy ID = {value}")
                End If
            Else
                ' Zero clears the binding without an alert.
                LinkControlValue = String.Empty
                KeyValue = String.Empty
                MyBase.ID = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' The key is the control's text; writing it sets Value and resets the base ID to 0, so the ID
    ''' of the previous key is not kept.
    ''' </summary>
    <Browsable(False)> Public Overrides Property KeyValue As Object
        Get
            Return Me.Text
        End Get
        Set(value As Object)
            Me.Value = value
            MyBase.ID = 0
        End Set
    End Property

    Private Sub Base_ModalButtonClick(sender As Object, e As EventArgs) Handles MyBase.ModalButtonClick
        ' Joins the ID and key column names with semicolons, here ID_KHO;MA_KHO, as the field list
        ' for SelectList.
        Dim fieldsShowList As String = String.Join(";", IdField, KeyField)
        Dim _RowInfo As DataRow = Nothing
        _RowInfo = Model.SelectList(Me.OwnerForm, sender, Me.DataSourceSet, fieldsShowList, KeyField, , , FilterByUserRight)
        ' A Nothing result leaves the current binding unchanged.
        If _RowInfo IsNot Nothing Then
            Me.RowInfo = _RowInfo
            MyBase.ID = Me.RowInfo(Me.IdField)
            LinkControlValue = Me.RowInfo(Me.LinkField)
        End If
    End Sub

    Private Sub Base_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        ' Empty text clears ID and link here because Validating lets empty text through without a
        ' lookup.
        If sender.Text = "" Then
            MyBase.ID = 0
            LinkControlValue = ""
        End If
    End Sub

    Private Sub Base_Validating(sender As Object, e As CancelEventArgs) Handles Me.Validating
        If sender.Text = "" Then Exit Sub
        Dim _KeyValue As String = sender.Text
        Dim fieldsShowList As String = String.Join(";", IdField, KeyField)
        Dim _RowInfo As DataRow = Nothing
        ' The typed text is passed as the search value, so the returned row is whatever SelectList
        ' matched for it.
        _RowInfo = Model.SelectList(Me.OwnerForm, sender, Me.DataSourceSet, fieldsShowList, KeyField, _KeyValue, , FilterByUserRight)
        ' No row cancels validation, which keeps focus in the control, and the error-info message
        ' is turned off.
        If _RowInfo Is Nothing Then
            sender.ErrorInfo.ShowErrorMessage = False
            e.Cancel = True
            Exit Sub
        End If
        If _RowInfo IsNot Nothing Then
            Me.RowInfo = _RowInfo
            MyBase.ID = Me.RowInfo(Me.IdField)
            LinkControlValue = Me.RowInfo(Me.LinkField)
        End If
    End Sub

End Class
