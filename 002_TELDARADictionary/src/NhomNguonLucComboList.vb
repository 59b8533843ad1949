' A combo-box control that keeps an in-memory model record in sync with the selected row of a list
' from table bit1NguonLucGroup. The list is loaded lazily: OnBeforeOpen calls LoadDataSource on
' first opening, filtered by DataSourceType. Until then, setting SelectedValue fetches the single
' row through Load. Selection changes copy column values into Model, and DislayModel pushes Model
' back into the text, the base selection and the linked control. Validation of unmatched text
' opens a selection list and can cancel leaving the control.
Imports System.ComponentModel
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class NhomNguonLucComboList
    Inherits ComboListControl

    ''' <summary>
    ''' Sets the default table, key, display and link fields, and the visible columns as
    ''' "field:caption" pairs separated by semicolons.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.TableName = "bit1NguonLucGroup"
        Me.ValueMember = "ID_NHOM_NL"
        Me.DisplayMember = "MA_NHOM_NL"
        Me.LinkField = "TEN_NHOM_NL"
        Me.DisplayColumns = "MA_NHOM_NL:Mã;TEN_NHOM_NL:Tên"
    End Sub

    ''' <summary>
    ''' The single model record shared by every method here, and the source of truth for the current
    ''' value.
    ''' </summary>
    Private m_clsNhomNguonLuc As NhomNguonLucClass = New NhomNguonLucClass()
    <Browsable(False)>
    Public ReadOnly Property Model() As NhomNguonLucClass
        Get
            Return m_clsNhomNguonLuc
        End Get
    End Property
    ''' <summary>
    ''' Hides the base property so that reads come from Model, falling back to 0, and work even
    ''' before the list is loaded.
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
                    ' When unbound at run time, fills Model from the database instead of moving a
                    ' list selection.
                    Load(value)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Resolves an id into Model, resetting it for 0 or an unknown id, then refreshes the display.
    ''' </summary>
    Public Sub Load(id As Integer)
        If (id <> 0) Then
            Dim dr As DataRow = Nothing
            ' Tries the already loaded list first so a bound control avoids a database query.
            If Me.DataSource IsNot Nothing Then
                dr = Db.GetRowInfo(Me.DataSource, Me.ValueMember, id)
            End If
            If dr Is Nothing Then
                Dim de = DB.SelectItems(Me.TableName, Me.ValueMember, id)
                If (de.Length > 0) Then
                    ' Only the first matching row is used.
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
        Me.DislayModel()
    End Sub


    ''' <summary>
    ''' When the base selection already equals Model's id (for example both 5), only the text and
    ''' link control are refreshed. When they differ (Model 5, base 3), the base selection is moved
    ''' to 5 and the method returns without touching text or link control.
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

        ' Assigns Text only on change, so no text-changed handling runs for an equal value.
        If Not vDisp.Equals(Me.Text) Then
            Me.Text = vDisp
        End If
        If Me.LinkControl IsNot Nothing Then
            Dim v = Me.Model.GetValue(Me.LinkField)
            Me.LinkControlValue = v
        End If
    End Sub
    ''' <summary>
    ''' Load failures here are logged but not shown to the user.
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

    Public Overrides Sub ActionSelectedValueChanged()

        ' Copies every column's value from the selected row into Model.
        If (Me.SelectedIndex >= 0) Then
            For i = 0 To Me.Columns.Count - 1
                Dim v = Me.GetValue(Me.Columns(i).DataField, Nothing)
                Me.Model.SetValue(Me.Columns(i).DataField, v)
            Next
        Else
            ' With a bound list and no row selected, Model is cleared. When unbound, Model keeps
            ' what Load set.
            If (Me.DataSource IsNot Nothing) Then
                Me.Model.ResetValue()
            End If
        End If
        MyBase.ActionSelectedValueChanged()
    End Sub
    <Browsable(False)>
    Public Property FilterString As String = ""

    Protected Overrides Sub OnValidating(e As CancelEventArgs)
        ' And binds tighter than Or here, so checking is skipped in design mode, when the
        ' select-list mode is None or lower, or when it is RemoveBound and the text is empty.
        If Not (Me.DesignMode Or MyBase.SelectListMode <= eSelectListMode.None Or MyBase.SelectListMode = eSelectListMode.RemoveBound And String.IsNullOrEmpty(Me.Text)) Then
            If Me.SelectedIndex < 0 Then
                Dim vStr As String = Me.Text
                ' Typed text that matches no row opens a selection list on the key and display
                ' fields, searched with that text.
                Dim dr = Me.Model.SelectList(Me.OwnerForm, Me, Me.DataSource, String.Join(";", New String() {Me.ValueMember, Me.DisplayMember}), Me.DisplayMember, vStr)
                Me.FormatColumns(Me.DisplayFields)
                If (dr Is Nothing) Then
                    ' Nothing chosen keeps focus in the control.
                    e.Cancel = True
                Else
                    Me.Model.ImportFromDR(dr)
                End If
            End If
        End If
        MyBase.OnValidating(e)
    End Sub

    <Browsable(False)>
    Public Property DataSourceType As eLoaiNguonLuc

    Public Sub LoadDataSource()
        Try
            ' The busy flag and wait cursor are restored in Finally, even when loading fails.
            Me.IsBusy = True
            Me.Cursor = Cursors.WaitCursor
            ' Rows depend on DataSourceType. Changing DataSourceType after
            ' loading does not reload the list.
            Dim dt = m_clsNhomNguonLuc.LoadTable(DataSourceType)

            ' Falls back to the default fields if they were cleared after construction.
            If String.IsNullOrEmpty(DisplayMember) Then
                DisplayMember = "MA_NHOM_NL"
            End If
            If String.IsNullOrEmpty(ValueMember) Then
                ValueMember = "ID_NHOM_NL"
            End If

            DisplayFields = Me.SetupDataSource(dt, DisplayColumns, ValueMember)

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
            Me.IsBusy = False
        End Try
        ' Runs even after a failed load, so Model follows whatever selection the control now has.
        ActionSelectedValueChanged()
    End Sub



End Class
