' A combo box over the bit1DonVi table keeps a DonViClass model in step with the combo's
' selection. Values come in through SelectedValue or Load, which fill the model from the bound
' rows or, failing that, from a table query. DislayModel then pushes the model onto the selection,
' the text and the linked control. The data source is loaded lazily, just before the list first
' opens. Selection changes copy the row's column values back into the model, and typed text that
' matches no item opens a selection list during validation.
Imports System.ComponentModel
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager
#Region "Combo List"
Public Class DonViComboList
    Inherits ComboListControl

    ''' <summary>
    ''' The combo stores ID_DV, shows MA_DV and sends TEN_DV to the linked control; DisplayColumns
    ''' pairs each field with its header as field:header, with pairs separated by semicolons.
    ''' </summary>
    Public Sub New()
        TableName = "bit1DonVi"
        ValueMember = "ID_DV"
        DisplayMember = "MA_DV"
        LinkField = "TEN_DV"
        DisplayColumns = "MA_DV:Mã;TEN_DV:Tên"
    End Sub
    Private m_clsDonVi As New DonViClass
    <Browsable(False)>
    Public ReadOnly Property Model As DonViClass
        Get
            Return m_clsDonVi
        End Get
    End Property
    <Browsable(False)>
    Public ReadOnly Property ID_DV() As Integer
        Get
            Return GetValue("ID_DV", 0)
        End Get
    End Property
    ''' <summary>
    ''' Gán giá trị và Load
    ''' </summary>
    Public Overloads Property SelectedValue As Object
        Get
            ' The value is read from the model, not from the base combo, so it holds even before
            ' any data source is loaded; it is 0 when unset.
            Return Model.GetValue(Of Integer)(ValueMember, 0)
        End Get
        Set(value As Object)
            ' The model is written first. Without a data source (and outside design mode), Load
            ' fetches the row so the text can be shown without filling the list.
            Model.SetValue(ValueMember, value)
            If DataSource IsNot Nothing Then
                MyBase.SelectedValue = value
            ElseIf (DesignMode) Then
                MyBase.SelectedValue = value
            Else
                Load(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Load dữ liệu và hiển thị
    ''' </summary>
    Public Overloads Sub Load(id As Integer)
        ' Zero means no unit: the model is cleared and the display is still refreshed below.
        If (id = 0) Then
            Model.ResetValue()
        Else
            Dim dr As DataRow = Nothing
            ' Rows already bound are searched first, and the table is queried only when none
            ' match.
            If DataSource IsNot Nothing Then
                dr = Db.GetRowInfo(DataSource, ValueMember, id)
            End If
            If dr Is Nothing Then
                Dim drs As DataRow() = Db.SelectItems(TableName, ValueMember, id)
                If drs.Length > 0 Then dr = drs(0)
            End If
            If dr IsNot Nothing Then
                Model.ImportFromDR(dr)
            Else
                Model.ResetValue()
            End If
        End If
        DislayModel()
    End Sub
    ''' <summary>
    ''' Đồng bộ Model theo ValueMember
    ''' </summary>
    Overrides Sub DislayModel()
        '' Đồng bộ lên combo
        Dim id As Object = Model.GetValue(Of Integer)(ValueMember, 0)
        If (DataSource IsNot Nothing) Then
            If id IsNot Nothing Then
                ' When bound and the selection differs, only the base selection is changed and the
                ' method returns before text and link syncing; e.g. model 5 with selection 3 sets
                ' 5 and returns, while selection 5 falls through.
                If MyBase.SelectedValue Is Nothing OrElse Not id.Equals(MyBase.SelectedValue) Then
                    MyBase.SelectedValue = id
                    Return
                End If
            Else
                If MyBase.SelectedValue IsNot Nothing Then
                    MyBase.SelectedValue = id
                    Return
                End If
            End If
        End If
        Dim sName = Model.GetValue(Of String)(DisplayMember, String.Empty)
        ' Text is written only when it differs from the model's display value.
        If Not sName.Equals(MyBase.Text) Then
            MyBase.Text = sName
        End If
        '' Đồng bộ qua các control liên quan
        If (LinkControl IsNot Nothing) Then
            Dim value = Model.GetValue(LinkField)
            LinkControlValue = value
        End If
    End Sub
#Region "Akas Grid Combo"
    ''' <summary>
    ''' The list is filled on first open rather than at construction, so unopened combos query
    ''' nothing.
    ''' </summary>
    Protected Overrides Sub OnBeforeOpen(e As CancelEventArgs)
        Try
            MyBase.OnBeforeOpen(e)
            If DataSource Is Nothing Then LoadDataSource()
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
        End Try
    End Sub
    Public Overrides Sub ActionSelectedValueChanged()
        ' Each grid column's DataField is copied from the selected row into the model. With no
        ' selection, the model is cleared only when bound, so a value loaded through Load
        ' survives.
        If SelectedIndex >= 0 Then
            For i As Integer = 0 To Columns.Count - 1
                Dim value = GetValue(Columns(i).DataField, Nothing)
                Model.SetValue(Columns(i).DataField, value)
            Next
        Else
            If DataSource IsNot Nothing Then Model.ResetValue()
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
        ' Validation is skipped in design mode, when SelectListMode is 0 or less, or when it is 1
        ' and the text is empty.
        If DesignMode Or SelectListMode <= 0 Or (SelectListMode = 1 And String.IsNullOrEmpty(MyBase.Text)) Then MyBase.OnValidating(e) : Exit Sub
        ' Only text that matches no item prompts the list, which is searched by the typed text and
        ' shows the value and display columns, filtered by user right when DataSourceType is
        ' UserRight.
        If MyBase.SelectedIndex < 0 Then
            Dim keyword = MyBase.Text
            Dim show = String.Join(";", {ValueMember, DisplayMember})
            Dim dr = Model.SelectList(OwnerForm, Me, MyBase.DataSource, show, DisplayMember, keyword, DataSourceType = DonViClass.LoadingEnum.UserRight, True)
            ControlExtentions.FormatColumns(Me, DisplayFields)
            ' No pick cancels validation, keeping focus on the combo.
            If dr Is Nothing Then
                e.Cancel = True
            Else
                Model.ImportFromDR(dr)
            End If
        End If
        MyBase.OnValidating(e)
    End Sub
    <Browsable(False)>
    Public Property DataSourceType As DonViClass.LoadingEnum = DonViClass.LoadingEnum.All
    Public Sub LoadDataSource(loadingType As DonViClass.LoadingEnum)
        DataSourceType = loadingType
        LoadDataSource()
    End Sub
    Public Sub LoadDataSource()
        Try
            IsBusy = True
            Cursor = Cursors.WaitCursor
            Dim _table = m_clsDonVi.LoadTable(DataSourceType, "*")
            ' The current ID is read before binding the table, so the selection can be restored
            ' afterwards.
            Dim _currentId As Integer = m_clsDonVi.GetValue(Of Integer)(ValueMember, 0)
            DisplayFields = ControlExtentions.SetupDataSource(Me, _table, DisplayColumns, ValueMember)
            ' A value already held by the model is kept. Otherwise, when the value is ID_DV, the
            ' session's unit is preselected, and in other cases the selection is cleared.
            If _currentId <> 0 Then
                SelectedValue = _currentId
            ElseIf ValueMember = "ID_DV" Then
                SelectedValue = SessionHelper.ID_DV
            Else
                SelectedIndex = -1
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Finally
            Cursor = Cursors.Default
            IsBusy = False
        End Try
        ' This runs even after a failed load, so the model matches whatever selection remains.
        ActionSelectedValueChanged()
    End Sub
#End Region
End Class
#End Region
