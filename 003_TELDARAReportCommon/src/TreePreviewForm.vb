' A form that shows a report's data as a tree in the C1 flex grid `c1gData` and adds Excel export,
' print preview, drill-down to detail forms and function-key shortcuts. The caller sets the
' properties, above all `ReportObject`, before the form is shown. The Shown handler then fills the
' grid from those settings, and F5 runs it again. `IsBusy` is raised during the fill so the filter
' and sort handlers do not rebuild subtotals until the fill is over. Nearly every handler
' dereferences `ReportObject`, so it must be set before the form is displayed.
Imports TELDARA.Framework
Imports TELDARA.CoreLib
Imports TELDARA.Report
Imports TELDARA.Helper.String
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports C1.Win.C1Document
Imports System.Reflection
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Public Class TreePreviewForm
	Inherits FormBase16

#Region "Properties"
	''' <summary>
	''' Copied to the grid only when the Shown handler runs, so a later change takes effect only
	''' after a reload with F5.
	''' </summary>
	Private m_AllowEditing As Boolean = False
	Public Property AllowEditing() As Boolean
		Get
			Return m_AllowEditing
		End Get
		Set(ByVal value As Boolean)
			m_AllowEditing = value
		End Set
	End Property
	''' <summary>
	''' Shown in `lblSubTitle` only when non-empty; an empty value hides the label.
	''' </summary>
	Private m_SubTitle As String = ""
	Public Property SubTitle() As String
		Get
			Return m_SubTitle
		End Get
		Set(ByVal value As String)
			m_SubTitle = value
		End Set
	End Property
	''' <summary>
	''' `GroupOn` and `TotalOn` are passed to `SetupSubtotals` after each user filter or sort, but
	''' not during the initial fill.
	''' </summary>
	Private m_GroupOn As String = ""
	Public Property GroupOn() As String
		Get
			Return m_GroupOn
		End Get
		Set(ByVal value As String)
			m_GroupOn = value
		End Set
	End Property

	Private m_TotalOn As String = ""
	Public Property TotalOn() As String
		Get
			Return m_TotalOn
		End Get
		Set(ByVal value As String)
			m_TotalOn = value
		End Set
	End Property

	''' <summary>
	''' When True, columns are auto-sized right after `FillAsTree`.
	''' </summary>
	Private m_AutoSizeCols As Boolean = True
	Public Property AutoSizeCols() As Boolean
		Get
			Return m_AutoSizeCols
		End Get
		Set(ByVal value As Boolean)
			m_AutoSizeCols = value
		End Set
	End Property

	''' <summary>
	''' `RootValue` and `RootDisplayValue` are passed to `FillAsTree` together with the tree column
	''' settings below.
	''' </summary>
	Private m_RootValue As Object
	Public Property RootValue() As Object
		Get
			Return m_RootValue
		End Get
		Set(ByVal value As Object)
			m_RootValue = value
		End Set
	End Property

	Private m_RootDisplayValue As String
	Public Property RootDisplayValue() As String
		Get
			Return m_RootDisplayValue
		End Get
		Set(ByVal value As String)
			m_RootDisplayValue = value
		End Set
	End Property

	''' <summary>
	''' The table drawn in the grid; the record-count label, however, counts rows of
	''' `ReportObject.ReportSourceSet`, not of this table.
	''' </summary>
	Private m_Datasource As DataTable
	Public Property Datasource() As DataTable
		Get
			Return m_Datasource
		End Get
		Set(ByVal value As DataTable)
			m_Datasource = value
		End Set
	End Property

	Private m_ColumnsInfo As String
	Public Property ColumnsInfo() As String
		Get
			Return m_ColumnsInfo
		End Get
		Set(ByVal value As String)
			m_ColumnsInfo = value
		End Set
	End Property

	''' <summary>
	''' `TreeColumn`, `IDColumn` and `ParentIDColumn` are column names handed to `FillAsTree` to
	''' build the parent/child hierarchy.
	''' </summary>
	Private m_TreeColumn As String
	Public Property TreeColumn() As String
		Get
			Return m_TreeColumn
		End Get
		Set(ByVal value As String)
			m_TreeColumn = value
		End Set
	End Property

	Private m_IDColumn As String
	Public Property IDColumn() As String
		Get
			Return m_IDColumn
		End Get
		Set(ByVal value As String)
			m_IDColumn = value
		End Set
	End Property

	Private m_ParentIDColumn As String
	Public Property ParentIDColumn() As String
		Get
			Return m_ParentIDColumn
		End Get
		Set(ByVal value As String)
			m_ParentIDColumn = value
		End Set
	End Property

	''' <summary>
	''' Must be set before the form is shown: the fill happens only when its `ReportSourceSet` is
	''' not Nothing, and the title, printing, export and drill-down fallbacks all read from it.
	''' </summary>
	Private m_ReportObject As ReportsClass
	Public Property ReportObject() As ReportsClass
		Get
			Return m_ReportObject
		End Get
		Set(ByVal value As ReportsClass)
			m_ReportObject = value
		End Set
	End Property
#End Region

	''' <summary>
	''' Chooses the drill-down in `showDetailForm`. 12 opens `ReportHelper.ShowDetail` from the
	''' ID_PS and ID_LOAI_CT columns, 17 opens `TimKiemChungTuForm`, and any other value makes
	''' double-click and Enter do nothing.
	''' </summary>
	Public m_DetailAction As Integer = 12

	''' <summary>
	''' Despite its name this handles Shown, and F5 also calls it to reload. Under On Error Resume
	''' Next a failing statement is skipped and the rest still runs, so the cursor and labels are
	''' always restored and the error is reported at the end.
	''' </summary>
	Private Sub frmTreePreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
		On Error Resume Next
		Me.Cursor = Cursors.WaitCursor 'Chèn thêm vào để có giao diện chạy chương trình.
		lblReportMessage.Visible = False 'Hide the report message label
		lblRender.Visible = True 'Show the report rendering label
		lblRender.Refresh()

		If (Me.ReportObject.ReportSourceSet IsNot Nothing) Then
			' While `IsBusy` is True the `AfterFilter` and `AfterSort` handlers skip subtotals. It
			' is reset right after the fill even if the fill failed, because Resume Next continues
			' to the next line.
			Me.IsBusy = True

			c1gData.FillAsTree(RootValue, RootDisplayValue, Datasource, ColumnsInfo, TreeColumn, IDColumn, ParentIDColumn, "", "", "")

			If Me.AutoSizeCols Then
				c1gData.AutoSizeCols()
			End If

			c1gData.AllowEditing = AllowEditing
			Me.IsBusy = False

			' Counts rows of `ReportSourceSet`, which can differ from the grid's `Datasource`
			' rows.
			lblSoBanGhi.Text = String.Format("Số bản ghi: {0}", Me.ReportObject.ReportSourceSet.Rows.Count)
		End If

		' The form's `Tag` is used as a format string, and `{0}` gets the report title, or the
		' name when the title is empty. For example, a Tag of "Report: {0}" with an empty Title
		' and Name "BC01" gives "Report: BC01".
		Me.Text = String.Format(Me.Tag.ToString(), IIf(Me.ReportObject.Title <> "", Me.ReportObject.Title, Me.ReportObject.Name))
		lblRender.Refresh()
		lblRender.Visible = False 'Hide the render label when the report is completed

		If Me.ReportObject.Title <> "" Then
			varTITLE.Text = Me.ReportObject.Title
			varTITLE.Visible = True
		Else
			varTITLE.Visible = False
		End If
		If m_SubTitle <> "" Then
			lblSubTitle.Text = m_SubTitle
			lblSubTitle.Visible = True
		Else
			lblSubTitle.Visible = False
		End If

		Me.Cursor = Cursors.Default

		' `Err` is non-zero if any statement above raised an error; its text is shown both in the
		' label and in a timed alert.
		If (Err.Number <> 0) Then
			lblReportMessage.Text = Err.Description
			lblReportMessage.Visible = True
			Dialogs.Alert(Err.Number & ": " & Err.Description, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
		End If
	End Sub

	''' <summary>
	''' Works late-bound on a report object. For each field that has a subreport it assigns the same
	''' table as that subreport's recordset, then recurses, so subreports at every depth get this
	''' one table.
	''' </summary>
	Public Sub setupSubReportSource(ByVal _C1Report As Object, ByVal dtDataSourceSub As DataTable)
		For Each obj As Object In _C1Report.Fields
			If obj.Subreport IsNot Nothing Then
				obj.Subreport.DataSource.Recordset = dtDataSourceSub
				Me.setupSubReportSource(obj.Subreport, dtDataSourceSub)
			End If
		Next
	End Sub

	'Xử lý các ComboAction liên quan đến báo cáo(F5-Xem, F2-In...)
	Private Sub frmTemplate01_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		' F2 prints only when the print button is visible and enabled. F3, F4, F9, F10 and Ctrl+P
		' are swallowed without action. F6 only shows a no-permission alert.
		If e.KeyCode = Keys.F1 Then  '' Help
			ActionHelp()
			If SessionHelper.IsAdmin Then
				Dialogs.ShowInfo(Me.ReportObject.DefinitionFile & vbCrLf & Me.ReportObject.Name, "Thông tin chương trình")
			End If
		ElseIf e.KeyCode = Keys.F2 Then  ''In
			If btnPrint.Visible AndAlso btnPrint.Enabled Then btnPrint_Click(btnPrint, e)
		ElseIf e.KeyCode = Keys.F3 Then  ''Mới
		ElseIf e.KeyCode = Keys.F4 Then
		ElseIf e.KeyCode = Keys.F5 Then
			frmTreePreview_Load(Me, e)
		ElseIf e.KeyCode = Keys.F6 Then 'Ghi
			Dialogs.Alert("F6- Function: " & App.Message_NoPermition, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Return

		ElseIf e.KeyCode = Keys.F7 Then 'Tìm kiếm bản ghi
			btnSearch_Click(btnSearch, e)

		ElseIf e.KeyCode = Keys.F9 Then
		ElseIf e.KeyCode = Keys.F10 Then
		ElseIf e.KeyCode = Keys.F11 Then
			If Me.WindowState = FormWindowState.Normal Then
				Me.WindowState = FormWindowState.Maximized
			Else
				Me.WindowState = FormWindowState.Normal
			End If
		ElseIf e.KeyCode = Keys.F12 Then
			btnExportExcel_Click(sender, e)
		ElseIf e.KeyCode = Keys.Escape Then
			btnClose_Click(sender, e)
		ElseIf e.Control AndAlso e.KeyCode = Keys.P Then
		Else
			' Ctrl+Shift+C copies the definition file, the report name and the report source to
			' the clipboard; any other key goes to tab navigation. `sender` is the form itself
			' here, which is why the cast to Form holds.
			If e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.C Then
				Clipboard.SetDataObject("-- " & Me.ReportObject.DefinitionFile & vbCrLf & "-- " & Me.ReportObject.Name & vbCrLf & Me.ReportObject.ReportSource, False)
				Dialogs.Alert("OK", 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
			Else
				Dialogs.HandleNextTAB(CType(sender, Form), e)
			End If
		End If
	End Sub

	Private Sub frmTreePreview_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
	End Sub

	''' <summary>
	''' Gives focus back to the owning form once this one has closed.
	''' </summary>
	Private Sub frmTheForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		If Me.Owner IsNot Nothing Then
			Me.Owner.Activate()
		End If
	End Sub

	Private Sub btnExportExcel_Click(ByVal sender As System.Object, ByVal E As System.EventArgs) Handles btnExportExcel.Click
		' Shared by the button and F12; it exports the grid contents as displayed rather than the
		' report source table.
		c1gData.SaveExcelByTELDARA("")
		Exit Sub
	End Sub

	Private Sub btnExportExcel2_Click(ByVal sender As System.Object, ByVal E As System.EventArgs) Handles btnExportXmlExcel.Click
		'Nếu có  kiếm tra NULL
		If Me.ReportObject.Name = "" Then Exit Sub
		Dim SaveFileDialog As New SaveFileDialog
		SaveFileDialog.Title = Me.Text
		SaveFileDialog.Filter = "Excel files(*.xls)|*.xls"
		SaveFileDialog.DefaultExt = "xls"
		SaveFileDialog.AddExtension = True
		SaveFileDialog.FileName = Me.ReportObject.Name & ".xls"
		If SaveFileDialog.ShowDialog() = DialogResult.OK Then
			Me.Cursor = Cursors.WaitCursor
			' This handler is wired only to `btnExportXmlExcel`, so the name comparison yields
			' True and the express path is taken. After export, the file is opened with its
			' associated program if it exists.
			ExportReportSource(SaveFileDialog.FileName, "xls", IIf(sender.Name = btnExportExcel.Name, False, True))
			If System.IO.File.Exists(SaveFileDialog.FileName) Then Process.Start(SaveFileDialog.FileName)
			Me.Cursor = Cursors.Default
		End If
	End Sub
	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal E As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
		Dialogs.ShowForm("TELDARA.Report.Common.TimKiemChungTuForm", Nothing, "", False, FormStartPosition.CenterScreen, True)
		Exit Sub
	End Sub
	Private Sub btnBitsOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBitsOption.Click
	End Sub

	Private Sub btnBitsHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBitsHelp.Click
	End Sub

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

	Private Sub ExportReportSource(ByVal strExportFile As String, Optional ByVal FormatType As String = "XLS", Optional ByVal ExpressExport As Boolean = False)
		' With `ExpressExport` set, the source table's default view is written to `strExportFile`
		' through `ReportObject.SaveExcel`; otherwise the grid export runs and the path is not
		' used. Nothing happens when `ReportSourceSet` is Nothing. Errors are logged and shown,
		' and `Finally` restores the cursor.
		Dim dtReportSet As DataTable
		Try
			If Me.ReportObject.ReportSourceSet IsNot Nothing Then
				dtReportSet = CType(Me.ReportObject.ReportSourceSet, DataTable)

				Me.Cursor = Cursors.WaitCursor
				If ExpressExport Then
					Me.ReportObject.SaveExcel(strExportFile, dtReportSet.DefaultView, "", "", "")
				Else
					c1gData.SaveExcelByTELDARA("")
				End If
				Me.Cursor = Cursors.Default
			End If
			Exit Sub
		Catch ex As Exception
			LogService.[Error](MethodInfo.GetCurrentMethod.Name, ex)
			Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub
	''' <summary>
	''' Has no Handles clause; it only forwards to the search handler.
	''' </summary>
	Private Sub btnSearchBiLL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		btnSearch_Click(btnSearch, e)
	End Sub
	Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click
		Me.Cursor = Cursors.WaitCursor
		' Starts the system calculator by name.
		Process.Start("calc")
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' After each user filter, and likewise after each sort below, Sum subtotals are rebuilt from
	''' `TotalOn` and `GroupOn`, because a filter or sort changes the row layout.
	''' </summary>
	Private Sub c1gData_AfterFilter(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1gData.AfterFilter
		If Not Me.IsBusy Then
			c1gData.SetupSubtotals(m_TotalOn, m_GroupOn, C1.Win.C1FlexGrid.AggregateEnum.Sum)
		End If
	End Sub

	Private Sub c1gData_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles c1gData.AfterSort
		If Not Me.IsBusy Then
			c1gData.SetupSubtotals(m_TotalOn, m_GroupOn, C1.Win.C1FlexGrid.AggregateEnum.Sum)
		End If
	End Sub

	Private Sub c1gData_DoubleClick(sender As Object, e As EventArgs) Handles c1gData.DoubleClick
		showDetailForm()
	End Sub

	Private Sub c1gData_KeyDown(sender As Object, e As KeyEventArgs) Handles c1gData.KeyDown
		If e.KeyCode = Keys.Enter Then
			showDetailForm()
		End If
	End Sub

	Private Sub showDetailForm()
		' Proceeds only for a real data row: the grid has a data source, the current row is below
		' the fixed rows, and it is not a tree node row. Node rows, fixed rows and an empty grid
		' are ignored.
		If (c1gData.DataSource IsNot Nothing) AndAlso (c1gData.Row >= c1gData.Rows.Fixed) AndAlso Not (c1gData.Rows(c1gData.Row).IsNode) Then
			If (c1gData.Row = -1) Or ((c1gData.Rows.Count - c1gData.Rows.Fixed) <= 0) Then
				Exit Sub
			End If

			Select Case m_DetailAction
				Case 12
					Dim _id_ps As Integer = 0
					Dim _id_loai_ct As Integer = 0
					' Both columns are optional; a missing column or an unreadable value leaves 0,
					' and either ID being 0 cancels the drill-down.
					If (c1gData.Cols.IndexOf("ID_PS")) >= 0 Then
						_id_ps = DataHelper.GetValue(c1gData(c1gData.Row, "ID_PS"), 0)
					End If

					If (c1gData.Cols.IndexOf("ID_LOAI_CT")) >= 0 Then
						_id_loai_ct = DataHelper.GetValue(c1gData(c1gData.Row, "ID_LOAI_CT"), 0)
					End If
					If (_id_ps = 0) Or (_id_loai_ct = 0) Then Exit Sub
					Me.Cursor = Cursors.WaitCursor
					ReportHelper.ShowDetail(_id_loai_ct, _id_ps)
					Me.Cursor = Cursors.Default
					Exit Sub

				Case 17
					Try
						Dim _idDvCT As Integer = 0
						Dim _idDoiTac As Integer = 0
						Dim _idSanPham As Integer = 0
						Dim _idKhuyenMai As Integer = 0
						Dim _idVuViec As Integer = 0
						Dim _SoCT As String = ""
						Dim _MATK As String = ""
						Dim _MADT As String = ""
						Dim _MASP As String = ""
						Dim _MAKM As String = ""
						Dim _MAVV As String = ""

						' Each column is read only if present. IDs that stay 0 and codes that stay
						' empty then fall back to the report's matching `var` values, so a row
						' lacking a column still opens the search with the report's filter.
						' `SO_CT` has no fallback.
						If (c1gData.Cols.IndexOf("ID_DV")) >= 0 Then
							_idDvCT = DataHelper.GetValue(c1gData(c1gData.Row, "ID_DV"), 0)
						End If
						If (c1gData.Cols.IndexOf("SO_CT")) >= 0 Then
							_SoCT = CType(c1gData(c1gData.Row, "SO_CT"), Object).ToString
						End If
						If (c1gData.Cols.IndexOf("MA_TK")) >= 0 Then
							_MATK = CType(c1gData(c1gData.Row, "MA_TK"), Object).ToString
						End If
						If (c1gData.Cols.IndexOf("MA_DT")) >= 0 Then
							_MADT = CType(c1gData(c1gData.Row, "MA_DT"), Object).ToString
						End If
						If (c1gData.Cols.IndexOf("ID_DT")) >= 0 Then
							_idDoiTac = DataHelper.GetValue(c1gData(c1gData.Row, "ID_DT"), 0)
						End If
						If (c1gData.Cols.IndexOf("MA_SP")) >= 0 Then
							_MASP = CType(c1gData(c1gData.Row, "MA_SP"), Object).ToString
						End If
						If (c1gData.Cols.IndexOf("ID_SP")) >= 0 Then
							_idSanPham = DataHelper.GetValue(c1gData(c1gData.Row, "ID_SP"), 0)
						End If
						If (c1gData.Cols.IndexOf("MA_KM")) >= 0 Then
							_MAKM = CType(c1gData(c1gData.Row, "MA_KM"), Object).ToString
						End If
						If (c1gData.Cols.IndexOf("ID_KM")) >= 0 Then
							_idKhuyenMai = DataHelper.GetValue(c1gData(c1gData.Row, "ID_KM"), 0)
						End If
						If (c1gData.Cols.IndexOf("MA_VV")) >= 0 Then
							_MAVV = CType(c1gData(c1gData.Row, "MA_VV"), Object).ToString
						End If
						If (c1gData.Cols.IndexOf("ID_VV")) >= 0 Then
							_idVuViec = DataHelper.GetValue(c1gData(c1gData.Row, "ID_VV"), 0)
						End If

						If _idDvCT = 0 Then _idDvCT = Me.ReportObject.varIdDonVi
						If _idDoiTac = 0 Then _idDoiTac = Me.ReportObject.varID_DT
						If _idSanPham = 0 Then _idSanPham = Me.ReportObject.varID_SP
						If _idKhuyenMai = 0 Then _idKhuyenMai = Me.ReportObject.varID_KM
						If _idVuViec = 0 Then _idVuViec = Me.ReportObject.varID_VV

						If _MATK.IsEmpty Then _MATK = Me.ReportObject.varMA_TK
						If _MADT.IsEmpty Then _MADT = Me.ReportObject.varMA_DT
						If _MASP.IsEmpty Then _MASP = Me.ReportObject.varMA_SP
						If _MAKM.IsEmpty Then _MAKM = Me.ReportObject.varMA_KM
						If _MAVV.IsEmpty Then _MAVV = Me.ReportObject.varMA_VV

						Me.Cursor = Cursors.WaitCursor

						' Opened modeless with this form as owner, with the date range taken from
						' the report. A failure anywhere in this case is logged and shown, and the
						' cursor is restored.
						Dim _Form As New TimKiemChungTuForm
						_Form.ID_DV = _idDvCT
						_Form.SO_CT = _SoCT
						_Form.MA_TK = _MATK
						_Form.ID_DT = _idDoiTac
						_Form.ID_SP = _idSanPham
						_Form.ID_KM = _idKhuyenMai
						_Form.ID_VV = _idVuViec
						_Form.TU_NGAY = Me.ReportObject.varTU_NGAY
						_Form.DEN_NGAY = Me.ReportObject.varDEN_NGAY

						_Form.ParentCall = True
						_Form.Show(Me)
					Catch ex As Exception
						LogService.[Error](MethodInfo.GetCurrentMethod.Name, ex)
						Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
					Finally
						Me.Cursor = Cursors.Default
					End Try
				Case Else
			End Select
		Else
			Exit Sub
		End If
	End Sub
	Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
		' Printing needs a definition file, a report name and a loaded source set; otherwise a
		' "not set up" message is shown. Preview is opened with this form as owner.
		If (Me.ReportObject.DefinitionFile = "") OrElse (Me.ReportObject.Name = "") OrElse (Me.ReportObject.ReportSourceSet Is Nothing) Then
			Dialogs.ThongBao("Xin lỗi quý vị, biểu in này chưa được cài đặt", MessageBoxButtons.OK, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
			Exit Sub
		End If

		'Run ReportClass Show Report
		Me.ReportObject.ShowPreview(Me)
	End Sub
End Class
