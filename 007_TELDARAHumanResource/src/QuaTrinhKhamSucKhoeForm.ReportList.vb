' Assembles the two tables that feed the form's report list when the form is first shown.
' QueryList takes the tree view's and the corporation combo's data tables plus the selected node's
' row and builds a single-row "ThongTin" table for the current m_ID_DT and m_ID_DV. GetListTitle
' copies the STT, TIEU_DE and GHI_CHU columns of dtAll into a "TieuDe" table. The Shown handler
' passes both tables, with fixed text keys, to GetList.
Imports System.Data.SqlClient
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports System.Drawing.Printing
Imports TELDARA.ExcelHelper
Imports C1.C1Excel

Partial Public Class QuaTrinhKhamSucKhoeForm
	Inherits FormBase16

#Region "Khai bao bien cuc bo"

	''' <summary>
	''' Source rows for GetListTitle; if it is still Nothing or empty when the form is shown, no
	''' title table is built.
	''' </summary>
	Dim dtAll As DataTable

#End Region

#Region "Khai bao ham"

	''' <summary>
	''' Returns Nothing when any argument is Nothing or either table has no rows; otherwise returns
	''' the four-column table, which gets its one row only when m_ID_DT is nonzero.
	''' </summary>
	Private Function QueryList(dtDT As DataTable, dtDV As DataTable, drBP As DataRow) As DataTable
		Dim dtResult As DataTable
		If dtDT Is Nothing Or dtDV Is Nothing Or drBP Is Nothing Then
			dtResult = Nothing
		ElseIf dtDT.Rows.Count <= 0 Or dtDV.Rows.Count <= 0 Then
			dtResult = Nothing
		Else
			Dim dtInfo As New DataTable("ThongTin")
			Dim colTenDT As New DataColumn("TEN_DT", GetType(String))
			colTenDT.Caption = "Ten DT"
			Dim colMaDT As New DataColumn("MA_DT", GetType(Object))
			colMaDT.Caption = "Ma DT"
			Dim colTenDV As New DataColumn("TEN_DV", GetType(String))
			colTenDV.Caption = "Ten DV"
			Dim colTenBP As New DataColumn("TEN_BP", GetType(String))
			colTenBP.Caption = "Ten BP"
			dtInfo.Columns.AddRange(New DataColumn() {colTenDT, colMaDT, colTenDV, colTenBP})

			Dim keyDT As DataColumn() = New DataColumn() {dtDT.Columns("ID_DT")}
			Dim keyDV As DataColumn() = New DataColumn() {dtDV.Columns("ID_DV")}
			' This sets the primary key on the caller's own tables, which Rows.Find needs; it
			' throws if an ID column holds duplicate values.
			dtDT.PrimaryKey = keyDT
			dtDV.PrimaryKey = keyDV

			If m_ID_DT <> 0 Then
				' Find returns Nothing when no row matches; the cells that row would fill are
				' then left DBNull.
				Dim drDT As DataRow = dtDT.Rows.Find(m_ID_DT)
				Dim drDV As DataRow = dtDV.Rows.Find(m_ID_DV)
				Dim drInfo As DataRow = dtInfo.NewRow()
				' An empty string is stored as DBNull, so TEN_DT "" and a missing row give the
				' same cell. If() short-circuits, so a Nothing row is never indexed.
				drInfo("TEN_DT") = If(drDT IsNot Nothing AndAlso Not IsDBNull(drDT("TEN_DT")) AndAlso drDT("TEN_DT") <> "", drDT("TEN_DT"), DBNull.Value)
				drInfo("MA_DT") = If(drDT IsNot Nothing AndAlso Not IsDBNull(drDT("MA_DT")), drDT("MA_DT"), DBNull.Value)
				drInfo("TEN_DV") = If(drDV IsNot Nothing AndAlso Not IsDBNull(drDV("TEN_DV")) AndAlso drDV("TEN_DV") <> "", drDV("TEN_DV"), DBNull.Value)
				' drBP needs no Nothing check here because the first branch already returned for
				' it.
				drInfo("TEN_BP") = IIf(Not IsDBNull(drBP("TEN_BP")) AndAlso drBP("TEN_BP") <> "", drBP("TEN_BP"), DBNull.Value)
				dtInfo.Rows.Add(drInfo)
			End If
			dtResult = dtInfo
		End If
		Return dtResult
	End Function

	''' <summary>
	''' Builds one title row per source row, turning empty TIEU_DE or GHI_CHU into DBNull, and
	''' returns Nothing for a null or empty source.
	''' </summary>
	Private Function GetListTitle(dtSource As DataTable) As DataTable
		Dim dtResult As DataTable
		If dtSource Is Nothing Then
			dtResult = Nothing
		ElseIf dtSource.Rows.Count > 0 Then
			Dim dtTitle As New DataTable("TieuDe")
			Dim colSTT As New DataColumn("STT", GetType(Object))
			colSTT.Caption = "STT"
			Dim colTieuDe As New DataColumn("TIEU_DE", GetType(String))
			colTieuDe.Caption = "Tieu de"
			Dim colGhiChu As New DataColumn("GHI_CHU", GetType(String))
			colGhiChu.Caption = "Ghi chu"
			dtTitle.Columns.AddRange(New DataColumn() {colSTT, colTieuDe, colGhiChu})
			For Each dr As DataRow In dtSource.Rows
				Dim drTitle As DataRow = dtTitle.NewRow()
				drTitle("STT") = IIf(Not IsDBNull(dr("STT")), dr("STT"), DBNull.Value)
				drTitle("TIEU_DE") = IIf(Not IsDBNull(dr("TIEU_DE")) AndAlso dr("TIEU_DE") <> "", dr("TIEU_DE"), DBNull.Value)
				drTitle("GHI_CHU") = IIf(Not IsDBNull(dr("GHI_CHU")) AndAlso dr("GHI_CHU") <> "", dr("GHI_CHU"), DBNull.Value)
				dtTitle.Rows.Add(drTitle)
			Next
			dtResult = dtTitle
		Else
			dtResult = Nothing
		End If
		Return dtResult
	End Function

	''' <summary>
	''' Treats a Nothing table as having zero columns.
	''' </summary>
	Private Function GetColumnCount(dt As DataTable) As Integer
		Dim count As Integer
		If dt IsNot Nothing Then
			count = dt.Columns.Count
		Else
			count = 0
		End If
		Return count
	End Function

	''' <summary>
	''' Treats a Nothing table as having zero rows.
	''' </summary>
	Private Function GetRowCount(dt As DataTable) As Integer
		Dim count As Integer
		If dt IsNot Nothing Then
			count = dt.Rows.Count
		Else
			count = 0
		End If
		Return count
	End Function

#End Region

#Region "Khai bao su kien"

#Region "Form"
	'Xu ly form
	Private Sub QuaTrinhKhamSucKhoeForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
		Try
			' A tree view with no selected node throws here, and the Catch below handles it.
			GetList(QueryList(CType(TreeViewMaDonVi.DataSource, DataTable), CType(cboCorporationID.DataSource, DataTable), CType(TreeViewMaDonVi.SelectedNode.Tag, DataRow)), GetListTitle(dtAll), "", "", GetListText, "HuyenCongTac.khamSucKhoe", "HuyenCongTac.ngayKhamSucKhoe",
			 "")
		Catch ex As Exception
			' The exception is recorded first, then its message is shown to the user.
			HandleException(ex)
			ShowMessageBoxError(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
	End Sub
#End Region

#End Region

End Class
