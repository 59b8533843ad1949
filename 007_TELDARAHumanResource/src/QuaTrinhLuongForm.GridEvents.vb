' Handles the salary-history form's grid and tab events. The Delete or F8 key removes grid rows,
' and rows that already have an ID are confirmed first. Editing a decision-code cell copies linked
' values from a lookup view into the row. Switching tabs saves the current tab before the switch.
' The lookup table m_dtMaQD is cached on the form and is filled only on the first call to
' setStyleID_MUCDH.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreSystem.Enums


Partial Public Class QuaTrinhLuongForm
	Inherits FormBase16
	''' <summary>
	''' Cached result of spd_ReadQD_BoPhanCoBan. It stays Nothing until setStyleID_MUCDH first runs
	''' and is reused after that.
	''' </summary>
	Private m_dtMaQD As DataTable

	Private Sub _GridMain_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs) Handles _GridMain.KeyDown
		Try
			' Deletion proceeds only when isFormEnable accepts the grid and the grid allows
			' deletes. Ctrl or Shift combinations are ignored, so Ctrl+Delete does nothing.
			If isFormEnable(_GridMain) Then
				If Not _GridMain.AllowDelete Then Exit Sub
				If e.Control Then Exit Sub
				If e.Shift Then Exit Sub
				If Not (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then Exit Sub

				' A row whose ID is DBNull or Nothing is removed without asking. Only rows
				' carrying an ID trigger the yes/no prompt.
				If IsDBNull(_GridMain(_GridMain.Row, "ID")) Then
					_GridMain.RemoveItem(_GridMain.Row)
				ElseIf _GridMain(_GridMain.Row, "ID") Is Nothing Then
					_GridMain.RemoveItem(_GridMain.Row)
				ElseIf ShowMessage("Mã.ID.là" & txtMaSoNhanVien.Text & "sẽ.bị.xóa.bạn.có.chắc.không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
					_GridMain.RemoveItem(_GridMain.Row)
				Else
					' When the user declines, the current cell is reselected and the row stays.
					_GridMain.Select(_GridMain.Row, _GridMain.Col)
				End If
			End If
		Catch ex As Exception
			writeException(MethodBase.GetCurrentMethod().Name, ex)
		End Try
	End Sub

	Private Sub grdPhuCap_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs) Handles grdDetails2.KeyDown
		Try
			If isFormEnable(grdPhuCap) Then
				If Not grdPhuCap.AllowDelete Then Exit Sub
				If e.Control Then Exit Sub
				If e.Shift Then Exit Sub
				If Not (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then Exit Sub

				' This follows the same rule as the main grid, keyed on ID_PhuCap. The prompt also
				' shows the row's Ma_PhuCap.
				If IsDBNull(grdPhuCap(grdPhuCap.Row, "ID_PhuCap")) Then
					grdPhuCap.RemoveItem(grdPhuCap.Row)
				ElseIf grdPhuCap(grdPhuCap.Row, "ID_PhuCap") Is Nothing Then
					grdPhuCap.RemoveItem(grdPhuCap.Row)
				ElseIf ShowMessage("Mã.phụ.cấp" & grdPhuCap(grdPhuCap.Row, "Ma_PhuCap") & "của" & txtMaSoNhanVien.Text & "sẽ.bị.xóa.bạn.có.chắc.không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
					grdPhuCap.RemoveItem(grdPhuCap.Row)
				Else
					grdPhuCap.Select(grdPhuCap.Row, grdPhuCap.Col)
				End If
			End If
		Catch ex As Exception
			writeException(MethodBase.GetCurrentMethod().Name, ex)
		End Try
	End Sub

	Private Sub QuaTrinhLuongForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
		' Activating the owner returns focus to the window that opened this form.
		If Me.Owner IsNot Nothing Then
			Me.Owner.Activate()
		End If
	End Sub

	Public Sub setStyleID_MUCDH(ByVal _ColName As String, ByVal _DataGrid As Object)
		Dim mStyle As C1.Win.C1FlexGrid.CellStyle
		Dim zsID As String()

		' The style name is "sty" plus the column name, so repeated calls for one column reuse a
		' single style.
		mStyle = CType(_DataGrid.Styles("sty" & _ColName), C1.Win.C1FlexGrid.CellStyle)
		If mStyle Is Nothing Then
			mStyle = CType(_DataGrid.Styles.Add("sty" & _ColName), C1.Win.C1FlexGrid.CellStyle)
		End If

		If m_dtMaQD Is Nothing Then
			m_dtMaQD = getDataTable("spd_ReadQD_BoPhanCoBan", False)
		End If

		zsID = New String() {"Ky_Ma", "Decription"}
		' The cells store Ma_QDDC while the dropdown lists the Ky_Ma and Decription columns.
		mStyle.DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(m_dtMaQD, "Ma_QDDC", zsID, 0)
		m_dtMaQD.DefaultView.Sort = "Ky_Ma"
		setStyleDataSource(mStyle, m_dtMaQD.DefaultView)
	End Sub

	Private Sub _GridMain_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles _GridMain.AfterEdit
		Dim zColTag As String
		Dim zDataView As DataView
		Dim zPos As Integer

		' And binds tighter than Or, so this exits when the grid is read-only or the mode is
		' neither HRM nor Payroll.
		If isFormReadOnly(_GridMain) Or Not getAppMode() = AppMode.HRM And Not getAppMode() = AppMode.Payroll Then Exit Sub
		If e.Row < 0 Or e.Row < 0 Then Exit Sub

		zColTag = DirectCast(_GridMain.Cols(e.Col).Style.UserData, String)

		Try
			Select Case zColTag
				Case "ID_Doi_Tuong"
					If CStr(_GridMain.GetData(e.Row, "ID_Doi_Tuong")) = "" Then Exit Sub

					' Only empty cells are filled, so existing values are never overwritten. The
					' values come from HRM_QTTGL using m_ID_DT, not from the edited cell.
					If IsNothing(_GridMain(e.Row, "KPI_CN")) Then
						_GridMain(e.Row, "KPI_CN") = HRM_QTTGL.getKPI_CN(m_ID_DT)
					End If
					If IsNothing(_GridMain(e.Row, "MUC_DH")) Then
						_GridMain(e.Row, "MUC_DH") = HRM_QTTGL.getMUC_DH(m_ID_DT)
					End If
					If IsNothing(_GridMain(e.Row, "Ma_QDDC")) Then
						_GridMain(e.Row, "Ma_QDDC") = HRM_QTTGL.getMa_QDDC(m_ID_DT)
					End If

				Case "Ma_QDDC"
					zDataView = DirectCast(_GridMain.Cols(e.Col).Editor.Tag, DataView)
					If zDataView Is Nothing Then Exit Sub

					' DataView.Find searches the view's sort key. If no row matches, Find returns
					' -1 and the row is left unchanged.
					zPos = zDataView.Find(_GridMain.GetData(e.Row, e.Col))
					If zPos < 0 Then Exit Sub

					' The matched lookup row supplies all linked columns at once, so the row's
					' codes stay consistent with the chosen decision.
					_GridMain(e.Row, "Pay_ID") = zDataView(zPos)("PC_ID")
					_GridMain(e.Row, "PC_Code") = zDataView(zPos)("PC_Code")
					_GridMain(e.Row, "ID_QDNB") = zDataView(zPos)("ID_QDNB")
					_GridMain(e.Row, "ID_PhuCap_KPI") = zDataView(zPos)("ID_PhuCap_KPI")
					_GridMain(e.Row, "ID_PhuCap_BT") = zDataView(zPos)("ID_PhuCap_BT")
					_GridMain(e.Row, "ID_CHUCVU_THEM_NCD") = zDataView(zPos)("ID_CHUCVU_THEM_NCD")
					_GridMain(e.Row, "Ky_Ma") = zDataView(zPos)("Ky_Ma")
					_GridMain(e.Row, "Decription") = zDataView(zPos)("Decription")
					_GridMain(e.Row, "Pay_Code") = zDataView(zPos)("Pay_Code")
			End Select
		Catch ex As Exception
			' Errors are shown to the user for 5 seconds and also logged.
			showNotify(NotifyTitle & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			writeException(MethodBase.GetCurrentMethod().Name, ex)
		End Try
	End Sub

	Private Sub ExThongTin_SelectedIndexChanging(ByVal sender As Object, ByVal e As SelectedIndexChangingEventArgs) Handles c1tpMain.SelectedIndexChanging
		Dim zTabText, zTargetText, zTabName As String

		If Not (getAppMode() = AppMode.HRM Or getAppMode() = AppMode.Payroll) Then Exit Sub

		' While the change is still pending, SelectedTab is the tab being left.
		zTabText = ExThongTin.SelectedTab.Text
		zTargetText = ""
		If ExThongTin.SelectedTab Is Tab4 Then
			zTargetText = Tab1.Text
		End If
		If ExThongTin.SelectedTab Is Tab1 Then
			zTargetText = Tab4.Text
		End If

		' Answering No cancels the switch outright; it does not switch without saving.
		If ShowMessage("Lưu.dữ.liệu.của" & zTabText & "trước.khi.chuyển.sang" & zTargetText, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then
			e.Cancel = True
			Exit Sub
		End If

		zTabName = ExThongTin.SelectedTab.Name
		' Only Tab1 and Tab4 are saved here, and a failed save keeps the user on the current tab.
		' Other tabs switch after the prompt without saving.
		If zTabName = Tab1.Name Then
			If saveQuaTrinhLuong() Then
				changeTab(sender, e)
			Else
				e.Cancel = True
			End If
		ElseIf zTabName = Tab4.Name Then
			If savePhuCap() Then
				changeTab(sender, e)
			Else
				e.Cancel = True
			End If
		End If
	End Sub

	Private Sub dtThoiDiemHuongLuong_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
		' The salary is reloaded for the new date only in HRM or Payroll mode.
		If getAppMode() = AppMode.HRM Or getAppMode() = AppMode.Payroll Then
			loadLuongTheoThoiDiem()
		End If
	End Sub

End Class
