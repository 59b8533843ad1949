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
	Private fyAdxAbcOOJ As Boolean
	Private Lf1dxmDNait, Yj9dxnsOn5q As DataView
#End Region

	Private Sub AddTrangThai()
		' Re-entry guard: cleared while the lists are rebuilt and set back only at the end of a
		' run that did not throw.
		If Not fyAdxAbcOOJ Then Exit Sub
		Try
			Dim DS As DataTable
			Dim FilterString As String = ""
			Dim mod_refreshListDoiTuong As Boolean = False
			fyAdxAbcOOJ = False

			If Me.grdDanhSach.DataSource IsNot Nothing Then
				' Collects the IDs already in the grid and in the removed pool into one filter for
				' the choices query.
				FilterString = Lf1dxmDNait.ToTable.GetListValue("DanhSachID", "")
			End If
			If Yj9dxnsOn5q.Count > 0 Then
				If FilterString <> "" Then
					FilterString = FilterString & " OR DanhSachID=" & Yj9dxnsOn5q.ToTable.GetListValue("DanhSachID", "")
				Else
					FilterString = Yj9dxnsOn5q.ToTable.GetListValue("DanhSachID", "")
				End If
			End If

			If Me.isIndividualGroup Then
				DS = HRM_DSTrangThai.AddDS_TrangThai(m_ID_BP, FilterString)
			Else
				DS = HRM_DSTrangThai.Include(FilterString)
			End If
			' Removed entries are merged into the choices so they can be picked again.
			DS.Merge(Yj9dxnsOn5q.Table)

			Dim SelectCheckedListClass1 As New SelectCheckedListClass
			SelectCheckedListClass1.SelectCheckedList(DS.DefaultView, "TenDSo", "DanhSachID")

			If SelectCheckedListClass1.DialogResult = Windows.Forms.DialogResult.OK Then
				Me.grdDanhSach.FinishEditing()
				If SelectCheckedListClass1.SelectedValueMember IsNot Nothing Then
					Lf1dxmDNait.AllowNew = True
					For Each dr As DataRowView In SelectCheckedListClass1.SelectedValueMember
						With Lf1dxmDNait.AddNew
							.BeginEdit()
							.Item("DanhSachID") = dr("DanhSachID")
							.Item("Ma_DSTrangThai") = dr("Ma_DSTrangThai")
							.Item("SortMa_DSTrangThai") = dr("SortMa_DSTrangThai")
							.Item("TenDSo") = dr("TenDSo")
							' New grid rows always start unchecked.
							.Item("IsChecked") = False
							.EndEdit()
						End With
					Next
					mod_refreshListDoiTuong = True

					' The grid is rebound to a fresh copy of the table rather than to the view
					' that was just edited.
					Lf1dxmDNait = Lf1dxmDNait.Table.Copy.DefaultView
					If Me.TabNhomTuyenDung IsNot Nothing AndAlso Me.TabNhomTuyenDung IsNot Nothing Then
						Me.TabNhomTuyenDung.doReLoadData = True
					End If
				End If
				Lf1dxmDNait.AllowNew = False
			End If
			' Anything just added back to the grid is taken out of the pool, so each DanhSachID
			' sits in only one of the two lists.
			If (mod_refreshListDoiTuong) AndAlso Yj9dxnsOn5q.Count > 0 Then
				For Each dr As DataRowView In Lf1dxmDNait
					Dim existInDoiTuong As Boolean = False

					For Each dr2 As DataRowView In Yj9dxnsOn5q
						If dr("DanhSachID") = dr2("DanhSachID") Then
							existInDoiTuong = True
						End If
					Next
					If existInDoiTuong Then
						Yj9dxnsOn5q.AllowDelete = True
						Yj9dxnsOn5q.AllowEdit = True
						' DataView.Find needs the sort on DanhSachID set first. The match found
						' above means Find does not return -1 here.
						Yj9dxnsOn5q.Sort = "DanhSachID"
						Dim DRV_index As Integer = Yj9dxnsOn5q.Find(dr("DanhSachID"))
						Yj9dxnsOn5q(DRV_index).Delete()
						Yj9dxnsOn5q.AllowDelete = False
						Yj9dxnsOn5q.AllowEdit = False
					End If
					' The pool view is replaced after each row, so later lookups use the new copy.
					Yj9dxnsOn5q = Yj9dxnsOn5q.Table.Copy.DefaultView
					existInDoiTuong = False
				Next
			End If
			Me.grdDanhSach.DataSource = Lf1dxmDNait

			Me.grdDanhSach.SetData(Nothing, AutoSizeModeEnum.AllCells)
			Me.setDataMapDefault()
			fyAdxAbcOOJ = True
		Catch ex As Exception
			ShowNotification(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			LogManager.GetLogger(MethodBase.GetCurrentMethod()).Error(ex)
		End Try
	End Sub


	Private Sub DeleteTrangThai()
		Try
			If Not fyAdxAbcOOJ Then Exit Sub
			' Warns and stops when the grid is empty.
			If Lf1dxmDNait.Count <= 0 Then
				ShowNotification("Ch" & ChrW(432) & "a c" & ChrW(243) & " d" & ChrW(7919) & " li" & ChrW(7879) & "u " & vbCrLf & "Vui l" & ChrW(242) & "ng th" & ChrW(7917) & " l" & ChrW(7841) & "i!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
				Exit Sub

			End If
			' Warns and stops when no row is checked.
			If Not CheckTrangThaiExist(Lf1dxmDNait, "IsChecked") Then
				ShowNotification("B" & ChrW(7841) & "n ch" & ChrW(432) & "a ch" & ChrW(7885) & "n tr" & ChrW(7841) & "ng th" & ChrW(7901) & "i " & vbCrLf & "Vui l" & ChrW(242) & "ng th" & ChrW(7917) & " l" & ChrW(7841) & "i!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
				Exit Sub
			End If
			fyAdxAbcOOJ = False
			Dim tmpDV As DataView = Lf1dxmDNait.Table.Copy.DefaultView
			' Keeps the grid's columns but none of its rows. This collects only the checked
			' entries.
			tmpDV.Table.Clear()
			tmpDV.AllowNew = True
			For Each dr As DataRowView In Lf1dxmDNait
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

			' Checked entries whose DanhSachID is already in the pool are skipped, so the pool
			' holds no duplicates.
			If Yj9dxnsOn5q.Count > 0 Then
				Dim mod_OK As Boolean = False
				For Each dr As DataRowView In tmpDV
					For Each dr2 As DataRowView In Yj9dxnsOn5q
						If dr.Item("DanhSachID") = dr2.Item("DanhSachID") Then
							mod_OK = True
						End If
					Next
					If Not mod_OK Then
						Yj9dxnsOn5q.AllowNew = True
						With Yj9dxnsOn5q.AddNew
							.BeginEdit()
							.Item("DanhSachID") = dr.Item("DanhSachID")
							.Item("Ma_DSTrangThai") = dr.Item("Ma_DSTrangThai")
							.Item("SortMa_DSTrangThai") = dr.Item("SortMa_DSTrangThai")
							.Item("TenDSo") = dr.Item("TenDSo")
							.Item("IsChecked") = False
							.EndEdit()
						End With
						Yj9dxnsOn5q.AllowNew = False
					End If
					Yj9dxnsOn5q = Yj9dxnsOn5q.Table.Copy.DefaultView
					mod_OK = False
				Next
			Else
				' With an empty pool, there is nothing to compare against, so every checked entry
				' is added.
				Yj9dxnsOn5q.AllowNew = True
				For Each dr As DataRowView In tmpDV
					With Yj9dxnsOn5q.AddNew
						.BeginEdit()
						.Item("DanhSachID") = dr.Item("DanhSachID")
						.Item("Ma_DSTrangThai") = dr.Item("Ma_DSTrangThai")
						.Item("SortMa_DSTrangThai") = dr.Item("SortMa_DSTrangThai")
						.Item("TenDSo") = dr.Item("TenDSo")
						.Item("IsChecked") = False
						.EndEdit()
					End With
					Yj9dxnsOn5q = Yj9dxnsOn5q.Table.Copy.DefaultView
				Next
				Yj9dxnsOn5q.AllowNew = False
			End If

			' Removes from the grid every ID that is now in the pool. This is what takes the
			' checked rows out of the grid.
			For Each dr As DataRowView In Yj9dxnsOn5q
				Dim existInDanhSach As Boolean = False
				For Each dr2 As DataRowView In Lf1dxmDNait
					If dr("DanhSachID") = dr2("DanhSachID") Then
						existInDanhSach = True
					End If
				Next
				If existInDanhSach Then
					Lf1dxmDNait.AllowDelete = True
					Lf1dxmDNait.AllowEdit = True
					Lf1dxmDNait.Sort = "DanhSachID"
					Dim DRV_index As Integer = Lf1dxmDNait.Find(dr("DanhSachID"))
					Lf1dxmDNait(DRV_index).Delete()
					Lf1dxmDNait.AllowDelete = False
					Lf1dxmDNait.AllowEdit = False
				End If
				Lf1dxmDNait = Lf1dxmDNait.Table.Copy.DefaultView
				existInDanhSach = False
			Next

			Me.grdDanhSach.DataSource = Lf1dxmDNait

			Me.grdDanhSach.SetData(Nothing, AutoSizeModeEnum.AllCells)
			Me.setDataMapDefault()
			fyAdxAbcOOJ = True
		Catch ex As Exception
			ShowNotification(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			LogManager.GetLogger(MethodBase.GetCurrentMethod()).Error(ex)
		End Try
	End Sub

	''' <summary>
	''' Returns True if any row has the column set. Returns False for a Nothing view or one with no
	''' rows.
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

	Private Sub mnuReportDanhSachTuyenDung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIn.Click
		Try
			Dim f As New DanhSachTuyenDungReportForm
			' Opens the recruitment list report as a child of this form, centered on screen.
			ShowChildForm(f, Me, "", False, FormStartPosition.CenterScreen)
		Catch ex As Exception
			ShowNotification(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			LogManager.GetLogger(MethodBase.GetCurrentMethod()).Error(ex)
		End Try
	End Sub
End Class
