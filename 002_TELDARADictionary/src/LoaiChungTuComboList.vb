' Binds a drop-down list to the bit1ChungTu table and mirrors the selection into a
' LoaiChungTuClass model. SelectedValue is the entry point: it stores the id in the model, then
' selects it in the bound list or, before any list exists, loads the row through Load, which ends
' in DislayModel refreshing the text and the linked control. The list is filled by LoadDataSource,
' which OnBeforeOpen calls when the drop-down opens with no DataSource. Row changes flow back into
' the model through ActionSelectedValueChanged. On leaving the field, unmatched text in add modes
' opens a search list.
Imports TELDARA.Controls
Imports TELDARA.Extensions

Public Class LoaiChungTuComboList
    Inherits TELDARA.Controls.ComboListControl

    ''' <summary>
    ''' The model is the single holder of the current value, and the SelectedValue getter reads its
    ''' ID_LOAI_CT rather than the base selection.
    ''' </summary>
    Private m_clsLoaiChungTu As New LoaiChungTuClass
    Private m_FilterString As String = ""

    Public Sub New()
        Me.TableName = "bit1ChungTu"
        Me.ValueMember = "ID_LOAI_CT"
        Me.DisplayMember = "MA_LOAI_CT"
        Me.LinkField = "TEN_LOAI_CT"
        ' Pairs of field and header text, colon-joined and semicolon-separated, that
        ' LoadDataSource passes to SetupDataSource.
        Me.DisplayColumns = "MA_LOAI_CT:Mã;TEN_LOAI_CT:Tên"
    End Sub
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property Model() As LoaiChungTuClass
        Get
            Return m_clsLoaiChungTu
        End Get
    End Property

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
    ''' For example, Load(3) looks for ID_LOAI_CT 3 in the bound list, then in bit1ChungTu, and
    ''' imports the first row found. If nothing is found, or the id is 0, the model is reset.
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
    ''' If the bound list's selection differs from the model's id, the method changes only the
    ''' selection and returns. The text and the linked control are refreshed only when the selection
    ''' already matches or no list is bound.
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
    ''' Loading happens only while DataSource is Nothing, and any error is logged rather than
    ''' rethrown.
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
    ''' A selected row is copied field by field into the model. A bound list with no selection
    ''' clears the model, while an unbound control leaves the model as Load set it.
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

    <ComponentModel.Browsable(False)>
    Public Property FilterString As String
        Get
            Return m_FilterString
        End Get
        Set(value As String)
            m_FilterString = value
        End Set
    End Property

    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        ' Modes ordered at or below SelectOnly skip the check; the Validating event is still raised.
        If Me.DesignMode Or Me.SelectListMode <= eSelectListMode.SelectOnly Or (Me.SelectListMode = eSelectListMode.SelectOrAdd And String.IsNullOrEmpty(Me.Text)) Then MyBase.OnValidating(e) : Return
        ' No row matches the typed text, so a search list over the ID and code fields is opened,
        ' seeded with that text. A cancelled search cancels validation, and a picked row fills the
        ' model.
        If Me.SelectedIndex < 0 Then

            Dim sText = Me.Text
            Dim x = Model.SelectList(Me.OwnerForm, Me, Me.DataSource, String.Join(";", MyBase.ValueMember, MyBase.DisplayMember), MyBase.DisplayMember, sText)
            Me.FormatColumns(Me.DisplayFields)
            If x Is Nothing Then
                e.Cancel = True
            Else
                Model.ImportFromDR(x)
            End If
        End If

        MyBase.OnValidating(e)
    End Sub

    Public Overloads Sub LoadDataSource()
        Try
            Me.IsBusy = True
            Me.Cursor = Cursors.WaitCursor
            Dim dt As DataTable = m_clsLoaiChungTu.LoadTable()
            ' If the members were cleared after construction, the defaults from New are restored,
            ' because the id lookup and SetupDataSource both depend on ValueMember.
            If String.IsNullOrEmpty(MyBase.DisplayMember) Then MyBase.DisplayMember = "MA_LOAI_CT"
            If String.IsNullOrEmpty(MyBase.ValueMember) Then MyBase.ValueMember = "ID_LOAI_CT"
            ' Captured before binding so the selection can be restored to the model's id
            ' afterwards through the overloaded setter.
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
        ' This is called outside the Try, so even after a failed load the model is aligned with
        ' the current row.
        ActionSelectedValueChanged()
    End Sub
End Class
