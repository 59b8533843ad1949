' A lookup drop-down over the table bit1NguonLuc keeps three values in step: a numeric ID, a key
' code held in the control's text, and a display name pushed into the linked control. Reading ID
' resolves it lazily from the typed key, and setting ID looks up the row to fill the key and the
' name. Each lookup tries the in-memory DataSourceSet first and then queries the table, taking the
' first match. The modal button and the validation handlers pick a row through Model.SelectList,
' filtered by BIT_LOAI_NL, and write the ID and the name directly.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Public Class NguonLucDropDown
    Inherits DropDownControl

    ''' <summary>
    ''' Supplies SelectList, the picker used by both the modal-button handler and the Validating
    ''' handler.
    ''' </summary>
    Private m_Model As NguonLucClass = New NguonLucClass
    ''' <summary>
    ''' Passed to SelectList as its filter argument; it stays 0 unless a caller sets it.
    ''' </summary>
    Private m_BIT_LOAI_NL As Integer = 0

    Public Sub New()

        ' IdField is the numeric ID column, KeyField is the code shown in the text, and LinkField
        ' is the name sent to the linked control.
        Me.TableName = "bit1NguonLuc"
        Me.IdField = "ID_NL"
        Me.KeyField = "MA_NL"
        Me.LinkField = "TEN_NL"
        MyBase.ID = 0
        Me.Value = String.Empty
        Me.LinkControlValue = String.Empty

    End Sub
    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property [Model] As NguonLucClass
        Get
            Return m_Model
        End Get
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property BIT_LOAI_NL As Integer
        Get
            Return m_BIT_LOAI_NL
        End Get
        Set(value As Integer)
            m_BIT_LOAI_NL = value
        End Set
    End Property
    ''' <summary>
    ''' The getter has side effects: it may run a lookup and rewrite LinkControlValue and the cached
    ''' base ID.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Overrides Property ID As Integer
        Get
            If Me.DesignMode Then
                Return MyBase.ID
            End If
            ' Empty text always clears the name and returns 0.
            If TELDARA.Extensions.DataHelper.IsEmpty(KeyValue) Then
                Me.LinkControlValue = String.Empty
                MyBase.ID = 0
            ElseIf Extensions.DataHelper.IsEmpty(MyBase.ID) Then
                If Not Extensions.DataHelper.IsEmpty(KeyValue) Then
                    Dim row As System.Data.DataRow = Nothing
                    ' For example, key NL01 missing from DataSourceSet but present in the table is
                    ' found by SelectItems, and rows(0) is used.
                    If Not MyBase.DataSourceSet Is Nothing Then row = CoreLib.Db.GetRowInfo(MyBase.DataSourceSet, MyBase.KeyField, KeyValue)
                    If row Is Nothing Then
                        Dim rows As System.Data.DataRow() = CoreLib.Db.SelectItems(MyBase.TableName, MyBase.KeyField, KeyValue)
                        If rows.Length > 0 Then
                            row = rows(0)
                        Else
                            row = Nothing
                        End If
                    End If

                    If row IsNot Nothing Then
                        LinkControlValue = row.Item(Me.LinkField)
                        ' GetValue falls back to 0 when the ID column cannot be read.
                        MyBase.ID = Extensions.DataHelper.GetValue(row.Item(Me.IdField), 0)
                    Else
                        Me.LinkControlValue = String.Empty
                        MyBase.ID = 0
                    End If
                Else
                    Me.LinkControlValue = String.Empty
                    MyBase.ID = 0
                End If
            End If
            Return MyBase.ID
        End Get
        Set(value As Integer)
            If Me.DesignMode Then
                MyBase.ID = value
            Else
                ' A value of 0 means "clear", so no lookup is made.
                If value <> 0 Then
                    Dim row As DataRow = Nothing
                    If Not MyBase.DataSourceSet Is Nothing Then row = CoreLib.Db.GetRowInfo(MyBase.DataSourceSet, MyBase.IdField, value)
                    If row Is Nothing Then
                        Dim rows As System.Data.DataRow() = CoreLib.Db.SelectItems(MyBase.TableName, MyBase.IdField, value)
                        If rows.Length > 0 Then
                            row = rows(0)
                        Else
                            row = Nothing
                        End If
                    End If
                    If row IsNot Nothing Then
                        LinkControlValue = row(Me.LinkField)
                        KeyValue = row(Me.KeyField)
                        MyBase.ID = value
                    Else
                        Me.LinkControlValue = String.Empty
                        KeyValue = String.Empty
                        MyBase.ID = 0
                        ' An unknown ID clears the key and the name and shows an alert naming this
                        ' control and the ID it could not find.
                        CoreLib.Fx.Alert(String.Format("{0}: Không tìm thấy ID = {1}", MyBase.Name, value), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    End If
                Else
                    Me.LinkControlValue = String.Empty
                    KeyValue = String.Empty
                    MyBase.ID = 0
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter reads the base Text but the setter writes the base Value; zeroing the cached ID
    ''' forces the next ID read to re-resolve from the new key.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Overrides Property KeyValue As Object
        Get
            Return MyBase.Text
        End Get
        Set(value As Object)
            MyBase.Value = value
            MyBase.ID = 0
        End Set
    End Property

    ''' <summary>
    ''' The picker opens with no search text; if it returns no row, the current values are left
    ''' unchanged.
    ''' </summary>
    Private Sub Base_ModalButtonClick(sender As Object, e As System.EventArgs) Handles MyBase.ModalButtonClick
        Dim Return_fieldNames As String = String.Join(";", { _
                                                            IdField, _
                                                            KeyField
                                                            })
        Dim row As DataRow = Model.SelectList(OwnerForm, sender, BIT_LOAI_NL, DataSourceSet, Return_fieldNames, KeyField, Nothing, "", "")
        If row IsNot Nothing Then
            RowInfo = row
            ' Assigns the base ID directly, bypassing the overridden setter, so no second lookup
            ' or alert runs.
            MyBase.ID = RowInfo.Item(IdField)
            LinkControlValue = RowInfo.Item(LinkField)
        End If
    End Sub

    ''' <summary>
    ''' Runs after Validating succeeds; empty text resets the ID and the name.
    ''' </summary>
    Private Sub Base_Validated(sender As Object, e As System.EventArgs) Handles Me.Validated
        If sender.Text = "" Then
            MyBase.ID = 0
            LinkControlValue = String.Empty
        End If
    End Sub
    Private Sub Base_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        'Kiểm tra nếu giá trị nhập vào khác rỗng thì kiểm tra xem có hợp lệ ko
        If sender.Text <> "" Then
            Dim sName As String = sender.Text
            Dim Return_fieldNames As String = String.Join(";", { _
                                                                IdField, _
                                                                KeyField})
            ' The typed text is passed as the search value.
            Dim row As DataRow = Model.SelectList(OwnerForm, sender, BIT_LOAI_NL, DataSourceSet, Return_fieldNames, KeyField, sName, "", "")
            If row Is Nothing Then
                sender.ErrorInfo.ShowErrorMessage = False
                ' Cancelling keeps focus in the control until the text matches a row; the built-in
                ' error message is suppressed.
                e.Cancel = True
            Else
                RowInfo = row
                MyBase.ID = RowInfo.Item(IdField)
                LinkControlValue = RowInfo.Item(LinkField)
            End If
        End If
    End Sub
End Class
