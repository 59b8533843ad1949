' A combo-box control that keeps an in-memory model record in step with the selected row of a list
' drawn from table bit1YeuToPhi. The full list is loaded only when the dropdown first opens.
' Before that, assigning SelectedValue resolves one row through Load. A list selection copies the
' row's column values into Model, and DislayModel reflects Model back into the text, the base
' selection and the linked control. Unmatched typed text is resolved through a selection list
' during validation.
Imports System.ComponentModel
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class YeuToPhiComboList
    Inherits ComboListControl

    ''' <summary>
    ''' Defaults for table, key, display and link fields. DisplayColumns lists "field:caption" pairs
    ''' separated by semicolons.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.TableName = "bit1YeuToPhi"
        Me.ValueMember = "ID_YTP"
        Me.DisplayMember = "MA_YTP"
        Me.LinkField = "TEN_YTP"
        Me.DisplayColumns = "MA_YTP:Mã;TEN_YTP:Tên"
    End Sub

    ''' <summary>
    ''' Holds the current record. Every read of the value and every display refresh goes through it.
    ''' </summary>
    Private m_clsYeuToPhi As YeuToPhiClass = New YeuToPhiClass()
    <Browsable(False)>
    Public ReadOnly Property Model() As YeuToPhiClass
        Get
            Return m_clsYeuToPhi
        End Get
    End Property
    ''' <summary>
    ''' Reads come from Model, with 0 when absent, so the value is available before any list exists.
    ''' </summary>
    Public Property SelectedValue()
        Get
            Return (Me.Model).GetValue(Of Integer)(Me.ValueMember, 0)
        End Get
        Set(value)
            Me.Model.SetValue(Me.ValueMember, value)
            If Me.DataSource IsNot Nothing Then
                MyBase.SelectedValue = value
            Else
                If Me.DesignMode Then
                    MyBase.SelectedValue = value
                Else
                    ' Unbound at run time: the row is fetched rather than selected.
                    Load(value)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' An id of 0, or one found nowhere, resets Model. Otherwise the row is looked up in the loaded
    ''' list, then in the table, and imported.
    ''' </summary>
    Public Sub Load(id As Integer)
        If (id <> 0) Then
            Dim dr As DataRow = Nothing
            If Me.DataSource IsNot Nothing Then
                dr = Db.GetRowInfo(Me.DataSource, Me.ValueMember, id)
            End If
            If dr Is Nothing Then
                Dim de = DB.SelectItems(Me.TableName, Me.ValueMember, id)
                If (de.Length > 0) Then
                    dr = de(0)
                End If
            End If
            If (dr IsNot Nothing) Then
                Me.Model.ImportFromDR(dr)
            Else
                Me.Model.ResetValue()
            End If
        Else
            Me.Model.ResetValue()
        End If
        ' Refreshes the visible state from whatever Model now holds.
        Me.DislayModel()
    End Sub


    ''' <summary>
    ''' If the bound list's selection differs from Model's id, only the base selection is moved and
    ''' the method returns early. Otherwise the text is updated when it changed, and the link field
    ''' is pushed to the linked control.
    ''' </summary>
    Public Overrides Sub DislayModel()
        Dim vID As Object = Me.Model.GetValue(Of Integer)(Me.ValueMember, 0)
        If Me.DataSource IsNot Nothing Then
            If (vID Is Nothing) Then
                If (MyBase.SelectedValue IsNot Nothing) Then
                    MyBase.SelectedValue = vID
                    Exit Sub
                End If
            ElseIf (MyBase.SelectedValue Is Nothing OrElse Not vID.Equals(MyBase.SelectedValue)) Then
                MyBase.SelectedValue = vID
                Exit Sub
            End If
        End If
        Dim vDisp = Me.Model.GetValue(Of String)(Me.DisplayMember, String.Empty)

        If Not vDisp.Equals(Me.Text) Then
            Me.Text = vDisp
        End If
        If Me.LinkControl IsNot Nothing Then
            Dim v = Me.Model.GetValue(Me.LinkField)
            Me.LinkControlValue = v
        End If
    End Sub
    ''' <summary>
    ''' The list is loaded on the first opening only. Errors are logged, not shown.
    ''' </summary>
    Protected Overrides Sub OnBeforeOpen(e As CancelEventArgs)
        Try
            MyBase.OnBeforeOpen(e)
            If Me.DataSource Is Nothing Then
                LoadDataSource()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A selected row overwrites Model field by field for each column. No selection clears Model
    ''' only when a list is bound.
    ''' </summary>
    Public Overrides Sub ActionSelectedValueChanged()

        If (Me.SelectedIndex >= 0) Then
            For i = 0 To Me.Columns.Count - 1
                Dim v = Me.GetValue(Me.Columns(i).DataField, Nothing)
                Me.Model.SetValue(Me.Columns(i).DataField, v)
            Next
        Else
            If (Me.DataSource IsNot Nothing) Then
                Me.Model.ResetValue()
            End If
        End If
        MyBase.ActionSelectedValueChanged()
    End Sub
    <Browsable(False)>
    Public Property FilterString As String = ""

    Protected Overrides Sub OnValidating(e As CancelEventArgs)
        ' Because And is evaluated before Or, the RemoveBound case skips checking only when the
        ' text is empty.
        If Not (Me.DesignMode Or MyBase.SelectListMode <= eSelectListMode.None Or MyBase.SelectListMode = eSelectListMode.RemoveBound And String.IsNullOrEmpty(Me.Text)) Then
            If Me.SelectedIndex < 0 Then
                Dim vStr As String = Me.Text
                ' Text with no matching row opens a selection list over the key and display
                ' fields, seeded with the typed text.
                Dim dr = Me.Model.SelectList(Me.OwnerForm, Me, Me.DataSource, String.Join(";", New String() {Me.ValueMember, Me.DisplayMember}), Me.DisplayMember, vStr)
                ' Reapplies the column layout after the selection list is used.
                Me.FormatColumns(Me.DisplayFields)
                If (dr Is Nothing) Then
                    ' Cancelling validation keeps the user in the control until a row is chosen.
                    e.Cancel = True
                Else
                    Me.Model.ImportFromDR(dr)
                End If
            End If
        End If
        MyBase.OnValidating(e)
    End Sub

    Public Sub LoadDataSource()
        Try
            ' The cursor and busy flag are always reset in Finally.
            Me.IsBusy = True
            Me.Cursor = Cursors.WaitCursor
            ' Loads the whole table with no type filter.
            Dim dt = m_clsYeuToPhi.LoadTable()

            If String.IsNullOrEmpty(DisplayMember) Then
                DisplayMember = "MA_YTP"
            End If
            If String.IsNullOrEmpty(ValueMember) Then
                ValueMember = "ID_YTP"
            End If

            ' Binds the table and records which fields are displayed, for later use by
            ' FormatColumns.
            DisplayFields = Me.SetupDataSource(dt, DisplayColumns, ValueMember)

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
            Me.IsBusy = False
        End Try
        ' Syncs Model with the resulting selection whether or not loading succeeded.
        ActionSelectedValueChanged()
    End Sub

End Class
