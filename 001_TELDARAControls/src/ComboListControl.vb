' A multi-column C1 combo that binds to a table or view, reads and writes fields of its rows, and
' holds one or two other controls as linked targets. A busy flag gates the change logic. It starts
' set, and both the DataSource setter and validation clear it. While it is set, neither the
' typed-text search nor the SelectedValueChangedEx event runs. Typed text is matched against the
' columns listed in DisplayColumns, and on validation the text is rewritten from the selected
' row's DisplayMember column.
Imports TELDARA.LogManager
Imports TELDARA.CoreLib

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class ComboListControl
    Inherits C1.Win.C1List.C1Combo

    Private m_TableName As String
    ''' <summary>
    ''' Starts True, so no selection or text handling runs before the first DataSource assignment or
    ''' validation.
    ''' </summary>
    Private m_IsBusy As Boolean = True
    Private m_UsingBindingSource As Boolean = False
    Private m_SelectListMode As Integer = 0
    Private m_LinkField As String
    Private m_LinkControl As Object
    Private m_LinkField2 As String
    Private m_LinkControl2 As Object
    Private m_OwnerForm As Object = Nothing
    
    Public Shadows Property DataSource As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(ByVal value As Object)
            ' Binding moves the selection, and holding the flag keeps that move from raising
            ' SelectedValueChangedEx. If the base assignment throws, the flag stays set.
            m_IsBusy = True
            MyBase.DataSource = value
            m_IsBusy = False
        End Set
    End Property

    Public Sub New()
        SelectListMode = SelectListModeEnum.LIST
    End Sub
    
    Public Property TableName As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Property IsBusy As Boolean
        Get
            Return m_IsBusy
        End Get
        Set(ByVal value As Boolean)
            m_IsBusy = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Property UsingBindingSource As Boolean
        Get
            Return m_UsingBindingSource
        End Get
        Set(ByVal value As Boolean)
            m_UsingBindingSource = value
        End Set
    End Property
    
    Public Property SelectListMode As Integer
        Get
            Return m_SelectListMode
        End Get
        Set(ByVal value As Integer)
            m_SelectListMode = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Overridable Property LinkControlValue As Object
        Get
            If Not LinkControl Is Nothing Then
                ' Controls whose full type name contains "Input" or "TELDARA.Controls" are read
                ' through Value, all others through Text. Access is late-bound, so the linked
                ' control must expose that member.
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
                ' Writes follow the same type-name rule as the getter and are late-bound, so the
                ' value must suit the target member.
                If Not (LinkControl.GetType.ToString.Contains("Input") Or LinkControl.GetType.ToString.Contains("TELDARA.Controls")) Then
                    LinkControl.Text = value
                Else
                    LinkControl.Value = value
                End If
            End If

        End Set
    End Property
    
    Public Overridable Property LinkField As String
        Get
            Return m_LinkField
        End Get
        Set(ByVal value As String)
            m_LinkField = value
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
    Public Overridable Property LinkControl2Value As Object
        Get
            ' Same Text/Value rule as LinkControlValue, applied to the second linked control.
            If Not LinkControl2 Is Nothing Then
                If Not (LinkControl2.GetType.ToString.Contains("Input") Or LinkControl2.GetType.ToString.Contains("TELDARA.Controls")) Then
                    Return LinkControl2.Text
                Else
                    Return LinkControl2.Value
                End If
            End If
            Return Nothing
        End Get
        Set(ByVal value As Object)

            If Not LinkControl2 Is Nothing Then
                If Not (LinkControl2.GetType.ToString.Contains("Input") Or LinkControl2.GetType.ToString.Contains("TELDARA.Controls")) Then
                    LinkControl2.Text = value
                Else
                    LinkControl2.Value = value
                End If
            End If

        End Set
    End Property
    
    Public Overridable Property LinkField2 As String
        Get
            Return m_LinkField2
        End Get
        Set(ByVal value As String)
            m_LinkField2 = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public Property LinkControl2 As Object
        Get
            Return m_LinkControl2
        End Get
        Set(ByVal value As Object)
            m_LinkControl2 = value
        End Set
    End Property
    
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property OwnerForm As Object
        Get
            ' The form is cached after the first lookup that finds one. If the control is not yet
            ' on a form, FindForm returns Nothing and the search repeats on the next read.
            If m_OwnerForm Is Nothing Then
                m_OwnerForm = Me.FindForm()
            End If
            Return m_OwnerForm
        End Get
    End Property
    
    Public Function GetValue(ByVal _Property As String, ByVal _DefaultValue As Object) As Object
        Dim rtnValue As Object = _DefaultValue
        Try
            ' With no selection the default comes back without touching the columns. An unknown
            ' column name or any other failure is logged and alerted, and it also yields the
            ' default.
            If SelectedIndex < 0 Then Return rtnValue
            rtnValue = Columns(_Property).CellValue(Me.SelectedIndex)
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            rtnValue = _DefaultValue
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return rtnValue

    End Function
    
    Public Sub UpdateValue(ByVal _Property As String, ByVal _Value As Object)
        Try
            ' Writes into the row returned by SelectedRow, so nothing changes when there is no
            ' selection. Errors are logged and shown, never rethrown.
            If SelectedIndex < 0 Then Exit Sub
            ' Get current row
            Me.SelectedRow()(_Property) = _Value
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    
    
    Public Sub UpdateValueAt(ByVal _DataIndex As Integer, ByVal _Property As String, ByVal _Value As Object)
        ' Requires a selection and a non-negative Row, but writes at _DataIndex. That is a
        ' position in the view and is not range-checked, so an out-of-range index ends in the
        ' catch.
        Try
            ' Row Selected ?
            If SelectedIndex < 0 Then Exit Sub
            ' DataSource is DataTable ?
            If DataSource Is Nothing OrElse Row < 0 Then Exit Sub
            ' The type comparison is exact: a class derived from DataTable, or a BindingSource,
            ' matches neither branch and the call does nothing.
            If DataSource.GetType Is GetType(DataTable) Then
                ' Update through the DataTable's DefaultView
                DataSource.DefaultView(_DataIndex)(_Property) = _Value
            ElseIf DataSource.GetType Is GetType(DataView) Then
                ' Update direct to DataView
                DataSource(_DataIndex)(_Property) = _Value
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Overridable hook, empty here, that runs before SelectedValueChangedEx whenever the selection
    ''' changes outside a busy period.
    ''' </summary>
    Public Overridable Sub ActionSelectedValueChanged()

    End Sub

    Public Event SelectedValueChangedEx(sender As Object, e As EventArgs)

    Protected Overrides Sub OnSelectedValueChanged(e As EventArgs)
        Try
            If Not IsBusy Then
                ActionSelectedValueChanged()
                RaiseEvent SelectedValueChangedEx(Me, e)
            End If
            ' The base call, and with it the standard SelectedValueChanged event, runs even while
            ' busy. An exception in the hook skips both the Ex event and this call, and it is only
            ' logged.
            MyBase.OnSelectedValueChanged(e)
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Source text for DisplayFields, split by Fx.GetColumnInfo using ';' and ':' as separators.
    ''' </summary>
    Public Property DisplayColumns As String
    
    <ComponentModel.Browsable(False)>
    Public Property DisplayFields As List(Of DataField)
        Get
            ' At design time the stored list is returned as it is, without parsing DisplayColumns.
            If DesignMode Then Return m_DisplayFields
            ' The list is parsed lazily and parsed again whenever it is missing or empty, so an
            ' assigned empty list is replaced on the next read.
            If m_DisplayFields Is Nothing OrElse m_DisplayFields.Count <= 0 Then
                m_DisplayFields = Fx.GetColumnInfo(DisplayColumns, ";"c, ":"c)
            End If
            Return m_DisplayFields
        End Get
        Set(ByVal value As List(Of DataField))
            m_DisplayFields = value
        End Set
    End Property

    Private m_DisplayFields As List(Of DataField)

    Private Sub Base_TextChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged
        If IsBusy Then Exit Sub
        ' No match leaves the current selection as it was.
        Dim findIndex As Integer = FindMultiColumns(Text)
        If findIndex >= 0 Then Me.SelectedIndex = findIndex
    End Sub

    Public Function FindMultiColumns(findValue As String) As Integer
        Dim findIndex As Integer = -1
        ' Or evaluates both sides, and reading DisplayFields here fills m_DisplayFields, which the
        ' loop below reads directly.
        If DisplayFields Is Nothing Or String.IsNullOrEmpty(findValue) Then Return findIndex
        For Each dfd As DataField In m_DisplayFields
            ' Fields are tried in list order and the first column with a hit wins. With fields
            ' Code then Name, text matching both picks the Code match.
            findIndex = FindString(findValue, 0, dfd.Name)
            If findIndex >= 0 Then Exit For
        Next
        Return findIndex
    End Function

    Protected Overrides Sub OnValidated(e As EventArgs)
        ' Thoát chế độ chỉnh sửa
        IsBusy = False
        ' Runs after IsBusy is cleared, so the Text it sets raises TextChanged and searches the
        ' display fields again.
        DislayModel()
        MyBase.OnValidated(e)
    End Sub

    Public Overridable Sub DislayModel()
        ' Needs both a selection and a DisplayMember; otherwise the typed text is left untouched.
        If SelectedIndex >= 0 AndAlso Not String.IsNullOrEmpty(Me.DisplayMember) Then
            Me.Text = CStr(GetValue(Me.DisplayMember, String.Empty))
        End If
    End Sub
    
End Class
