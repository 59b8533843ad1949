Imports System.ComponentModel
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager
''' <summary>
''' Drop-down list of departments (bit1Kho) of one unit, in the form of the other dictionary
''' combo lists: the model follows the selection, and a typed code that matches no row opens the
''' pick list.
''' </summary>
Public Class KhoComboList
    Inherits ComboListControl

    Public Sub New()
        TableName = "bit1Kho"
        ValueMember = "ID_KHO"
        DisplayMember = "MA_KHO"
        LinkField = "TEN_KHO"
        DisplayColumns = "MA_KHO:Mã;TEN_KHO:Tên"
    End Sub
    Private m_clsKho As New KhoClass
    <Browsable(False)>
    Public ReadOnly Property Model As KhoClass
        Get
            Return m_clsKho
        End Get
    End Property
    ''' <summary>The unit whose warehouses a user-right list holds; 0 is the session's unit.</summary>
    <Browsable(False)>
    Public Property ID_DV As Integer = 0
    <Browsable(False)>
    Public Property FilterString As String = ""
    Public Property DataSourceByUserRight As Boolean = False
    ''' <summary>The row of the selected warehouse, or Nothing.</summary>
    <Browsable(False)>
    Public ReadOnly Property SelectedRow As DataRow
        Get
            If DataSource Is Nothing OrElse SelectedIndex < 0 Then Return Nothing
            Return Db.GetRowInfo(DataSource, ValueMember, SelectedValue)
        End Get
    End Property
    Public Overloads Property SelectedValue As Object
        Get
            Return Model.GetValue(Of Integer)(ValueMember, 0)
        End Get
        Set(value As Object)
            Model.SetValue(ValueMember, value)
            If DataSource IsNot Nothing OrElse DesignMode Then
                MyBase.SelectedValue = value
            Else
                Load(DataHelper.Parse(Of Integer)(value))
            End If
        End Set
    End Property
    Public Overloads Sub Load(id As Integer)
        If id = 0 Then
            Model.ResetValue()
        Else
            Dim dr As DataRow = Nothing
            If DataSource IsNot Nothing Then dr = Db.GetRowInfo(DataSource, ValueMember, id)
            If dr Is Nothing Then
                Dim drs As DataRow() = Db.SelectItems(TableName, ValueMember, id)
                If drs.Length > 0 Then dr = drs(0)
            End If
            If dr IsNot Nothing Then Model.ImportFromDR(dr) Else Model.ResetValue()
        End If
        DislayModel()
    End Sub
    Overrides Sub DislayModel()
        Dim id As Object = Model.GetValue(Of Integer)(ValueMember, 0)
        If DataSource IsNot Nothing Then
            If MyBase.SelectedValue Is Nothing OrElse Not id.Equals(MyBase.SelectedValue) Then
                MyBase.SelectedValue = id
                Return
            End If
        End If
        Dim sName = Model.GetValue(Of String)(DisplayMember, String.Empty)
        If Not sName.Equals(MyBase.Text) Then MyBase.Text = sName
        If LinkControl IsNot Nothing Then LinkControlValue = Model.GetValue(LinkField)
    End Sub
    Protected Overrides Sub OnBeforeOpen(e As CancelEventArgs)
        Try
            MyBase.OnBeforeOpen(e)
            If DataSource Is Nothing Then LoadDataSource()
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
        End Try
    End Sub
    Public Overrides Sub ActionSelectedValueChanged()
        If SelectedIndex >= 0 Then
            For i As Integer = 0 To Columns.Count - 1
                Model.SetValue(Columns(i).DataField, GetValue(Columns(i).DataField, Nothing))
            Next
        ElseIf DataSource IsNot Nothing Then
            Model.ResetValue()
        End If
        MyBase.ActionSelectedValueChanged()
    End Sub
    Protected Overrides Sub OnValidating(e As CancelEventArgs)
        If DesignMode Or SelectListMode <= 0 Or (SelectListMode = 1 And String.IsNullOrEmpty(MyBase.Text)) Then MyBase.OnValidating(e) : Exit Sub
        If MyBase.SelectedIndex < 0 Then
            Dim keyword As Object = MyBase.Text
            Dim dr = Model.SelectList(OwnerForm, Me, MyBase.DataSource, String.Join(";", {ValueMember, DisplayMember}), DisplayMember, keyword, ID_DV, DataSourceByUserRight)
            ControlExtentions.FormatColumns(Me, DisplayFields)
            If dr Is Nothing Then
                e.Cancel = True
            Else
                Model.ImportFromDR(dr)
            End If
        End If
        MyBase.OnValidating(e)
    End Sub
    ''' <summary>Loads the warehouses: the session user's ones of ID_DV with DataSourceByUserRight, else all.</summary>
    Public Sub LoadDataSource()
        Try
            IsBusy = True
            Cursor = Cursors.WaitCursor
            Dim _table = If(DataSourceByUserRight, m_clsKho.LoadTableUserRightKho(0, ID_DV), m_clsKho.LoadTable())
            If _table IsNot Nothing AndAlso FilterString <> "" Then _table.DefaultView.RowFilter = FilterString
            Dim _currentId As Integer = m_clsKho.GetValue(Of Integer)(ValueMember, 0)
            DisplayFields = ControlExtentions.SetupDataSource(Me, _table, DisplayColumns, ValueMember)
            ' A value already held by the model is kept; otherwise nothing is selected.
            If _currentId <> 0 Then SelectedValue = _currentId Else SelectedIndex = -1
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Finally
            Cursor = Cursors.Default
            IsBusy = False
        End Try
        ActionSelectedValueChanged()
    End Sub
End Class
