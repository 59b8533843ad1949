' A currency combo list built on ComboListControl that keeps a TienTeClass model in step with what
' the control shows. Setting SelectedValue or calling Load fills the model from the bound table or
' from a database lookup. DislayModel then pushes the model back into the list selection, the text
' and the linked control. When the user picks a row, ActionSelectedValueChanged copies that row's
' columns into the model. The list data is loaded lazily before the list first opens, and exchange
' rates come from a separately cached rate table.
Imports System.ComponentModel
Imports System.Reflection
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports C1.Win.C1List
Imports TELDARA.LicenseManager

Public Class TienTeComboList
    Inherits ComboListControl

#Region "Properties"

    Private m_clsTienTe As New TienTeClass

    Public Sub New()
        TableName = "bit1TienTe"
        ValueMember = "ID_TT"
        DisplayMember = "MA_TT"
        LinkField = "TEN_TT"
        DisplayColumns = "MA_TT:Mã;TEN_TT:Tên"
    End Sub

    <Browsable(False)>
    Public ReadOnly Property Model As TienTeClass
        Get
            Return m_clsTienTe
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property ID_TT As Integer
        Get
            Return GetValue("ID_TT", 0)
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base property: the getter reads the model, not the list. The setter writes the
    ''' model first. Without bound data outside the designer, it calls Load, so the value shows
    ''' without loading the whole list.
    ''' </summary>
    Public Property SelectedValue
        Get
            Return Model.GetValue(ValueMember, 0)
        End Get
        Set(value)
            Model.SetValue(ValueMember, value)
            If DataSource IsNot Nothing Then
                MyBase.SelectedValue = value
            Else
                If DesignMode Then
                    MyBase.SelectedValue = value
                Else
                    Load(value)
                End If
            End If
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Load model from id and update control display
    ''' </summary>
    ''' <param name="id"></param>
    Public Sub Load(ByVal id As Integer)
        ' An id of 0 means no currency, so the model is cleared.
        If id <> 0 Then
            Dim dr As DataRow = Nothing

            If (Me.DataSource IsNot Nothing) Then
                ' The bound table is searched first; Db.SelectItems is queried only when that
                ' finds nothing. Only the first row it returns is used.
                dr = Db.GetRowInfo(Me.DataSource, ValueMember, id)
            End If

            If dr Is Nothing Then
                Dim dt() As DataRow = Db.SelectItems(TableName, ValueMember, id)
                If dt.Length > 0 Then dr = dt(0)
            End If

            If dr IsNot Nothing Then
                Model.ImportFromDR(dr)
            Else
                Model.ResetValue()
            End If
        Else
            Model.ResetValue()
        End If
        ' Runs on every path, so the display always follows the model.
        DislayModel()
    End Sub

    Public Overrides Sub DislayModel()
        Dim id_tt As Object = Model.GetValue(ValueMember, 0)

        ' Fail-safe check DataSource
        If (DataSource IsNot Nothing) Then
            If id_tt IsNot Nothing Then
                ' When the list is bound and its selection differs from the model, only the base
                ' selection is moved. The method then exits without touching Text or the linked
                ' control.
                If MyBase.SelectedValue Is Nothing OrElse Not id_tt.Equals(MyBase.SelectedValue) Then
                    MyBase.SelectedValue = id_tt
                    Exit Sub
                End If
            ElseIf MyBase.SelectedValue IsNot Nothing Then
                ' The model holds no value but the list still has a selection, so the selection is
                ' cleared.
                MyBase.SelectedValue = id_tt
                Exit Sub
            End If
        End If

        Dim ma_tt = Model.GetValue(DisplayMember, String.Empty)
        ' Text is assigned only when it differs, which avoids a redundant update.
        If Not ma_tt.Equals(Text) Then
            Text = ma_tt
        End If

        '------------------------------------------------------------------------------------
        ' TyGia
        m_TY_GIA = -1
        ' m_TY_GIA was just reset to -1 above. A LinkField of TY_GIA, in any letter case, sends
        ' the exchange rate to the linked control; any other LinkField sends the model's field
        ' value.
        If LinkControl IsNot Nothing Then
            If LinkField.Equals("TY_GIA", StringComparison.OrdinalIgnoreCase) Then
                LinkControlValue = GetTyGia(id_tt)
            Else
                LinkControlValue = Model.GetValue(LinkField, "")
            End If
        End If
    End Sub

#End Region

#Region "ComboList"

    Protected Overrides Sub OnBeforeOpen(ByVal e As System.ComponentModel.CancelEventArgs)
        Try

            MyBase.OnBeforeOpen(e)

            ' Lazy load: the table is fetched only on the first open.
            If (DataSource Is Nothing) Then LoadDataSource()

        Catch ex As Exception
            ' Errors are logged and swallowed, so the open still proceeds.
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
        End Try
    End Sub

    Public Overrides Sub ActionSelectedValueChanged()
        If SelectedIndex >= 0 Then
            ' Set property via Expression
            For i As Integer = 0 To Columns.Count - 1
                ' Each list column's DataField is copied from the selected row into the model.
                Dim value As Object = GetValue(Columns(i).DataField, Nothing)
                Model.SetValue(Columns(i).DataField, value)
            Next
        Else
            ' An unbound control reports index -1, so its model, filled by Load, is kept.
            If DataSource IsNot Nothing Then
                Model.ResetValue()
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
        ' And binds tighter than Or, so this reads as DesignMode Or mode <= 0 Or (mode = 1 And
        ' empty text). Or does not short-circuit, so every part is evaluated.
        If DesignMode Or SelectListMode <= 0 Or SelectListMode = 1 And String.IsNullOrEmpty(Text) Then MyBase.OnValidating(e) : Exit Sub

        If SelectedIndex < 0 Then
            Dim searchString = Text
            Dim selectFields = String.Join(";", ValueMember, DisplayMember)

            ' Text that matches no list item opens a selection list searched on DisplayMember.
            Dim r = Model.SelectList(OwnerForm, Me, DataSource, selectFields, DisplayMember, searchString)

            Me.FormatColumns(DisplayFields)
            If r Is Nothing Then
                ' Cancelling the Validating event keeps focus on the control until a row is
                ' chosen.
                e.Cancel = True
            Else
                Model.ImportFromDR(r)
            End If
        End If

        MyBase.OnValidating(e)
    End Sub

#End Region

#Region "TyGia"

    <Browsable(False)>
    Public ReadOnly Property NOI_TE As Boolean
        Get
            ' Defaults to True when no value is present, so TY_GIA then gives 1.
            Return GetValue("NOI_TE", True)
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property IsTienNT As Boolean
        Get
            Return Not NOI_TE
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property TY_GIA As Decimal
        Get
            ' A negative m_TY_GIA means no stored rate, so the rate is worked out here.
            If m_TY_GIA < 0 Then
                If NOI_TE Then
                    Return 1
                Else
                    Return GetTyGia()
                End If
            Else
                Return m_TY_GIA
            End If
        End Get
    End Property

    <Browsable(False)>
    Public Property DataSourceWithExtraValue As Boolean = False

    Public Sub LoadDataSource(ByVal withExtraValue As Boolean)
        ' The flag persists, so later lazy loads keep the same mode.
        DataSourceWithExtraValue = withExtraValue

        LoadDataSource()
    End Sub

    Public Sub LoadDataSource()
        Try
            IsBusy = True

            Cursor = Cursors.WaitCursor

            ' Lấy dữ liệu từ Model
            Dim tblTienTe As DataTable = Nothing
            ' The current id is captured before the list is rebuilt.
            Dim currentId As Integer = Model.GetValue(ValueMember, 0)
            If DataSourceWithExtraValue Then
                tblTienTe = m_clsTienTe.LoadTableWithExtraValue()
            Else
                tblTienTe = m_clsTienTe.LoadTable()
            End If

            ' SET dữ liệu cho control
            DisplayFields = Me.SetupDataSource(tblTienTe, DisplayColumns, ValueMember)

            ' A list with the extra value starts on its first row. Otherwise the model's current
            ' currency, or else the session's home currency, is preselected.
            If DataSourceWithExtraValue Then
                SelectedIndex = 0
            ElseIf ValueMember = "ID_TT" Then
                ' Example: an empty model gives 0, so the session's home currency is preselected.
                If currentId = 0 Then currentId = SessionHelper.CurrencyID
                ' This goes through this class's setter; DataSource is now set, so it moves the
                ' base selection.
                SelectedValue = currentId
            Else
                SelectedIndex = 0
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex) : Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Finally
            ' The Finally block restores the cursor and the busy flag even when loading fails.
            Cursor = Cursors.Default
            IsBusy = False
        End Try

        ' Runs even after a failed load, so the model matches whatever row is now selected.
        ActionSelectedValueChanged()

    End Sub

    ''' <summary>
    ''' The rate table is loaded on first use and kept for the life of the control.
    ''' </summary>
    Private m_dtTyGia As DataTable
    Private m_TY_GIA As Decimal = -1

    Public Function GetTyGia(Optional ByVal id_tt As Integer = 0) As Decimal
        ' An id of 0 means the currently selected currency; the session currency always rates 1.
        If id_tt = 0 Then id_tt = SelectedValue
        If id_tt = SessionHelper.CurrencyID Then Return 1

        If m_dtTyGia Is Nothing Then m_dtTyGia = m_clsTienTe.LoadTableTyGia()
        ' The filter expression is built from the integer id.
        Dim drTyGia As DataRow() = m_dtTyGia.Select("ID_TT = " & id_tt)

        If drTyGia.Length > 0 Then
            ' Only the first matching row is used, read through DataHelper.GetValue with 0 as the
            ' default.
            Return DataHelper.GetValue(drTyGia(0)("TY_GIA"), 0)
        Else
            ' A currency with no rate row is treated as rate 1.
            Return 1
        End If
    End Function

#End Region

End Class
