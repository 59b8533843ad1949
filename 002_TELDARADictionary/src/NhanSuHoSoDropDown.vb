' Wraps a personnel-record drop-down over table bit2NhanSuHoSo, mapping the numeric ID_DT, the
' typed code MA_DT and the display name TEN_DT. The typed code and the numeric ID are kept in step
' lazily: setting KeyValue clears the cached base ID, and the next read of ID resolves it from the
' code. Setting ID goes the other way, looking up the row to fill the code and the linked name.
' Lookups try the bound DataSourceSet first and fall back to querying TableName, while the modal
' button and validation route selection through the model's SelectList.
Imports TELDARA.LogManager
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports System.ComponentModel

Public Class NhanSuHoSoDropDown
    Inherits TELDARA.Controls.DropDownControl


    Private m_Model As New NhanSuHoSoDropDownModel()
    Public Sub New()
        MyBase.New()
        Me.TableName = "bit2NhanSuHoSo"
        Me.IdField = "ID_DT"
        Me.KeyField = "MA_DT"
        Me.LinkField = "TEN_DT"
        Me.ID = 0
        Me.Value = String.Empty
        Me.LinkControlValue = String.Empty
    End Sub
    <Browsable(False)>
    Public ReadOnly Property Model As NhanSuHoSoDropDownModel
        Get
            Return m_Model
        End Get
    End Property
    <Browsable(False)>
    Public Overrides Property ID As Integer
        Get
            ' The designer gets the stored value with no lookups.
            If Me.DesignMode Then Return MyBase.ID
            If DataHelper.IsEmpty(Me.KeyValue) Then
                LinkControlValue = ""
                MyBase.ID = 0
            ElseIf DataHelper.IsEmpty(MyBase.ID) Then
                If Not DataHelper.IsEmpty(KeyValue) Then
                    Dim drCM As DataRow = Nothing
                    If MyBase.DataSourceSet IsNot Nothing Then
                        drCM = TELDARA.CoreLib.Db.GetRowInfo(MyBase.DataSourceSet, KeyField, Me.KeyValue) 'Search in DataSource
                    End If
                    If drCM Is Nothing Then
                        Dim drCMArray As DataRow() = TELDARA.CoreLib.Db.SelectItems(MyBase.TableName, KeyField, Me.KeyValue)
                        If drCMArray.Length > 0 Then
                            drCM = drCMArray(0)
                        Else
                            drCM = Nothing
                        End If
                    End If
                    If drCM IsNot Nothing Then
                        LinkControlValue = drCM.Item(LinkField)
                        ' A null or non-numeric ID_DT falls back to 0, so the next read retries
                        ' the lookup.
                        MyBase.ID = DataHelper.GetValue(drCM.Item(IdField), 0)
                    Else
                        LinkControlValue = ""
                        MyBase.ID = 0
                    End If
                Else
                    LinkControlValue = ""
                    MyBase.ID = 0
                End If
            End If
            Return MyBase.ID
        End Get
        Set(value As Integer)
            If Me.DesignMode Then
                MyBase.ID = value
            Else
                ' Zero means clear: the code and linked name are emptied with no lookup and no
                ' alert.
                If value <> 0 Then
                    Dim dr As DataRow = Nothing
                    If MyBase.DataSourceSet IsNot Nothing Then
                        dr = TELDARA.CoreLib.Db.GetRowInfo(MyBase.DataSourceSet, IdField, value) 'Search in DataSource
                    End If
                    If dr Is Nothing Then
                        Dim drArray As DataRow() = TELDARA.CoreLib.Db.SelectItems(MyBase.TableName, IdField, value)
                        If drArray.Length > 0 Then
                            dr = drArray(0)
                        Else
                            dr = Nothing
                        End If
                    End If

                    If dr IsNot Nothing Then
                        Me.LinkControlValue = dr.Item(LinkField)
                        ' KeyValue must be assigned before MyBase.ID, because its setter resets
                        ' the base ID to 0 and would otherwise discard the value just stored.
                        Me.KeyValue = dr.Item(KeyField)
                        MyBase.ID = value
                    Else
                        LinkControlValue = ""
                        Me.KeyValue = String.Empty
                        MyBase.ID = 0
                        ' An unknown ID clears the control and shows a five-second notice naming
                        ' the control and the ID.
                        Fx.Alert(String.Format("{0}: Không tìm thấy ID = {1}", Me.Name, value), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    End If
                Else
                    LinkControlValue = ""
                    Me.KeyValue = String.Empty
                    MyBase.ID = 0
                End If
            End If
        End Set
    End Property
    <Browsable(False)>
    Public Overrides Property KeyValue As Object
        Get
            ' The key is whatever text is in the control, so an edited but unvalidated text is
            ' already the key used by the ID getter.
            Return Me.Text
        End Get
        Set(value As Object)
            MyBase.Value = value
            ' Clearing the base ID forces the ID getter to look the new code up again.
            MyBase.ID = 0
        End Set
    End Property
    Private m_FilterString As String = ""
    <Browsable(False)>
    Public Property FilterString As String
        Get
            Return m_FilterString
        End Get
        Set(value As String)
            m_FilterString = value
        End Set
    End Property
    Public Overrides Sub ModalButtonAction(sender As Object, e As EventArgs)
        ' Produces "ID_DT;MA_DT", the columns the selection list returns; the filter text is
        ' Nothing so the full list is offered.
        Dim selectedField As String = String.Join(";", {IdField, KeyField})
        Dim dr As DataRow = Model.SelectList(OwnerForm, sender, MyBase.DataSourceSet, _
                                   selectedField, KeyField, Nothing)
        If dr IsNot Nothing Then
            Me.RowInfo = dr
            Me.LinkControlValue = Me.RowInfo.Item(Me.LinkField)
        End If
    End Sub

    Public Overrides Sub ValidatingAction(sender As Object, e As CancelEventArgs)
        ' sender is late-bound here; an empty text skips the check, so clearing the field always
        ' validates.
        If sender.Text <> "" Then
            Dim Text As String = sender.Text
            Dim selectedField As String = String.Join(";", {IdField, KeyField})
            Dim dr As DataRow = Model.SelectList(OwnerForm, sender, MyBase.DataSourceSet, _
                                   selectedField, KeyField, Text)
            If dr Is Nothing Then
                sender.ErrorInfo.ShowErrorMessage = False
                ' No match keeps focus in the field without the standard error message, since
                ' SelectList was given the typed text to search with.
                e.Cancel = True
            Else
                Me.RowInfo = dr
                Me.LinkControlValue = Me.RowInfo.Item(Me.LinkField)
            End If
        End If
    End Sub
End Class
