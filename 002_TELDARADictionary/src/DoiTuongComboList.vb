' Binds a drop-down list to the bit1DoiTuong table and keeps a DoiTuongClass model in step with
' what the control shows. Values come in through SelectedValue, which writes the model first and
' then either selects the matching list row or, if no list is loaded yet, fetches the row itself
' through Load. DislayModel then pushes the model back into the text and the linked control.
' OnBeforeOpen fills the list lazily the first time the drop-down opens while DataSource is empty.
' ActionSelectedValueChanged copies the chosen row into the model, and OnValidating offers a
' search list for typed text that matches no row.
Imports TELDARA.Controls
Imports TELDARA.Extensions

Public Class DoiTuongComboList
    Inherits TELDARA.Controls.ComboListControl

    ''' <summary>
    ''' The model holds the current value, and the SelectedValue getter reads from it rather than
    ''' from the base list.
    ''' </summary>
    Private m_clsDoiTuong As New DoiTuongClass
    Private m_FilterString As String = ""

    Public Sub New()
        Me.TableName = "bit1DoiTuong"
        Me.ValueMember = "ID_DT"
        Me.DisplayMember = "MA_DT"
        Me.LinkField = "TEN_DT"
        ' Each entry is a field name and its column header joined by a colon, with entries
        ' separated by semicolons.
        Me.DisplayColumns = "MA_DT:Mã;TEN_DT:Tên;DIA_CHI:Địa chỉ;MS_THUE:Mã số thuế;TEL:Điện thoại;GHI_CHU:Ghi chú"
    End Sub
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property Model() As DoiTuongClass
        Get
            Return m_clsDoiTuong
        End Get
    End Property

    ''' <summary>
    ''' For example, setting 5 while no list is loaded stores 5 in the model's ID_DT and calls
    ''' Load(5), which reads the row from bit1DoiTuong. Once the list is bound, the same assignment
    ''' only selects the matching row.
    ''' </summary>
    Public Overloads Property SelectedValue() As Object
        Get
            Return PropertyHelper.GetValue(Of Integer)(Model, MyBase.ValueMember, 0)
        End Get
        Set(ByVal value As Object)
            PropertyHelper.SetValue(Model, MyBase.ValueMember, value)
            If MyBase.DataSource IsNot Nothing Then
                MyBase.SelectedValue = value
            ElseIf Me.DesignMode Then
                MyBase.SelectedValue = value
            Else
                Load(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any nonzero id counts as true, and zero resets the model. The loaded list is searched first
    ''' so no query runs when the row is already in memory; the table query is the fallback.
    ''' </summary>
    Public Overloads Sub Load(id As Integer)
        If id Then
            Dim aDR As DataRow = Nothing
            If Me.DataSource IsNot Nothing Then
                aDR = CoreLib.Db.GetRowInfo(Me.DataSource, Me.ValueMember, Id)
            End If
            If aDR Is Nothing Then
                Dim lDR = CoreLib.Db.SelectItems(Me.TableName, Me.ValueMember, Id)
                If lDR.Length > 0 Then
                    aDR = lDR(0)
                End If
            End If
            If aDR IsNot Nothing Then
                Me.Model.ImportFromDR(aDR)
            Else
                Me.Model.ResetValue()
            End If
        Else
            Me.Model.ResetValue()
        End If
        DislayModel()
    End Sub
    ''' <summary>
    ''' When the list is bound and the model's id differs from its selection, only the selection is
    ''' changed and the method returns before writing text. Otherwise the text shows the model's
    ''' display field and the linked control gets the LinkField value.
    ''' </summary>
    Public Overrides Sub DislayModel()
        Dim id As Object = PropertyHelper.GetValue(Of Integer)(Model, MyBase.ValueMember, 0)
        If Me.DataSource IsNot Nothing Then
            If id IsNot Nothing Then
                If MyBase.SelectedValue Is Nothing OrElse Not id.Equals(MyBase.SelectedValue) Then
                    MyBase.SelectedValue = id
                    Return
                End If
            ElseIf MyBase.SelectedValue IsNot Nothing Then
                MyBase.SelectedValue = Nothing
                Return
            End If
        End If
        Dim uText = PropertyHelper.GetValue(Of String)(Model, Me.DisplayMember, String.Empty)
        If Not uText.Equals(Me.Text) Then
            Me.Text = uText
        End If
        If Me.LinkControl IsNot Nothing Then
            Dim v = PropertyHelper.GetValue(Me.Model, LinkField)
            Me.LinkControlValue = v
        End If
    End Sub

    ''' <summary>
    ''' Errors are logged and not rethrown, so a failed load does not stop the drop-down from
    ''' opening.
    ''' </summary>
    Protected Overrides Sub OnBeforeOpen(e As System.ComponentModel.CancelEventArgs)
        Try
            MyBase.OnBeforeOpen(e)
            If Me.DataSource Is Nothing Then
                LoadDataSource()
            End If
        Catch ex As Exception
            LogManager.LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' With a row selected, each column's DataField value is copied into the model. With no row and
    ''' a bound list, the model is cleared. When unbound, the model keeps what Load put there.
    ''' </summary>
    Public Overrides Sub ActionSelectedValueChanged()
        If Me.SelectedIndex >= 0 Then
            For i = 0 To Me.Columns.Count - 1
                Dim foo = GetValue(Me.Columns(i).DataField, Nothing)
                PropertyHelper.SetValue(Me.Model, Me.Columns(i).DataField, foo)
            Next
        ElseIf Me.DataSource IsNot Nothing Then
            Me.Model.ResetValue()
        End If
        MyBase.ActionSelectedValueChanged()
    End Sub
    Public Overloads Sub LoadDataSource()
        Try
            Me.IsBusy = True
            Me.Cursor = Cursors.WaitCursor
            Dim dt As DataTable = m_clsDoiTuong.LoadTable(False)
            ' Read before SetupDataSource so that the restore below uses the id held before
            ' binding.
            Dim currentId As Integer = PropertyHelper.GetValue(Of Integer)(Model, MyBase.ValueMember, 0)
            Me.DisplayFields = Me.SetupDataSource(dt, Me.DisplayColumns, MyBase.ValueMember)
            ' A value already held by the model is kept.
            If currentId <> 0 Then Me.SelectedValue = currentId
        Catch ex As Exception
            LogManager.LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Finally
            Me.Cursor = Cursors.Default
            Me.IsBusy = False
        End Try
        ' This runs after Finally even when loading failed, so the model is re-synced with
        ' whatever row is selected.
        ActionSelectedValueChanged()
    End Sub

    <ComponentModel.Browsable(False)>
    Public Property FilterString As String
        Get
            Return m_FilterString
        End Get
        Set(value As String)
            m_FilterString = value
        End Set
    End Property

    ''' <summary>
    ''' Validation is skipped in design mode, in modes at or below SelectOnly, and in SelectOrAdd
    ''' when the text is empty.
    ''' </summary>
    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        If Me.DesignMode Or Me.SelectListMode <= eSelectListMode.SelectOnly Or (Me.SelectListMode = eSelectListMode.SelectOrAdd And String.IsNullOrEmpty(Me.Text)) Then MyBase.OnValidating(e) : Return
        ' Typed text that matches no row opens a search list over the ID and code fields, filtered
        ' by that text and FilterString. Cancelling the list cancels validation and keeps focus
        ' here, while a picked row is imported into the model.
        If Me.SelectedIndex < 0 Then

            Dim sText = Me.Text
            Dim x = Model.SelectList(Me.OwnerForm, Me, Me.DataSource, String.Join(";", MyBase.ValueMember, MyBase.DisplayMember), , MyBase.DisplayMember, sText, False, Me.FilterString, "")
            Me.FormatColumns(Me.DisplayFields)
            If x Is Nothing Then
                e.Cancel = True
            Else
                Model.ImportFromDR(x)
            End If
        End If

        MyBase.OnValidating(e)
    End Sub
End Class
