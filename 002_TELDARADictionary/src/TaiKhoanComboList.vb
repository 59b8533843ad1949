' Wraps an account combo list over table bit1TaiKhoan, with ID_TK as value, MA_TK as displayed
' code and TEN_TK sent to a linked control. A TaiKhoanClass model holds the current account:
' SelectedValue writes it and then either selects the item in the bound list or loads the row
' itself. DislayModel pushes the model back into the text and link. ActionSelectedValueChanged
' copies the selected row's columns into the model. The list is bound lazily on first open,
' optionally filtered to detail accounts, and typed text that matches no item is resolved through
' the model's SelectList on validation.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports System.ComponentModel
Imports System.Reflection

Public Class TaiKhoanComboList
    Inherits TELDARA.Controls.ComboListControl
    Private m_clsTaiKhoan As New TaiKhoanClass()
    Public Sub New()
        MyBase.New()
        Me.TableName = "bit1TaiKhoan"
        Me.ValueMember = "ID_TK"
        Me.DisplayMember = "MA_TK"
        Me.LinkField = "TEN_TK"
        ' Column spec in "field:caption" pairs separated by semicolons.
        Me.DisplayColumns = "MA_TK:Mã;TEN_TK:Tên"
    End Sub
    <Browsable(False)>
    Public ReadOnly Property Model As TaiKhoanClass
        Get
            Return m_clsTaiKhoan
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property ID_TK As Integer
        Get
            ' Read from the current list row, not from the model, so it is 0 when nothing is
            ' selected.
            Return GetValue("ID_TK", 0)
        End Get
    End Property
    Public Overloads Property SelectedValue As Object
        Get
            ' Reads the model rather than the base control, so the value is known even before any
            ' list is bound.
            Return Extensions.PropertyHelper.GetValue(Of Integer)(Model, ValueMember, 0)
        End Get
        Set(value As Object)
            Extensions.PropertyHelper.SetValue(Model, ValueMember, value)
            If DataSource IsNot Nothing Then
                MyBase.SelectedValue = value
            ElseIf DesignMode Then
                MyBase.SelectedValue = value
            Else
                ' With no list bound yet the value is converted to Integer, and the row is fetched
                ' directly so the text can show without loading every account.
                Load(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fills the model from the bound list, falling back to querying TableName, and resets it when
    ''' the id is 0 or not found; the control is always refreshed afterwards.
    ''' </summary>
    Public Sub Load(id As Integer)
        Dim dr As DataRow = Nothing
        If id <> 0 Then
            If DataSource IsNot Nothing Then
                dr = TELDARA.CoreLib.Db.GetRowInfo(DataSource, ValueMember, id)
            End If
            If dr Is Nothing Then
                Dim drArr As DataRow() = TELDARA.CoreLib.Db.SelectItems(TableName, ValueMember, id)
                If drArr.Length > 0 Then
                    dr = drArr(0)
                End If
            End If

            If dr IsNot Nothing Then
                Model.ImportFromDR(dr)
            Else
                Call Model.ResetValue()
            End If
        Else
            Call Model.ResetValue()
        End If
        Call DislayModel()
    End Sub

    Public Overrides Sub DislayModel()
        Dim intID As Object = Extensions.PropertyHelper.GetValue(Of Integer)(Model, ValueMember, 0)
        If DataSource IsNot Nothing Then
            If intID IsNot Nothing Then
                ' When bound, a differing model ID is applied as the list selection and the method
                ' returns without touching Text or the link value.
                If MyBase.SelectedValue Is Nothing OrElse Not intID.Equals(MyBase.SelectedValue) Then
                    MyBase.SelectedValue = intID
                    Return
                End If
            Else
                If MyBase.SelectedValue IsNot Nothing Then
                    MyBase.SelectedValue = intID
                    Return
                End If
            End If
        End If
        Dim strText As String = Extensions.PropertyHelper.GetValue(Of String)(Model, DisplayMember, String.Empty)
        ' Comparing before assigning avoids raising a text change when the display is already
        ' correct.
        If Not strText.Equals(Text) Then
            Text = strText
        End If
        If LinkControl IsNot Nothing Then
            Dim objLink = Extensions.PropertyHelper.GetValue(Model, LinkField)
            LinkControlValue = objLink
        End If
    End Sub

    Protected Overrides Sub OnBeforeOpen(e As CancelEventArgs)
        Try
            MyBase.OnBeforeOpen(e)
            ' Binds the account list only on the first open; any failure is logged and the
            ' drop-down still opens.
            If DataSource Is Nothing Then
                Call LoadDataSource()
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
        End Try
    End Sub

    Public Overrides Sub ActionSelectedValueChanged()
        If MyBase.SelectedIndex >= 0 Then
            For idx = 0 To Columns.Count - 1
                Dim objValue As Object = GetValue(Columns(idx).DataField, Nothing)
                ' Each column's DataField must match a model property name for the value to reach
                ' the model.
                Extensions.PropertyHelper.SetValue(Model, Columns(idx).DataField, objValue)
            Next
        Else
            ' Without a bound list the model is kept, since Load filled it directly rather than
            ' through a selection.
            If DataSource IsNot Nothing Then
                Call Model.ResetValue()
            End If
        End If
        MyBase.ActionSelectedValueChanged()
    End Sub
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
    Protected Overrides Sub OnValidating(e As CancelEventArgs)
        ' Or evaluates every operand. Lookup is skipped in the designer, when the select list is
        ' off, or when EditMode meets an empty text.
        If DesignMode Or SelectListMode <= eShowSelectList.None Or (SelectListMode = eShowSelectList.EditMode And String.IsNullOrEmpty(Text)) Then
            MyBase.OnValidating(e) : Return
        ElseIf SelectedIndex < 0 Then
            Dim Text As String = Me.Text
            Dim selectedField As String = String.Join(";", {ValueMember, DisplayMember})
            Dim dr As DataRow = Model.SelectList(OwnerForm, Me, DataSource, _
                               selectedField, DisplayMember, Text, IIf(DataSourceWithDetailOnly, eTKA.DetailOnly, eTKA.All))
            Me.FormatColumns(DisplayFields)
            If dr Is Nothing Then
                ' No match cancels validation and keeps focus in the control.
                e.Cancel = True
            Else
                Model.ImportFromDR(dr)
            End If
        End If
        MyBase.OnValidating(e)
    End Sub

    Private _DataSourceWithDetailOnly As Boolean
    <Browsable(False)>
    Public Property DataSourceWithDetailOnly As Boolean
        Get
            Return _DataSourceWithDetailOnly
        End Get
        Set(value As Boolean)
            _DataSourceWithDetailOnly = value
        End Set
    End Property
    ''' <summary>
    ''' Sets the flag only; the filter takes effect the next time the parameterless overload binds
    ''' the list.
    ''' </summary>
    Public Sub LoadDataSource(isDetailOnly As Boolean)
        DataSourceWithDetailOnly = isDetailOnly
    End Sub
    Public Sub LoadDataSource()
        Try
            IsBusy = True : Cursor = Cursors.WaitCursor
            Dim dt As DataTable = Nothing
            Dim filter As String = ""
            If DataSourceWithDetailOnly Then
                ' Keeps rows whose CT is 1, a null CT counting as 0.
                filter = "IsNULL(CT,0)=1"
            End If
            dt = m_clsTaiKhoan.LoadTable(filter)
            If String.IsNullOrEmpty(DisplayMember) Then
                DisplayMember = "MA_TK"
            End If
            If String.IsNullOrEmpty(ValueMember) Then
                ValueMember = "ID_TK"
            End If
            ' Binds the table and returns the display field layout later reused by FormatColumns
            ' during validation.
            DisplayFields = TELDARA.Controls.ControlExtentions.SetupDataSource(Me, dt, DisplayColumns, ValueMember)
            If DataSourceWithDetailOnly Then
                ' A detail-only list starts on its first row instead of restoring the model's
                ' account.
                MyBase.SelectedIndex = 0
            ElseIf ValueMember = "ID_TK" Then 'Nếu là MA_TK thì chọn theo ID_TK, sau đó lấy giá trị MA_TK tương ứng
                MyBase.SelectedValue = Extensions.PropertyHelper.GetValue(Of Integer)(Model, ValueMember, 0)
            Else
                MyBase.SelectedIndex = 0
            End If

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Finally
            ' The busy flag and cursor are restored even when loading fails.
            Cursor = Cursors.Default : IsBusy = False
        End Try
        ' Runs after the Finally, even when loading failed, so the model follows whatever row
        ' ended up selected.
        ActionSelectedValueChanged()
    End Sub
End Class
