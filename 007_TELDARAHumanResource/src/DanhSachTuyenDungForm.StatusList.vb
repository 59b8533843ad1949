' Keeps two row lists in step: the entries shown in grdDanhSach (dvTrangThai) and the entries
' taken out of it (dvTrangThaiDaXoa), and moves rows between them by DanhSachID. AddTrangThai
' offers rows from HRM_DSTrangThai plus the removed rows in a checked-list dialog. It appends the
' picks to the grid list and drops them from the removed list. DeleteTrangThai moves the checked
' grid rows into the removed list. Both methods run only while blnFillGrid is set, and both end by
' rebinding the grid and calling setDataMapDefault.
Imports TELDARA.CoreLib
Imports TELDARA.Controls.C1FlexGrid
Imports TELDARA.CoreSystem
Imports System.Windows.Forms
Imports TELDARA.ExcelHelper
Imports TELDARA.ExcelHelper.Excel
Imports System.Reflection

Partial Public Class DanhSachTuyenDungForm
    Inherits FormBase16

#Region "Khai bao bien"
	''' <summary>
	''' The two list methods return at once while this is False, and each clears it while it
	''' rebuilds the lists.
	''' </summary>
	Private blnFillGrid As Boolean
	''' <summary>
	''' Both views share the columns DanhSachID, Ma_DSTrangThai, SortMa_DSTrangThai, TenDSo and
	''' IsChecked. Both are often replaced by a view over a copy of their table, so a reference kept
	''' from earlier can go stale.
	''' </summary>
	Private dvTrangThai, dvTrangThaiDaXoa As DataView
#End Region

	Private Sub AddTrangThai()
		' Re-entry guard: cleared while the lists are rebuilt and set back at the end of the run,
		' also of one that threw.
		If Not blnFillGrid Then Exit Sub
		Try
			Dim DS As DataTable
			Dim FilterString As String = ""
			Dim mod_refreshListDoiTuong As Boolean = False
			blnFillGrid = False

			' IDs already in the grid list join the query filter only once the grid is bound. The
			' removed IDs are then added to the same filter.
			If Me.grdDanhSach.DataSource IsNot Nothing Then
				FilterString = dvTrangThai.ToTable.GetListValue("DanhSachID", "")
			End If
			If dvTrangThaiDaXoa.Count > 0 Then
				If FilterString <> "" Then
					FilterString = FilterString & " OR DanhSachID=" & dvTrangThaiDaXoa.ToTable.GetListValue("DanhSachID", "")
				Else
					FilterString = dvTrangThaiDaXoa.ToTable.GetListValue("DanhSachID", "")
				End If
			End If

			' The source query depends on the group mode, and m_ID_BP is passed only for an
			' individual group.
			If Me.isIndividualGroup Then
				DS = HRM_DSTrangThai.AddDS_TrangThai(m_ID_BP, FilterString)
			Else
				DS = HRM_DSTrangThai.Include(FilterString)
			End If
			' Merging the removed rows into the result lets the user pick them again in the
			' dialog.
			DS.Merge(dvTrangThaiDaXoa.Table)

			Dim SelectCheckedListClass1 As New SelectCheckedListClass
			SelectCheckedListClass1.SelectCheckedList(DS.DefaultView, "TenDSo", "DanhSachID")

			If SelectCheckedListClass1.DialogResult = Windows.Forms.DialogResult.OK Then
				Me.grdDanhSach.FinishEditing()
				If SelectCheckedListClass1.SelectedValueMember IsNot Nothing Then
					dvTrangThai.AllowNew = True
					' Each pick is appended with IsChecked cleared, so it enters the grid
					' unchecked.
					For Each dr As DataRowView In SelectCheckedListClass1.SelectedValueMember
						With dvTrangThai.AddNew
							.BeginEdit()
							.Item("DanhSachID") = dr("DanhSachID")
							.Item("Ma_DSTrangThai") = dr("Ma_DSTrangThai")
							.Item("SortMa_DSTrangThai") = dr("SortMa_DSTrangThai")
							.Item("TenDSo") = dr("TenDSo")
							.Item("IsChecked") = False
							.EndEdit()
						End With
					Next
					mod_refreshListDoiTuong = True

					' Rebinding to a view over a copy of the table gives the grid a fresh view
					' that holds the new rows.
					dvTrangThai = dvTrangThai.Table.Copy.DefaultView
					If Me.TabNhomTuyenDung IsNot Nothing AndAlso Me.TabNhomTuyenDung IsNot Nothing Then
						Me.TabNhomTuyenDung.doReLoadData = True
					End If
				End If
				dvTrangThai.AllowNew = False
			End If
			' A picked entry that was also in the removed list is deleted from it, so that an ID
			' sits in only one list. Sorting on DanhSachID lets Find look up that key. The
			' existence check before it means Find is only called for an ID that is present.
			If (mod_refreshListDoiTuong) AndAlso dvTrangThaiDaXoa.Count > 0 Then
				For Each dr As DataRowView In dvTrangThai
					Dim existInDoiTuong As Boolean = False

					For Each dr2 As DataRowView In dvTrangThaiDaXoa
						If dr("DanhSachID") = dr2("DanhSachID") Then
							existInDoiTuong = True
						End If
					Next
					If existInDoiTuong Then
						dvTrangThaiDaXoa.AllowDelete = True
						dvTrangThaiDaXoa.AllowEdit = True
						dvTrangThaiDaXoa.Sort = "DanhSachID"
						Dim DRV_index As Integer = dvTrangThaiDaXoa.Find(dr("DanhSachID"))
						dvTrangThaiDaXoa(DRV_index).Delete()
						dvTrangThaiDaXoa.AllowDelete = False
						dvTrangThaiDaXoa.AllowEdit = False
					End If
					dvTrangThaiDaXoa = dvTrangThaiDaXoa.Table.Copy.DefaultView
					existInDoiTuong = False
				Next
			End If
			' The grid is rebound and resized even when the dialog was cancelled.
			Me.grdDanhSach.DataSource = dvTrangThai

			Me.grdDanhSach.SetData(Nothing, AutoSizeModeEnum.AllCells)
			Me.setDataMapDefault()
			blnFillGrid = True
		Catch ex As Exception
			blnFillGrid = True
			ShowNotification(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			LogManager.GetLogger(MethodBase.GetCurrentMethod()).Error(ex)
		End Try
	End Sub


	Private Sub DeleteTrangThai()
		Try
			If Not blnFillGrid Then Exit Sub
			' An empty list, or a list with no checked row, shows a notice and leaves both lists
			' untouched.
			If dvTrangThai.Count <= 0 Then
				ShowNotification("Ch" & ChrW(432) & "a c" & ChrW(243) & " d" & ChrW(7919) & " li" & ChrW(7879) & "u " & vbCrLf & "Vui l" & ChrW(242) & "ng th" & ChrW(7917) & " l" & ChrW(7841) & "i!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
				Exit Sub

			End If
			If Not CheckTrangThaiExist(dvTrangThai, "IsChecked") Then
				ShowNotification("B" & ChrW(7841) & "n ch" & ChrW(432) & "a ch" & ChrW(7885) & "n tr" & ChrW(7841) & "ng th" & ChrW(7901) & "i " & vbCrLf & "Vui l" & ChrW(242) & "ng th" & ChrW(7917) & " l" & ChrW(7841) & "i!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
				Exit Sub
			End If
			blnFillGrid = False
			' tmpDV is an emptied copy with the grid list's columns, and it collects the checked
			' rows.
			Dim tmpDV As DataView = dvTrangThai.Table.Copy.DefaultView
			tmpDV.Table.Clear()
			tmpDV.AllowNew = True
			For Each dr As DataRowView In dvTrangThai
				If CBoolSafe(dr("IsChecked")) Then
					With tmpDV.AddNew
						.BeginEdit()
						.Item("DanhSachID") = dr("DanhSachID")
						.Item("Ma_DSTrangThai") = dr("Ma_DSTrangThai")
						.Item("SortMa_DSTrangThai") = dr("SortMa_DSTrangThai")
						.Item("TenDSo") = dr("TenDSo")
						.Item("IsChecked") = False
						.EndEdit()
					End With
				End If
				tmpDV = tmpDV.Table.Copy.DefaultView
			Next

			' Example: the grid holds IDs 1, 2 and 3 with 2 and 3 checked, and the removed list
			' holds 3. ID 2 is appended and ID 3 is skipped as a duplicate, giving a removed list
			' of 3 and 2.
			If dvTrangThaiDaXoa.Count > 0 Then
				Dim mod_OK As Boolean = False
				For Each dr As DataRowView In tmpDV
					For Each dr2 As DataRowView In dvTrangThaiDaXoa
						If dr.Item("DanhSachID") = dr2.Item("DanhSachID") Then
							mod_OK = True
						End If
					Next
					If Not mod_OK Then
						dvTrangThaiDaXoa.AllowNew = True
						With dvTrangThaiDaXoa.AddNew
							.BeginEdit()
							.Item("DanhSachID") = dr.Item("DanhSachID")
							.Item("Ma_DSTrangThai") = dr.Item("Ma_DSTrangThai")
							.Item("SortMa_DSTrangThai") = dr.Item("SortMa_DSTrangThai")
							.Item("TenDSo") = dr.Item("TenDSo")
							.Item("IsChecked") = False
							.EndEdit()
						End With
						dvTrangThaiDaXoa.AllowNew = False
					End If
					dvTrangThaiDaXoa = dvTrangThaiDaXoa.Table.Copy.DefaultView
					mod_OK = False
				Next
			Else
				dvTrangThaiDaXoa.AllowNew = True
				For Each dr As DataRowView In tmpDV
					With dvTrangThaiDaXoa.AddNew
						.BeginEdit()
						.Item("DanhSachID") = dr.Item("DanhSachID")
						.Item("Ma_DSTrangThai") = dr.Item("Ma_DSTrangThai")
						.Item("SortMa_DSTrangThai") = dr.Item("SortMa_DSTrangThai")
						.Item("TenDSo") = dr.Item("TenDSo")
						.Item("IsChecked") = False
						.EndEdit()
					End With
					dvTrangThaiDaXoa = dvTrangThaiDaXoa.Table.Copy.DefaultView
				Next
				dvTrangThaiDaXoa.AllowNew = False
			End If

			' Every ID now in the removed list is deleted from the grid list with the same
			' Sort-then-Find lookup. In the example above this leaves only ID 1 in the grid.
			For Each dr As DataRowView In dvTrangThaiDaXoa
				Dim existInDanhSach As Boolean = False
				For Each dr2 As DataRowView In dvTrangThai
					If dr("DanhSachID") = dr2("DanhSachID") Then
						existInDanhSach = True
					End If
				Next
				If existInDanhSach Then
					dvTrangThai.AllowDelete = True
					dvTrangThai.AllowEdit = True
					dvTrangThai.Sort = "DanhSachID"
					Dim DRV_index As Integer = dvTrangThai.Find(dr("DanhSachID"))
					dvTrangThai(DRV_index).Delete()
					dvTrangThai.AllowDelete = False
					dvTrangThai.AllowEdit = False
				End If
				dvTrangThai = dvTrangThai.Table.Copy.DefaultView
				existInDanhSach = False
			Next

			Me.grdDanhSach.DataSource = dvTrangThai

			Me.grdDanhSach.SetData(Nothing, AutoSizeModeEnum.AllCells)
			Me.setDataMapDefault()
			blnFillGrid = True
		Catch ex As Exception
			blnFillGrid = True
			ShowNotification(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			LogManager.GetLogger(MethodBase.GetCurrentMethod()).Error(ex)
		End Try
	End Sub

	''' <summary>
	''' The loop scans the whole view and returns True if the column converts to True through
	''' CBoolSafe in any row. A Nothing or empty view gives False.
	''' </summary>
	Private Function CheckTrangThaiExist(ByVal dv As DataView, ByVal columnName As String) As Boolean
		Dim ret As Boolean = False
		If dv IsNot Nothing Then
			For Each dr As DataRowView In dv
				If CBoolSafe(dr(columnName)) Then
					ret = True
				End If
			Next
		End If
		Return ret
	End Function

	''' <summary>
	''' Opens DanhSachTuyenDungReportForm as a child of this form, centred on the screen. Errors are
	''' shown and logged in the same way as in the list methods.
	''' </summary>
	Private Sub mnuReportDanhSachTuyenDung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIn.Click
		Try
			Dim f As New DanhSachTuyenDungReportForm
			ShowChildForm(f, Me, "", False, FormStartPosition.CenterScreen)
		Catch ex As Exception
			ShowNotification(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			LogManager.GetLogger(MethodBase.GetCurrentMethod()).Error(ex)
		End Try
	End Sub
End Class
