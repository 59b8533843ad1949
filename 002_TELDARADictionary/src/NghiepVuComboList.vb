' Drop-down control for rows of table bit1NghiepVu that keeps the current choice in a
' NghiepVuClass model and shows it in the list, its text and an optional linked control. Setting
' SelectedValue writes the model first. If a list is bound, it then selects the matching item;
' otherwise Load fetches the row and DislayModel pushes the model to the screen. The list itself
' is filled on first open through LoadDataSource, filtered by BIT_NVU and BIT_NHOM_CT. Afterwards
' ActionSelectedValueChanged copies the selected row's columns back into the model.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Extensions
Imports TELDARA.LogManager

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class NghiepVuComboList
    Inherits ComboListControl
    Dim m_clsNghiepVu As New NghiepVuClass
    Dim mBIT_NVU As BIT_NVU
    Dim mBIT_NHOM_CT As eNhomChungTu
    ''' <summary>
    ''' Sets the table and column mapping that LoadDataSource later hands to SetupDataSource.
    ''' </summary>
    Public Sub New()

        MyBase.TableName = "bit1NghiepVu"
        MyBase.ValueMember = "ID_NVU"
        MyBase.DisplayMember = "MA_NVU"
        MyBase.LinkField = "TEN_NVU"
        MyBase.DisplayColumns = "MA_NVU:Mã;TEN_NVU:Tên"
    End Sub

    <ComponentModel.Browsable(False)>
    Public ReadOnly Property Model As NghiepVuClass
        Get
            Return m_clsNghiepVu
        End Get
    End Property

    Public Property BIT_NVU As BIT_NVU
        Get
            Return mBIT_NVU
        End Get
        Set(value As BIT_NVU)
            mBIT_NVU = value
        End Set
    End Property

    Public Property BIT_NHOM_CT As eNhomChungTu
        Get
            Return mBIT_NHOM_CT
        End Get
        Set(value As eNhomChungTu)
            mBIT_NHOM_CT = value
        End Set
    End Property


    ''' <summary>
    ''' The getter reads the model, not the list, so it gives 0 when no id is held, even before any
    ''' list is bound.
    ''' </summary>
    Public Overloads Property SelectedValue As Object
        Get
            Return Model.GetValue(Of Integer)(ValueMember, 0)
        End Get
        Set(value As Object)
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
    Public Overloads Sub Load(id As Integer)
        ' Any nonzero id counts as True; 0 clears the model, and DislayModel then shows an empty
        ' text.
        If id Then
            Dim dr As DataRow = Nothing
            If (Not DataSource Is Nothing) Then
                ' The bound list is searched first to avoid a query; only if no row is found there
                ' is the table queried, taking the first match.
                dr = Db.GetRowInfo(DataSource, ValueMember, id)
            End If
            If (dr Is Nothing) Then
                Dim dt = Db.SelectItems(TableName, ValueMember, id)
                If (dt.Length > 0) Then dr = dt(0)
            End If
            If (dr Is Nothing = False) Then
                Model.ImportFromDR(dr)
            Else
                Model.ResetValue()
            End If
        Else
            Model.ResetValue()
        End If
        DislayModel()
    End Sub

    Public Overrides Sub DislayModel()
        Dim vl As Object = Model.GetValue(Of Integer)(ValueMember, 0)
        If Not DataSource Is Nothing Then
            If Not vl Is Nothing Then
                ' When the list's selection differs from the model, it is changed and the method
                ' returns without touching the text or linked control in this call.
                If (MyBase.SelectedValue Is Nothing) OrElse (Not vl.Equals(MyBase.SelectedValue)) Then
                    MyBase.SelectedValue = vl
                    Return
                End If
            ElseIf MyBase.SelectedValue Is Nothing = False Then
                MyBase.SelectedValue = vl
                Return
            End If
        End If

        Dim lbl = Model.GetValue(Of String)(DisplayMember, String.Empty)
        ' The text is assigned only when it differs from the model's display field.
        If Not lbl.Equals(Me.Text) Then
            Me.Text = lbl
        End If
        If (Not LinkControl Is Nothing) Then 'Chuyển dữ liệu bindding qua form khác (Ex: Form.txtName.Text=vLinkValue)
            Dim vLinkValue = Model.GetValue(LinkField)
            LinkControlValue = vLinkValue
        End If
    End Sub

    Protected Overrides Sub OnBeforeOpen(e As System.ComponentModel.CancelEventArgs)
        Try
            MyBase.OnBeforeOpen(e)
            ' The list is fetched lazily on the first open; errors are logged and not rethrown.
            If DataSource Is Nothing Then
                LoadDataSource(BIT_NVU)
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
        End Try
    End Sub


    Public Overrides Sub ActionSelectedValueChanged()
        If (Me.SelectedIndex >= 0) Then
            ' Copies each column's field of the selected row into the model. With a bound list and
            ' no selection the model is reset; unbound with no selection, the model is kept, such
            ' as after Load.
            For col As Integer = 0 To Columns.Count - 1
                Dim vl = GetValue(Columns(col).DataField, Nothing)
                Model.SetValue(Columns(col).DataField, vl)
            Next
        ElseIf (DataSource Is Nothing = False) Then
            Model.ResetValue()
        End If
        MyBase.ActionSelectedValueChanged()
    End Sub

    Protected Overrides Sub OnValidating(e As ComponentModel.CancelEventArgs)
        ' Validation is skipped in design mode, when SelectListMode is at or below MustExistText,
        ' or when free text is allowed and the box is empty.
        If (DesignMode Or SelectListMode <= SelectMode.MustExistText Or (SelectListMode = SelectMode.AllowText And String.IsNullOrEmpty(Me.Text))) Then
            MyBase.OnValidating(e)
            Return
        End If
        If (Me.SelectedIndex < 0) Then 'Không có thông tin đối tượng được chọn
            Dim lbl = Me.Text
            ' Typed text with no selected item opens a search by display member, filtered by
            ' mBIT_NVU. Choosing nothing cancels validation, which keeps focus in the control.
            Dim dr = Model.SelectList(OwnerForm, Me, Me.DataSource, _
               String.Join(";", {ValueMember, DisplayMember}), DisplayMember, lbl, mBIT_NVU, 0)
            ControlExtentions.FormatColumns(Me, DisplayFields)
            If dr Is Nothing Then
                e.Cancel = True
            Else
                Model.ImportFromDR(dr)
            End If
        End If
        MyBase.OnValidating(e)
    End Sub

    Public Sub LoadDataSource(Optional ByVal _BIT_NVU As BIT_NVU = Nothing, _
                              Optional _BIT_NHOM_CT As eNhomChungTu = Nothing)
        Try
            IsBusy = True
            Cursor = Cursors.WaitCursor
            ' A 0 argument keeps the stored filter. For example, LoadDataSource(, x) keeps BIT_NVU
            ' and only replaces the group.
            If Not _BIT_NVU = 0 Then mBIT_NVU = _BIT_NVU
            If Not _BIT_NHOM_CT = 0 Then mBIT_NHOM_CT = _BIT_NHOM_CT
            Dim dtb = m_clsNghiepVu.LoadDataSource(BIT_NVU, BIT_NHOM_CT)
            If String.IsNullOrEmpty(DisplayMember) Then
                DisplayMember = "MA_NVU"
            End If
            If String.IsNullOrEmpty(ValueMember) Then
                ValueMember = "ID_NVU"
            End If
            ' The id is read before the list is rebound and set again afterwards, so an id loaded
            ' while unbound ends up selected in the new list.
            Dim currentId As Integer = Model.GetValue(Of Integer)(ValueMember, 0)
            DisplayFields = ControlExtentions.SetupDataSource(Me, dtb, DisplayColumns, ValueMember)
            ' A value already held by the model is kept.
            If currentId <> 0 Then SelectedValue = currentId
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Finally
            Cursor = Cursors.Default
            IsBusy = False
        End Try
        ' Runs after the Finally block has restored the cursor and busy flag, syncing the model to
        ' whatever row is now selected.
        ActionSelectedValueChanged()
    End Sub


End Class
