' Drives a salary report group form. Selecting a tree node loads that group's template rows into a
' grid and adds a Checked column, and the delete and copy buttons act on the ticked rows.
' _Active_Groups, _Active_Row and dt_Templates are set by the tree selection and read by the
' button handlers, so a node must be selected before deleting or copying. Two string helpers
' rewrite the text between a start marker and an end marker, either replacing it whole or swapping
' chosen characters inside it.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid

Partial Public Class frmHRM_ReportGroup_Salary
	Inherits FormBase16

	Private _Active_Groups As bit9ReportGroups
	Private m_Templates As bit9ReportMain
	''' <summary>
	''' Template rows of the selected group, bound to grdData and shared with the delete and copy
	''' handlers.
	''' </summary>
	Private dt_Templates As DataTable
	Private _Active_Row As DataRow

#Region "Menu Events"

	Private Sub trvData_AfterSelect(ByVal e As Object, ByVal i As TreeViewEventArgs)
		Dim colName As DataColumn
		If i.Node Is Nothing Then Exit Sub
		'== Check if Data Source is collected 
		If CType(i.Node, TreeNodeEx).Node_ExtendedProperty Is Nothing Then Exit Sub
		'=== Passed, collected data source from click node
		_Active_Groups.LoadFromRow(CType(i.Node, TreeNodeEx).Node_ExtendedProperty)
		_Active_Row = CType(CType(i.Node, TreeNodeEx).Node_ExtendedProperty, DataRow)

		dt_Templates = m_Templates.LoadGroupReport(_Active_Groups.tml_ID)
		' Create boolean column Checked to mark rows
		If dt_Templates.Columns.Contains("Checked") = False Then
			colName = New DataColumn("Checked", GetType(Boolean))
			colName.DefaultValue = False
			' Columns will be create and add to DataTable
			dt_Templates.Columns.Add(colName)
		End If
		'Load Flex with data source
		grdData.DataSource = dt_Templates
		grdData.AutoSizeGrid(Nothing, AutoSizeModeEnum.AllCells)
		grdData.Enabled = True
		LoadGroupDetail(_Active_Groups)
	End Sub

	Private Sub cmdDeleteData_Click(ByVal e As Object, ByVal i As EventArgs)
		Dim aRow As Integer
		If dt_Templates.Rows.Count = 0 Then Exit Sub
		If MessageBoxEx.Show("Delete the checked rows?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
		' Rows are walked from last to first so that RemoveItem does not shift the indices of rows
		' still to be checked.
		aRow = grdData.Rows.Count - 1
		While aRow >= 0
			If grdData.GetCellCheck(aRow, grdData.Cols("Checked").Index) = CheckEnum.Checked Then
				' The stored template is deleted by its ID before its grid row is removed.
				m_Templates.Delete(CInt(grdData(aRow, "ID")))
				grdData.RemoveItem(aRow)
			End If
			aRow = aRow - 1
		End While
		' Commits the pending changes in dt_Templates once all checked rows have been handled.
		dt_Templates.AcceptChanges()
	End Sub

	Private Sub cmdCopy_Click(ByVal e As Object, ByVal i As EventArgs)
		Dim aRow As Integer
		Dim drList As DataRow
		If dt_Templates.Rows.Count = 0 Then Exit Sub
		If MessageBoxEx.Show("Copy the checked rows?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
		' The row count is read once before the loop, so copies appended to the table are not
		' visited again.
		aRow = grdData.Rows.Count - 1
		While aRow >= 0
			If grdData.GetCellCheck(aRow, grdData.Cols("Checked").Index) = CheckEnum.Checked Then
				drList = dt_Templates.NewRow()
				' Each copy takes the current user's name as tml_Account and keeps the source
				' row's ID and other listed fields.
				drList("tml_Account") = Me.UserInfo.UserName
				'Join Data
				drList("ID") = grdData(aRow, "ID")
				drList("KRy") = grdData(aRow, "KRy")
				drList("KRow") = grdData(aRow, "KRow")
				drList("KCol") = grdData(aRow, "KCol")
				drList("KCod") = grdData(aRow, "KCod")
				drList("Sht_ID") = grdData(aRow, "Sht_ID")
				drList("Rpr_ID") = grdData(aRow, "Rpr_ID")
				drList("Pst_ID") = grdData(aRow, "Pst_ID")
				drList("tml_GrpId") = grdData(aRow, "tml_GrpId")
				drList("Obj_ID") = grdData(aRow, "Obj_ID")
				drList("tml_Active") = grdData(aRow, "tml_Active")
				dt_Templates.Rows.Add(drList)
			End If
			aRow = aRow - 1
		End While
	End Sub

	Private Sub ShowGroupName(ByVal e As Object, ByVal i As EventArgs)
		' The group name is copied only when ActionMode is 31 or 21; in other modes both text
		' boxes keep their text.
		If Me.ActionMode = 31 Or Me.ActionMode = 21 Then
			txtGroupName.Text = _Active_Groups.tml_GrpName
			txtReportTitle.Text = _Active_Groups.tml_GrpName
		End If
	End Sub

#End Region

#Region "Methods for Functions"

	''' <summary>
	''' Returns empty input unchanged; otherwise it searches for sections opened by _StartNode and
	''' closed by a later _EndNode and replaces each section found with _NodeNewValue between the
	''' same markers.
	''' </summary>
	Public Function ReplaceNodeValues(ByVal InputString As String, ByVal _StartNode As String, ByVal _EndNode As String, ByVal _NodeNewValue As String) As String
		Dim iStart As Integer
		Dim iEnd As Integer
		Dim sValue As String
		If InputString <> "" Then
			iStart = InStr(InputString, _StartNode, CompareMethod.Binary)
			iEnd = InStr(InputString, _EndNode, CompareMethod.Binary)
			sValue = ""
			' The loop stops when no start marker remains or the next end marker does not come
			' after it.
			While iStart > 0 And Not (iStart = iEnd) And iStart < iEnd
				' InStr positions are 1-based, hence the minus one when the position is passed to
				' the 0-based Substring.
				sValue = InputString.Substring(iStart + Len(_StartNode) - 1, iEnd - iStart - Len(_EndNode) + 1)
				sValue = _StartNode & sValue & _EndNode
				' String.Replace swaps every occurrence of that marked section, not only the one
				' at iStart.
				InputString = InputString.Replace(sValue, _StartNode & _NodeNewValue & _EndNode)
				' The next search starts after the replaced section, measured in the new
				' string.
				iStart = InStr(iStart + Len(_StartNode) + Len(_NodeNewValue) + Len(_EndNode), InputString, _StartNode, CompareMethod.Binary)
				' The end marker is searched after the new start, so an end marker from an earlier
				' section is not paired with it.
				iEnd = InStr(iStart + 1, InputString, _EndNode, CompareMethod.Binary)
			End While
			Return InputString
		Else
			Return InputString
		End If
	End Function

	''' <summary>
	''' Inside each marked section, Val1 is replaced by reVal1 and Val2 by reVal2, while text
	''' outside the markers is left as it is.
	''' </summary>
	Public Function ReplaceNodeCharInRecordSource(ByVal InputString As String, ByVal _StartNode As String, ByVal _EndNode As String, Optional ByVal Val1 As Char = Nothing, Optional ByVal Val2 As Char = Nothing, Optional ByVal reVal1 As String = "", Optional ByVal reVal2 As String = "") As String
		Dim iStart As Integer
		Dim iEnd As Integer
		Dim sValue As String
		Dim sNode As String
		Dim iPos1 As Integer
		Dim iPos2 As Integer
		If InputString <> "" Then
			iStart = InStr(InputString, _StartNode, CompareMethod.Binary)
			iEnd = InStr(InputString, _EndNode, CompareMethod.Binary)
			sValue = ""
			sNode = ""
			While iStart > 0 And Not (iStart = iEnd) And iStart < iEnd
				sNode = InputString.Substring(iStart + Len(_StartNode) - 1, iEnd - iStart - Len(_EndNode) + 1)
				iPos1 = InStr(sNode, CStr(Val1), CompareMethod.Binary)
				iPos2 = InStr(sNode, CStr(Val2), CompareMethod.Binary)
				' The If/ElseIf handles a section holding only one of the two characters; the
				' block below redoes the replacement when both are present.
				If iPos1 <> 0 Then
					sValue = sNode.Replace(CStr(Val1), reVal1)
				ElseIf iPos2 <> 0 Then
					sValue = sNode.Replace(CStr(Val2), reVal2)
				Else
					sValue = sNode
				End If
				If iPos1 <> 0 And iPos2 <> 0 Then
					sValue = sNode.Replace(CStr(Val1), reVal1)
					sValue = sValue.Replace(CStr(Val2), reVal2)
				End If
				sValue = _StartNode & sValue & _EndNode
				InputString = InputString.Replace(_StartNode & sNode & _EndNode, sValue)
				' Searching resumes past the rewritten section, measured by the length of sValue
				' including its markers.
				iStart = InStr(iStart + Len(sValue), InputString, _StartNode, CompareMethod.Binary)
				iEnd = InStr(iStart + 1, InputString, _EndNode, CompareMethod.Binary)
			End While
			Return InputString
		Else
			Return InputString
		End If
	End Function

#End Region

End Class
