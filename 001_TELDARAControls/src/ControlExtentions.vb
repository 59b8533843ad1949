' Extension methods for WinForms ComboBox and C1 ComboListControl that read the selected row or a
' field of it, select an item by text, and bind a data source with a column layout. For the C1
' control, SetupDataSource parses a column list into DataField entries and binds the source.
' FormatColumns then applies captions, formats and widths and hides unlisted columns, and it
' finishes with SetupDefaultProperties for the shared input styling. Most methods catch their own
' errors, show the message, log it and return a default, Nothing or an empty list. The ComboBox
' SetupDataSource and SetupDefaultProperties let exceptions reach the caller.
Imports TELDARA.CoreLib
Imports C1.Win.C1List
Imports TELDARA.Extensions
Imports System.Windows.Forms
Imports TELDARA.LogManager
Public Module ControlExtentions
    ''' <summary>
    ''' Trả thông tin của đối tượng theo tên trường dữ liệu
    ''' </summary>
    ''' <param name="controlObject">Đối tượng truyền vào </param>
    ''' <param name="propertyName">Tên trường thông tin</param>
    ''' <param name="defaultValue">Giá trị mặc định nếu không lấy được thông tin</param>
    ''' <returns>Trả thông tin đối tượng, nếu không thành công thì trả giá trị mặc định</returns>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function SelectedInfo(ByVal controlObject As System.Windows.Forms.ComboBox, ByVal propertyName As String, ByVal defaultValue As Object) As Object
        ' Starting from defaultValue means that a missing data source, no selection or any failure
        ' all return the caller's default.
        Dim result As Object = defaultValue
        Try
            ' The selected item is cast to DataRowView, so only DataTable or DataView bindings
            ' give a value. Other item types, or a column name not in the row, throw and fall to
            ' the handler. A DBNull cell is not Nothing, so it comes back as DBNull rather than
            ' the default.
            If controlObject.DataSource IsNot Nothing AndAlso controlObject.SelectedItem IsNot Nothing Then
                result = CType(controlObject.SelectedItem, DataRowView).Item(propertyName)
                If result Is Nothing Then result = defaultValue
            End If
        Catch ex As Exception
            result = defaultValue
            ' The user sees the error in a message box and it is logged, but the caller still just
            ' gets defaultValue back.
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
        Return result
    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Function SelectedInfo(ByVal controlObject As ComboListControl, ByVal propertyName As String, ByVal defaultValue As Object) As Object
        Dim result As Object = defaultValue
        Try
            ' A SelectedIndex of -1 means no selection, which keeps the default. Otherwise the
            ' value is read by column name at that index, and an unknown column name throws into
            ' the handler.
            If controlObject.SelectedIndex >= 0 Then
                result = controlObject.Columns(propertyName).CellValue(controlObject.SelectedIndex)
                If result Is Nothing Then result = defaultValue
            End If

        Catch ex As Exception
            result = defaultValue
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
        Return result
    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Function SelectedRow(ByVal controlObject As System.Windows.Forms.ComboBox) As DataRow
        Dim result As DataRow = Nothing
        Try
            ' Unlike SelectedInfo, the data source is not checked here. An item that is not a
            ' DataRowView fails the cast, shows the message and returns Nothing.
            If controlObject.SelectedItem IsNot Nothing Then result = CType(controlObject.SelectedItem, DataRowView).Row
        Catch ex As Exception
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
        Return result
    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Function SelectedRow(ByVal ComboListObject As ComboListControl) As DataRow
        Dim result As DataRow = Nothing
        Try
            Dim ds As Object = ComboListObject.DataSource
            ' Row is the control's current row index, and a negative value means no current row.
            If ds IsNot Nothing AndAlso ComboListObject.Row >= 0 Then
                ' Only an exact DataTable or DataView, or a BindingSource whose items are
                ' DataRowView, is read, with the row index taken from the view order. Other
                ' sources, or a subclass of either type, give Nothing with no error.
                If ds.GetType Is GetType(DataTable) Then
                    ' ds is typed Object, so DefaultView and the indexer are resolved late at run
                    ' time. The index follows DefaultView order, so sorting or filtering the view
                    ' changes which DataRow is returned.
                    result = CType(ds.DefaultView(ComboListObject.Row).Row, DataRow)
                ElseIf ds.GetType Is GetType(DataView) Then
                    result = CType(ds(ComboListObject.Row).Row, DataRow)
                ElseIf TypeOf ds Is BindingSource Then
                    ' TryCast gives Nothing for items that are not DataRowView, so result silently
                    ' stays Nothing.
                    Dim drv As DataRowView = TryCast(CType(ds, BindingSource)(ComboListObject.Row), DataRowView)
                    If drv IsNot Nothing Then result = drv.Row
                End If
            End If
        Catch ex As Exception
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Chọn item theo tên 
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SelectItem(ByVal ComboListObject As ComboListControl, ByVal value As String, ByVal fieldName As String)
        Try
            ' The search starts at index 0 in the named field, and the returned index is assigned
            ' without a check. Whatever FindStringExact returns for a missing value becomes the
            ' selection.
            Dim index As Integer = ComboListObject.FindStringExact(value, 0, fieldName)
            ComboListObject.SelectedIndex = index
        Catch ex As Exception
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sắp đặt dữ liệu cho đối tượng
    ''' </summary>
    ''' <param name="ComboListObject">Tên đối tượng cần đăt dữ liệu</param>
    ''' <param name="_Datasource">Dữ liệu: dataTable, array, Enum, ....</param>
    ''' <param name="_DisplayMember">Điều khiển được hiển thị</param>
    ''' <param name="_ValueMember">Điều khiển được lưu trị lên DB</param>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetupDataSource(ByVal ComboListObject As System.Windows.Forms.ComboBox, _
                               ByVal _Datasource As Object, _
                               ByVal _DisplayMember As String, _
                               ByVal _ValueMember As String)
        ' DataSource is assigned before DisplayMember and ValueMember, and there is no handler, so
        ' binding errors reach the caller.
        ComboListObject.DataSource = _Datasource
        ComboListObject.DisplayMember = _DisplayMember
        ComboListObject.ValueMember = _ValueMember
    End Sub
    ''' <summary>
    ''' Sắp đặt dữ liệu cho ComboListObject 
    ''' </summary>
    ''' <param name="ComboListObject">Tên đối tượng cần đăt dữ liệu</param>
    ''' <param name="_Datasource">Dữ liệu: dataTable, array, Enum, ....</param>
    ''' <param name="_ColumnList">Danh sách cột cần hiển thị vd: col1:tên cột1,coll2:tên cột 2; </param>
    ''' <param name="_ValueMember">Force lưu dữ liệu theo tên cột nào đó</param>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function SetupDataSource(ByVal ComboListObject As ComboListControl, ByVal _Datasource As Object, _
                                    ByVal _ColumnList As String, ByVal _ValueMember As String) As List(Of DataField)
        ' Passes the control's current DisplayMember. If that is empty, the five-argument overload
        ' falls back to the first listed column.
        Return ComboListObject.SetupDataSource(_Datasource, _ColumnList, ComboListObject.DisplayMember, _ValueMember)
    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Function SetupDataSource(ByVal ComboListObject As ComboListControl, ByVal _Datasource As Object, _
                                     ByVal _ColumnList As String, ByVal _DisplayMember As String, ByVal _ValueMember As String) As List(Of DataField)
        Try
            ' The column list is parsed with ';' between columns and ':' inside each entry, as in
            ' the documented form "col1:caption1;col2:caption2".
            Dim ColInfo As List(Of DataField) = Fx.GetColumnInfo(_ColumnList, ";"c, ":"c)
            ' With an empty column list, FirstOrDefault returns Nothing and reading Name throws.
            ' The handler then returns an empty list.
            If _DisplayMember.IsEmpty Then _DisplayMember = ColInfo.FirstOrDefault.Name
            ' For example, the list "MaKH:Mã" with both members empty gives DisplayMember =
            ' ValueMember = "MaKH".
            If _ValueMember.IsEmpty Then _ValueMember = _DisplayMember
            ComboListObject.Text = ""
            ComboListObject.DisplayMember = _DisplayMember
            ComboListObject.ValueMember = _ValueMember
            If _Datasource IsNot Nothing Then
                ' Once UsingBindingSource is true, every later source is wrapped in a new
                ' BindingSource, DataTables included. Only an exact DataTable or DataView is bound
                ' directly. Anything else is wrapped and sets the flag, which stays set for later
                ' calls and matches the BindingSource branch in SelectedRow.
                If ComboListObject.UsingBindingSource Then
                    ComboListObject.DataSource = New BindingSource(_Datasource, Nothing)
                ElseIf _Datasource.GetType Is GetType(DataTable) Or _Datasource.GetType Is GetType(DataView) Then
                    ComboListObject.DataSource = _Datasource
                Else
                    ComboListObject.DataSource = New BindingSource(_Datasource, Nothing)
                    ComboListObject.UsingBindingSource = True
                End If
            End If
            ' A Nothing source on a control with no earlier source skips formatting, but the
            ' parsed column list is still returned.
            If ComboListObject.DataSource IsNot Nothing Then
                ComboListObject.FormatColumns(ColInfo)
            End If
            Return ColInfo
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        ' Reached only after an exception was caught, so callers get an empty list instead of
        ' Nothing.
        Return New List(Of CoreLib.DataField)
    End Function
    ''' <summary>
    ''' Format các cột của đối tượng
    ''' </summary>
    ''' <param name="ComboListObject">Đối tượng cần định dạng</param>
    ''' <param name="_ColumnInfo">Thuộc tính định dạng của cột</param>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub FormatColumns(ByVal ComboListObject As ComboListControl, ByVal _ColumnInfo As List(Of DataField))
        Try
            Dim hasCaption As Boolean = False
            Dim IsColExists As Boolean = False
            Dim DropDownWidth As Integer = 0
            ' A Nothing list leaves every column's visibility and width as they were.
            If _ColumnInfo Is Nothing Then Exit Sub
            ' Each display column of the first split is matched by its DataField against the list
            ' names, and the first match wins. Columns with no match are hidden.
            For i As Integer = 0 To ComboListObject.Splits(0).DisplayColumns.Count - 1
                IsColExists = False
                For Each info As DataField In _ColumnInfo
                    If info.Name = ComboListObject.Splits(0).DisplayColumns(i).DataColumn.DataField Then
                        ' Headers are shown only if at least one matched column supplies a
                        ' caption.
                        If Not info.Caption.IsEmpty Then
                            ComboListObject.Columns(i).Caption = info.Caption
                            hasCaption = True
                        End If
                        If Not info.Format.IsEmpty Then ComboListObject.Columns(i).NumberFormat = info.Format
                        ' When the IsEmpty extension reports the width as empty, the column is
                        ' auto-sized instead of being given a fixed width.
                        If Not New Decimal?(info.Width).IsEmpty Then
                            ComboListObject.Splits(0).DisplayColumns(i).Width = info.Width
                        Else
                            ComboListObject.Splits(0).DisplayColumns(i).AutoSize()
                        End If
                        ' Each matched column adds its width plus 11. For example, widths 80 and
                        ' 120 give 80+11+120+11 = 222.
                        DropDownWidth += ComboListObject.Splits(0).DisplayColumns(i).Width + 11
                        IsColExists = True
                        Exit For
                    End If
                Next
                ComboListObject.Splits(0).DisplayColumns(i).Visible = IsColExists
            Next
            ' The dropdown is never narrower than the control and only grows. With a total of 222
            ' on a control 150 wide, it is set to 222, but an existing DropDownWidth of 300 stays
            ' 300.
            If DropDownWidth < ComboListObject.Width Then DropDownWidth = ComboListObject.Width
            If ComboListObject.DropDownWidth < DropDownWidth Then ComboListObject.DropDownWidth = DropDownWidth
            ComboListObject.CaptionHeight = 0
            ComboListObject.ColumnHeaders = hasCaption
            ' Styling is applied last, after the column layout is done.
            ComboListObject.SetupDefaultProperties()
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetupDefaultProperties(ByVal ComboListObject As ComboListControl)
        ' Style and colours come from the shared App settings, so every control set up here looks
        ' the same. There is no handler, and when called from FormatColumns any error is caught
        ' there.
        ComboListObject.VisualStyle = App.InputVisualStyle
        ComboListObject.EditorBackColor = TELDARA.CoreLib.App.InputBackColor
        ComboListObject.ForeColor = TELDARA.CoreLib.App.InputForeColor
        ComboListObject.AutoCompletion = False
        ' The list opens as the user types, with autocompletion off, the last column stretched to
        ' fill, and up to 15 rows shown at once.
        ComboListObject.AutoDropDown = True
        ComboListObject.ExtendRightColumn = True
        ComboListObject.MaxDropDownItems = 15
    End Sub
End Module
