' A drop-down editor that shows only the modal button and exposes table, id, key and link settings
' as plain stored properties for subclasses and callers. The ModalButtonClick, Validating and
' Validated events are each routed to an overridable action, so subclasses supply the dialog and
' the checks. The only built-in behaviour is that validating to empty text clears the ID and
' blanks the linked control. The linked control is read and written with the same type-name rule
' as in the list combo.
Imports C1.Win.C1Input

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class DropDownControl
    Inherits C1DropDownControl
    Private m_TableName As String
    ''' <summary>
    ''' Stored only; nothing here binds it to the control or reads it.
    ''' </summary>
    Private m_DataSourceSet As DataTable = Nothing
    Private m_IdField As String
    ''' <summary>
    ''' Reset to 0 by ValidatedAction when the text is emptied; otherwise it changes only through
    ''' ID.
    ''' </summary>
    Private m_ID As Integer
    Private m_KeyField As String
    Private m_KeyValue As Object
    Private m_LinkField As String
    Private m_LinkControl As Object
    Private m_RowInfo As DataRow = Nothing
    Private m_OwnerForm As Object = Nothing
    
    Public Sub New()
        ' Only the modal button is shown; clicking it raises ModalButtonClick and so reaches
        ' ModalButtonAction.
        VisibleButtons = DropDownControlButtonFlags.Modal
    End Sub
    
    <ComponentModel.Browsable(False)>
    Public Overridable Property TableName As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Property DataSourceSet As DataTable
        Get
            Return m_DataSourceSet
        End Get
        Set(ByVal value As DataTable)
            m_DataSourceSet = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Overridable Property IdField As String
        Get
            Return m_IdField
        End Get
        Set(ByVal value As String)
            m_IdField = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Overridable Property ID As Integer
        Get
            Return m_ID
        End Get
        Set(ByVal value As Integer)
            m_ID = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Overridable Property KeyField As String
        Get
            Return m_KeyField
        End Get
        Set(ByVal value As String)
            m_KeyField = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Overridable Property KeyValue As Object
        Get
            Return m_KeyValue
        End Get
        Set(ByVal value As Object)
            m_KeyValue = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Overridable Property LinkField As String
        Get
            Return m_LinkField
        End Get
        Set(ByVal value As String)
            m_LinkField = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Overridable Property LinkControlValue As Object
        Get
            If Not LinkControl Is Nothing Then
                ' Controls whose full type name contains "Input" or "TELDARA.Controls" are read
                ' through Value, all others through Text. Access is late-bound.
                If Not (LinkControl.GetType.ToString.Contains("Input") Or LinkControl.GetType.ToString.Contains("TELDARA.Controls")) Then
                    Return LinkControl.Text
                Else
                    Return LinkControl.Value
                End If
            End If
            Return Nothing
        End Get
        Set(ByVal value As Object)

            If Not LinkControl Is Nothing Then
                ' The setter uses the same type-name rule and late binding, so the linked member
                ' must accept the value.
                If Not (LinkControl.GetType.ToString.Contains("Input") Or LinkControl.GetType.ToString.Contains("TELDARA.Controls")) Then
                    LinkControl.Text = value
                Else
                    LinkControl.Value = value
                End If
            End If

        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Property LinkControl As Object
        Get
            Return m_LinkControl
        End Get
        Set(ByVal value As Object)
            m_LinkControl = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Property RowInfo As DataRow
        Get
            Return m_RowInfo
        End Get
        Set(ByVal value As DataRow)
            m_RowInfo = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property OwnerForm As Object
        Get
            ' The form is cached on the first lookup that finds one; until the control sits on a
            ' form, the lookup is repeated.
            If m_OwnerForm Is Nothing Then
                m_OwnerForm = Me.FindForm()
            End If
            Return m_OwnerForm
        End Get
    End Property

    Private Sub Base_ModalButtonClick(sender As Object, e As EventArgs) Handles MyBase.ModalButtonClick
        ' Forwards to the overridable hook, which does nothing unless a subclass overrides it.
        ModalButtonAction(sender, e)
    End Sub

    Public Overridable Sub ModalButtonAction(sender As Object, e As EventArgs)

    End Sub

    Private Sub Base_Validated(sender As Object, e As EventArgs) Handles MyBase.Validated
        ValidatedAction(sender, e)
    End Sub

    Public Overridable Sub ValidatedAction(sender As Object, e As EventArgs)
        ' sender is read late-bound, and for the Validated event it is this control. Only empty
        ' text acts, and KeyValue and RowInfo are left as they were.
        If sender.Text = "" Then
            m_ID = 0
            ' Passes an empty string, which lands in the linked control's Text or Value depending
            ' on its type name.
            LinkControlValue = ""
        End If
    End Sub

    Private Sub Base_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
        ValidatingAction(sender, e)
    End Sub

    ''' <summary>
    ''' Empty hook. An override can set e.Cancel to stop validation and keep focus, in which case
    ''' Validated and ValidatedAction do not run.
    ''' </summary>
    Public Overridable Sub ValidatingAction(sender As Object, e As ComponentModel.CancelEventArgs)

    End Sub

End Class
