' Binds a drop-down list to NguonLucClass data filtered by the DataSourceType kind, and keeps a
' NguonLucClass model in step with the selection. Assigning SelectedValue writes the model, then
' either selects the row in the loaded list or, with no list yet, reads the row through Load and
' shows it through DislayModel. The list is filled once, through LoadDataSource, when the
' drop-down opens while DataSource is empty. Selecting a row copies its columns into the model.
' When the field loses focus in add modes, unmatched text opens a search list limited by
' FilterString.
Imports TELDARA.Controls
Imports TELDARA.Extensions

Public Class NguonLucComboList
    Inherits TELDARA.Controls.ComboListControl

    ''' <summary>
    ''' Holds the current value, and the SelectedValue getter returns its ID_NL, or 0 when unset.
    ''' </summary>
    Private m_clsNguonLuc As New NguonLucClass
    Private m_FilterString As String = ""

    Public Sub New()
        Me.TableName = "bit1NguonLuc"
        Me.ValueMember = "ID_NL"
        Me.DisplayMember = "MA_NL"
        Me.LinkField = "TEN_NL"
        ' Field-and-header pairs joined by colons and separated by semicolons, which
        ' SetupDataSource turns into list columns.
        Me.DisplayColumns = "MA_NL:Mã;TEN_NL:Tên;MA_VACH:Mã vạch;TSKT:Thông số kỹ thuật;GHI_CHU:Ghi chú"
    End Sub
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property Model() As NguonLucClass
        Get
            Return m_clsNguonLuc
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
    ''' The in-memory list is checked before bit1NguonLuc is queried. A missing row or a zero id
    ''' leaves the model reset, and DislayModel always runs last.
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
    ''' A differing selection in the bound list is updated and the method returns early. Otherwise
    ''' the text becomes the model's MA_NL value and the linked control receives its TEN_NL value.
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
    ''' Errors here are only logged, so opening continues even if loading fails.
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
    ''' Each column's DataField value from the selected row goes into the model. A bound list with
    ''' no selection clears the model.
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
        If Me.DesignMode Or Me.SelectListMode <= eSelectListMode.SelectOnly Or (Me.SelectListMode = eSelectListMode.SelectOrAdd And String.IsNullOrEmpty(Me.Text)) Then MyBase.OnValidating(e) : Return
        ' An unmatched entry opens a search list over the ID and code fields, seeded with the
        ' typed text and limited by FilterString. Cancelling keeps focus here, and a chosen row is
        ' imported into the model.
        If Me.SelectedIndex < 0 Then

            Dim sText = Me.Text
            Dim x = Model.SelectList(Me.OwnerForm, Me, Me.DataSource, String.Join(";", MyBase.ValueMember, MyBase.DisplayMember), 0, MyBase.DisplayMember, sText, False, Me.FilterString)
            Me.FormatColumns(Me.DisplayFields)
            If x Is Nothing Then
                e.Cancel = True
            Else
                Model.ImportFromDR(x)
            End If
        End If

        MyBase.OnValidating(e)
    End Sub

    ''' <summary>
    ''' This chooses which kind LoadTheoLoai returns. OnBeforeOpen loads only while DataSource is
    ''' Nothing, so set it before the first open or call LoadDataSource again.
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Public Property DataSourceType As CoreLib.eLoaiNguonLuc
    Public Overloads Sub LoadDataSource()
        Try
            Me.IsBusy = True
            Me.Cursor = Cursors.WaitCursor
            Dim dt As DataTable = m_clsNguonLuc.LoadTheoLoai(DataSourceType)
            ' Cleared members are put back to the defaults from New, since ValueMember drives both
            ' the id read and the binding.
            If String.IsNullOrEmpty(MyBase.DisplayMember) Then MyBase.DisplayMember = "MA_NL"
            If String.IsNullOrEmpty(MyBase.ValueMember) Then MyBase.ValueMember = "ID_NL"
            ' Read before SetupDataSource so the id held before binding is the one reselected
            ' below.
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
        ' This runs even after a failed load, keeping the model aligned with the current
        ' selection.
        ActionSelectedValueChanged()
    End Sub
End Class
