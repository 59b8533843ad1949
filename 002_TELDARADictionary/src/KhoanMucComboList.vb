' Binds a combo list to the bit1KhoanMuc table and keeps a KhoanMucClass model in step with what
' the control shows. A value set through SelectedValue is stored in the model first. It then goes
' to the base list when data is loaded; otherwise Load finds the row and DislayModel pushes the
' code, text and linked name back to the screen. LoadDataSource fills the table the first time the
' list opens, and ActionSelectedValueChanged copies the chosen row's columns into the model.
' OnValidating sends typed text that matches no row to the model's SelectList, and cancels
' validation when nothing is picked.
Option Explicit On

Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports System.ComponentModel
Imports System.Reflection
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class KhoanMucComboList
    Inherits ComboListControl

    ''' <summary>
    ''' One model instance lives as long as the control, and every getter, Load, DislayModel and
    ''' validation step reads or writes it, so it holds the current selection even before any
    ''' DataSource exists.
    ''' </summary>
    Private m_clsKhoanMuc As New KhoanMucClass

    Public Sub New()
        TableName = "bit1KhoanMuc"
        ValueMember = "ID_KM"
        DisplayMember = "MA_KM"
        LinkField = "TEN_KM"
        ' Columns are field:caption pairs separated by semicolons; LoadDataSource hands this
        ' string to SetupDataSource.
        DisplayColumns = "MA_KM:Mã;TEN_KM:Tên"
    End Sub

    <Browsable(False)> _
    Public ReadOnly Property Model() As KhoanMucClass
        Get
            Return m_clsKhoanMuc
        End Get
    End Property

    Public Property SelectedValue() As Object
        Get
            ' Reads from the model, not the base list, so a value set while no DataSource exists
            ' is still returned.
            Return Model.GetValue(Of Integer)(ValueMember)
        End Get
        Set(ByVal value As Object)
            ' The model is updated before any branch. With no data loaded and no designer, the
            ' value is resolved by Load, which takes an Integer.
            Model.SetValue(ValueMember, value)
            If (Not DataSource Is Nothing) Then
                MyBase.SelectedValue = value
            ElseIf DesignMode Then
                MyBase.SelectedValue = value
            Else
                Load(value)
            End If
        End Set
    End Property

    Public Sub Load(ByVal id As Integer)
        ' An Integer compared with Nothing is compared with 0, so an id of 0 resets the model
        ' without any query.
        If Not id = Nothing Then
            Dim result As DataRow = Nothing
            If Not (Me.DataSource Is Nothing) Then
                ' The loaded rows are searched first. The table query runs when no data is loaded
                ' or the row is not among the loaded rows.
                result = Db.GetRowInfo(DataSource, ValueMember, id)
            End If
            If result Is Nothing Then result = Db.SelectItems(TableName, ValueMember, id).FirstOrDefault
            If Not result Is Nothing Then
                Model.ImportFromDR(result)
            Else
                Model.ResetValue()
            End If
        Else
            Model.ResetValue()
        End If
        DislayModel()
    End Sub

    Public Overrides Sub DislayModel()
        Dim intValue As Object = Model.GetValue(Of Integer)(ValueMember)
        If Not Me.DataSource Is Nothing Then
            If Not intValue Is Nothing Then
                ' When the list's selection differs from the model, only the base selection is
                ' changed and the method returns without touching Text or the link control; for
                ' example, model 5 with the list on 3 moves the list to 5 and exits.
                If MyBase.SelectedValue Is Nothing OrElse Not intValue.Equals(MyBase.SelectedValue) Then
                    MyBase.SelectedValue = intValue
                    Exit Sub
                End If
            ElseIf Not MyBase.SelectedValue Is Nothing Then
                MyBase.SelectedValue = intValue
                Exit Sub
            End If
        End If
        ' Reached when no data is loaded or the list already matches the model; Text is assigned
        ' only when it differs.
        Dim strText As String = Model.GetValue(Of String)(DisplayMember)
        If Not strText.Equals(Text) Then
            Text = strText
        End If
        If Not LinkControl Is Nothing Then
            Dim strLinkValue As Object = Model.GetValue(LinkField)
            LinkControlValue = strLinkValue
        End If
    End Sub

    'Xử lý bỏ qua lỗi. Do chạy CNChung ko dính file CORE dẫn đến lỗi khi load datasource
    Protected Overrides Sub OnBeforeOpen(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Fills the list on its first open. Any exception is logged and not rethrown, and e keeps
        ' whatever the base handler set.
        Try
            MyBase.OnBeforeOpen(e)
            If DataSource Is Nothing Then
                LoadDataSource()
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
        End Try
    End Sub

    Public Overrides Sub ActionSelectedValueChanged()
        ' With a row selected, each column's field is copied from that row into the model. With no
        ' selection and data loaded, the model is cleared. With no data loaded, the model keeps
        ' what Load put there.
        If SelectedIndex >= 0 Then
            For i As Integer = 0 To Columns.Count - 1
                Dim val As Object = Me.GetValue(Columns.Item(i).DataField)
                Model.SetValue(Columns.Item(i).DataField, val)
            Next
        ElseIf DataSource IsNot Nothing Then
            Model.ResetValue()
        End If
        MyBase.ActionSelectedValueChanged()
    End Sub

    Private m_FilterString As String = ""
    <Browsable(False)> _
    Public Property FilterString() As String
        Get
            Return m_FilterString
        End Get
        Set(ByVal value As String)
            m_FilterString = value
        End Set
    End Property

    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        'Ghi đè Validating (Hay trigger ko làm vậy, nếu ko sẽ bị OverRides
        If DesignMode Or SelectListMode <= 0 Or SelectListMode = 1 And String.IsNullOrEmpty(Text) Then MyBase.OnValidating(e) : Exit Sub

        '1. Nếu đang đứng ở SelectedIndex chưa chọn -> Đưa giá trị Text hiện tại lên cho Model.SelectList
        If SelectedIndex < 0 Then
            Dim strMatext As String = Text
            ' The typed text is the search term, and value and display fields are joined as
            ' ID_KM;MA_KM.
            Dim resultRow = Model.SelectList(OwnerForm, Me, DataSource, String.Join(";", ValueMember, DisplayMember), DisplayMember, strMatext)
            'Gán lại cột hiển thị và format
            ControlExtentions.FormatColumns(Me, DisplayFields)
            '1. Nếu ko tìm thấy giá trị nào cả -> Cancel = True
            If resultRow Is Nothing Then
                e.Cancel = True
            Else
                '2. Đổ dữ liệu từ Control vào Model
                Model.ImportFromDR(resultRow)
            End If
        End If
        MyBase.OnValidating(e)

    End Sub

    Public Sub LoadDataSource()
        Try
            ' The busy flag and wait cursor are reset in Finally even when the load throws.
            IsBusy = True
            Cursor = Cursors.WaitCursor
            Dim dt As DataTable = m_clsKhoanMuc.LoadTable
            DisplayFields = ControlExtentions.SetupDataSource(Me, dt, DisplayColumns, ValueMember)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message)
        Finally
            Cursor = Cursors.Default

            IsBusy = False

        End Try
        ' Runs after the Try block even on failure, so the model is synced to whatever selection
        ' the list now holds.
        ActionSelectedValueChanged()
    End Sub
End Class
