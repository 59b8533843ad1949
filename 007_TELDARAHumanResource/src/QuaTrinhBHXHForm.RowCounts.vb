' Declares the form's toolbar buttons and grids as event-bound fields and adds two helpers that
' count a DataTable's rows, treating a missing table as empty.
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class QuaTrinhBHXHForm
	Inherits FormBase16

	''' <summary>
	''' WithEvents lets handlers in this class attach to these controls' events through Handles
	''' clauses.
	''' </summary>
	Public WithEvents btnPrint As ToolStripButton
	Public WithEvents btnAdd As ToolStripButton
	Public WithEvents btnEdit As ToolStripButton
	Public WithEvents btnDelete As ToolStripButton
	Public WithEvents btnCancel As ToolStripButton
	Public WithEvents btnSave As ToolStripButton
	Public WithEvents btnClose As ToolStripButton
	Public WithEvents ToolStrip As ToolStrip
	Public WithEvents btnHelp As ToolStripButton
	Public WithEvents btnOption As ToolStripButton
	Public WithEvents btnRefresh As ToolStripButton
	Private WithEvents c1gDanhSach As TELDARA.Controls.GridControl
	Private WithEvents grvQuaTrinhBHXH As TELDARA.Controls.GridControl

	Private Function GetRowCount(ByVal table As DataTable) As Integer
		Dim count As Integer
		' A Nothing table gives 0 instead of throwing.
		If table IsNot Nothing Then
			count = table.Rows.Count
		Else
			count = 0
		End If
		Return count
	End Function

	Private Function GetTableRowCount(ByVal table As DataTable) As Integer
		Dim count As Integer
		' Same rule as GetRowCount: Nothing gives 0, and a table with 5 rows gives 5.
		If table IsNot Nothing Then
			count = table.Rows.Count
		Else
			count = 0
		End If
		Return count
	End Function

End Class
