Imports System.IO
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports NPOI.SS.UserModel

Namespace Global.TELDARA.Importer

    ''' <summary>
    ''' Imports the rows of an Excel sheet (.xls or .xlsx, read with NPOI) into one table. The first
    ''' row of the sheet holds column names; the columns whose names the table has are imported, the
    ''' identity column never. A row whose unique column value is already in the table updates that
    ''' row; any other row is added when "add new" is chosen. m_DefaultValue fills the table's group
    ''' column (ID_NHOM_NL for the id column ID_NL) in rows that give none.
    ''' </summary>
    Public Class ImportDataForm
        Inherits Form

        Public m_TypeName As String = ""
        Public m_TableName As String = ""
        Public m_IdColumnName As String = ""
        Public m_UniqueColumnName As String = ""
        Public m_TableComboLocked As Boolean = False
        Public m_AddNewOption As Boolean = False
        Public m_DefaultValue As Integer = 0

        Private WithEvents cboTable As New ComboBox
        Private WithEvents txtFile As New TextBox
        Private WithEvents btnBrowse As New Button
        Private WithEvents cboSheet As New ComboBox
        Private WithEvents chkAddNew As New CheckBox
        Private WithEvents chkUpdate As New CheckBox
        Private WithEvents grdData As New DataGridView
        Private WithEvents btnImport As New Button
        Private WithEvents btnClose As New Button
        Private lblStatus As New Label
        Private m_Workbook As IWorkbook
        Private m_Sheet As DataTable

        Public Sub New()
            Me.Text = "Nhập dữ liệu từ Excel"
            Me.StartPosition = FormStartPosition.CenterParent
            Me.Size = New Size(860, 560)
            Me.MinimizeBox = False
            Dim top As New TableLayoutPanel With {.Dock = DockStyle.Top, .Height = 92, .ColumnCount = 4, .RowCount = 3}
            top.Controls.Add(New Label With {.Text = "Bảng dữ liệu", .AutoSize = True}, 0, 0)
            top.Controls.Add(cboTable, 1, 0)
            top.Controls.Add(New Label With {.Text = "Tệp Excel", .AutoSize = True}, 0, 1)
            top.Controls.Add(txtFile, 1, 1)
            top.Controls.Add(btnBrowse, 2, 1)
            top.Controls.Add(New Label With {.Text = "Trang tính", .AutoSize = True}, 0, 2)
            top.Controls.Add(cboSheet, 1, 2)
            top.Controls.Add(chkUpdate, 2, 2)
            top.Controls.Add(chkAddNew, 3, 2)
            cboTable.Width = 300
            txtFile.Width = 420
            cboSheet.Width = 300
            cboSheet.DropDownStyle = ComboBoxStyle.DropDownList
            btnBrowse.Text = "..."
            chkUpdate.Text = "Cập nhật bản ghi đã có"
            chkUpdate.AutoSize = True
            chkUpdate.Checked = True
            chkAddNew.Text = "Thêm mới bản ghi chưa có"
            chkAddNew.AutoSize = True
            grdData.Dock = DockStyle.Fill
            grdData.ReadOnly = True
            grdData.AllowUserToAddRows = False
            grdData.RowHeadersVisible = False
            Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
            btnClose.Text = "Đóng"
            btnImport.Text = "Nhập dữ liệu"
            lblStatus.AutoSize = True
            pnl.Controls.Add(btnClose)
            pnl.Controls.Add(btnImport)
            pnl.Controls.Add(lblStatus)
            Me.Controls.Add(grdData)
            Me.Controls.Add(top)
            Me.Controls.Add(pnl)
            Me.CancelButton = btnClose
        End Sub

        Private Sub ImportDataForm_Load(sender As Object, e As EventArgs) Handles Me.Load
            cboTable.Items.Add(m_TableName)
            cboTable.SelectedIndex = 0
            cboTable.Enabled = Not m_TableComboLocked
            chkAddNew.Visible = m_AddNewOption
            chkAddNew.Checked = m_AddNewOption
            chkUpdate.Enabled = m_UniqueColumnName <> ""
            chkUpdate.Checked = m_UniqueColumnName <> ""
        End Sub

        Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
            Using dlg As New OpenFileDialog
                dlg.Filter = "Excel (*.xls;*.xlsx)|*.xls;*.xlsx"
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    txtFile.Text = dlg.FileName
                    OpenWorkbook(dlg.FileName)
                End If
            End Using
        End Sub

        ''' <summary>Opens the workbook and lists its sheets; the first sheet is shown.</summary>
        Public Sub OpenWorkbook(ByVal fileName As String)
            Try
                Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    m_Workbook = WorkbookFactory.Create(fs)
                End Using
                txtFile.Text = fileName
                cboSheet.Items.Clear()
                For i As Integer = 0 To m_Workbook.NumberOfSheets - 1
                    cboSheet.Items.Add(m_Workbook.GetSheetName(i))
                Next
                If cboSheet.Items.Count > 0 Then cboSheet.SelectedIndex = 0
            Catch ex As Exception
                LogHelper.SaveToFile(ex.Message, "Exception at ImportDataForm.OpenWorkbook()", "")
                Fx.ThongBao(App.Message_Error & ex.Message)
            End Try
        End Sub

        Private Sub cboSheet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSheet.SelectedIndexChanged
            If m_Workbook Is Nothing OrElse cboSheet.SelectedIndex < 0 Then Return
            m_Sheet = ReadSheet(m_Workbook.GetSheetAt(cboSheet.SelectedIndex))
            grdData.DataSource = m_Sheet
            lblStatus.Text = String.Format("{0} dòng", m_Sheet.Rows.Count)
        End Sub

        ''' <summary>
        ''' The sheet as a table: the first row gives the column names, each later non-empty row a
        ''' row; numbers come as Double, dates as DateTime, the rest as text.
        ''' </summary>
        Public Shared Function ReadSheet(ByVal sheet As ISheet) As DataTable
            Dim dt As New DataTable(sheet.SheetName)
            Dim header As IRow = sheet.GetRow(sheet.FirstRowNum)
            If header Is Nothing Then Return dt
            Dim cols As New List(Of Integer)
            For c As Integer = header.FirstCellNum To header.LastCellNum - 1
                Dim cell As ICell = header.GetCell(c)
                Dim name As String = If(cell Is Nothing, "", cell.ToString().Trim())
                If name <> "" AndAlso Not dt.Columns.Contains(name) Then
                    dt.Columns.Add(name, GetType(Object))
                    cols.Add(c)
                End If
            Next
            For r As Integer = sheet.FirstRowNum + 1 To sheet.LastRowNum
                Dim row As IRow = sheet.GetRow(r)
                If row Is Nothing Then Continue For
                Dim values(cols.Count - 1) As Object
                Dim empty As Boolean = True
                For i As Integer = 0 To cols.Count - 1
                    values(i) = CellValue(row.GetCell(cols(i)))
                    If Not IsDBNull(values(i)) AndAlso values(i).ToString() <> "" Then empty = False
                Next
                If Not empty Then dt.Rows.Add(values)
            Next
            Return dt
        End Function

        Private Shared Function CellValue(ByVal cell As ICell) As Object
            If cell Is Nothing Then Return DBNull.Value
            Dim kind As CellType = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
            Select Case kind
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.Boolean
                    Return cell.BooleanCellValue
                Case CellType.String
                    Return cell.StringCellValue.Trim()
                Case CellType.Blank
                    Return DBNull.Value
                Case Else
                    Return cell.ToString()
            End Select
        End Function

        Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
            If m_Sheet Is Nothing OrElse m_Sheet.Rows.Count = 0 Then
                Fx.ThongBao("Xin Quý vị chọn tệp Excel có dữ liệu.")
                Return
            End If
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim result = ImportRows(m_Sheet)
                lblStatus.Text = String.Format("Thêm mới {0}, cập nhật {1}, bỏ qua {2}", result(0), result(1), result(2))
                Fx.ThongBao(lblStatus.Text)
                If Me.Owner IsNot Nothing Then Fx.SetReloadState(Me.Owner, True)
            Catch ex As Exception
                LogHelper.SaveToFile(ex.Message, "Exception at ImportDataForm.Import()", "")
                Fx.ThongBao(App.Message_Error & ex.Message)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End Sub

        ''' <summary>
        ''' Writes the rows into m_TableName and returns {added, updated, skipped}. Only columns that
        ''' the table has are written; values go in as parameters.
        ''' </summary>
        Public Function ImportRows(ByVal data As DataTable) As Integer()
            Dim schema As DataTable = Db.LoadTable("SELECT * FROM [" & m_TableName & "] WHERE 1=0", False)
            Dim cols As New List(Of String)
            For Each dc As DataColumn In data.Columns
                Dim target As DataColumn = schema.Columns(dc.ColumnName)
                If target IsNot Nothing AndAlso Not String.Equals(target.ColumnName, m_IdColumnName, StringComparison.OrdinalIgnoreCase) Then cols.Add(target.ColumnName)
            Next
            Dim groupColumn As String = Nothing
            If m_DefaultValue <> 0 Then
                For Each dc As DataColumn In schema.Columns
                    If String.Equals(dc.ColumnName, "ID_NHOM_" & m_IdColumnName.Substring(3), StringComparison.OrdinalIgnoreCase) AndAlso Not cols.Contains(dc.ColumnName) Then
                        groupColumn = dc.ColumnName
                        Exit For
                    End If
                Next
            End If
            Dim added, updated, skipped As Integer
            For Each r As DataRow In data.Rows
                Dim pars As New List(Of DbParameter)
                Dim names As New List(Of String)
                For Each c As String In cols
                    names.Add(c)
                    pars.Add(New DbParameter("@p" & names.Count, ToColumnValue(r(c), schema.Columns(c).DataType), False))
                Next
                If groupColumn IsNot Nothing Then
                    names.Add(groupColumn)
                    pars.Add(New DbParameter("@p" & names.Count, m_DefaultValue, False))
                End If
                Dim exists As Boolean = False
                Dim uniqueValue As Object = Nothing
                If m_UniqueColumnName <> "" AndAlso data.Columns.Contains(m_UniqueColumnName) Then
                    uniqueValue = r(m_UniqueColumnName)
                    If IsDBNull(uniqueValue) OrElse uniqueValue.ToString().Trim() = "" Then
                        skipped += 1
                        Continue For
                    End If
                    exists = DataHelper.Parse(Of Integer)(Db.ExecuteScalar("SELECT COUNT(*) FROM [" & m_TableName & "] WHERE [" & m_UniqueColumnName & "] = @u",
                                                          New DbParameter() {New DbParameter("@u", uniqueValue.ToString().Trim(), False)}, False)) > 0
                End If
                If exists Then
                    If Not chkUpdate.Checked Then
                        skipped += 1
                        Continue For
                    End If
                    Dim sets As New List(Of String)
                    For i As Integer = 0 To names.Count - 1
                        If Not String.Equals(names(i), m_UniqueColumnName, StringComparison.OrdinalIgnoreCase) AndAlso Not names(i).Equals(groupColumn) Then sets.Add("[" & names(i) & "] = @p" & (i + 1))
                    Next
                    If sets.Count = 0 Then
                        skipped += 1
                        Continue For
                    End If
                    pars.Add(New DbParameter("@u", uniqueValue.ToString().Trim(), False))
                    Db.Execute("UPDATE [" & m_TableName & "] SET " & String.Join(", ", sets) & " WHERE [" & m_UniqueColumnName & "] = @u", pars.ToArray(), False)
                    updated += 1
                ElseIf m_UniqueColumnName = "" OrElse chkAddNew.Checked Then
                    Dim values As New List(Of String)
                    For i As Integer = 1 To names.Count
                        values.Add("@p" & i)
                    Next
                    Db.Execute("INSERT INTO [" & m_TableName & "] ([" & String.Join("], [", names) & "]) VALUES (" & String.Join(", ", values) & ")", pars.ToArray(), False)
                    added += 1
                Else
                    skipped += 1
                End If
            Next
            LogHelper.SaveToDB(21, String.Format("{0}: nhập Excel vào {1}: thêm {2}, sửa {3}", m_TypeName, m_TableName, added, updated), "", "", "", "")
            Return New Integer() {added, updated, skipped}
        End Function

        Private Shared Function ToColumnValue(ByVal value As Object, ByVal type As Type) As Object
            If IsDBNull(value) OrElse value Is Nothing Then Return DBNull.Value
            If type Is GetType(String) Then Return value.ToString()
            If type Is GetType(Boolean) AndAlso TypeOf value Is Double Then Return CDbl(value) <> 0
            Try
                Return Convert.ChangeType(value, type)
            Catch ex As Exception
                Return value
            End Try
        End Function

        Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
            Me.Close()
        End Sub
    End Class

End Namespace
