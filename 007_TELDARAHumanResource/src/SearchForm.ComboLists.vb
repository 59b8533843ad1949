' Fills combo boxes on the search form from database tables and reloads the form after an insert
' through a second form. LoadCbo and LoadCbo1 each build a SELECT over a whole table, optionally
' filtered on one integer column, fetch it with getDataTable and bind it to the given combo box
' with nothing selected. LoadCbo shows two columns sorted by the display column, while LoadCbo1
' shows one column in row order.
Imports C1.Win.C1Command
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.OpenXML.DocumentFormat.OpenXml.Office.CustomUI

Partial Public Class SearchForm
	Inherits TELDARA.CoreLib.FormBase16

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshCombox()
    End Sub
	''' <summary>
	''' The child form gets this form as its parent before DoInsertN runs, and LoadData then
	''' re-reads this form's data.
	''' </summary>
	Private Sub mnuInsertN_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim frm As New Form2
		frm.frmParent = Me
		frm.DoInsertN()
		LoadData()
	End Sub

#Region "Load dropdownlist. - LoadCbo, LoadCbo1"
	Public Sub LoadCbo(ByVal cboName As TELDARA.Controls.BitsComboBox, _
				ByVal tableName As String, _
				ByVal strID As String, _
				ByVal strDisplayMember As String, _
				ByVal strName As String, _
				Optional ByVal strFilterName As String = "", _
				Optional ByVal intFilterID As Integer = -1)
		Dim dtb As DataTable
		'-----
		Dim sSQL As String = ""

		Try
			' The filter applies only with a column name and an ID of zero or more, so intFilterID
			' 0 gives "WHERE col = 0", while the default -1 loads every row.
			If strFilterName <> "" AndAlso intFilterID > -1 Then
				sSQL = "SELECT * FROM " & tableName & " WHERE " & strFilterName & " = " & CStr(intFilterID)
			Else
				sSQL = "SELECT * FROM " & tableName
			End If

			dtb = getDataTable(sSQL, False)
            If dtb.Rows.Count > 0 Then         '+ Do du lieu
                cboName.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
                ' Appending "" turns a Nothing column name into an empty string.
                cboName.AddColumns(New String() {strDisplayMember & "", strName & ""})
                cboName.DisplayMember = strDisplayMember
                cboName.ValueMember = strID
                ' Binding the sorted DefaultView instead of the table orders the list by the
                ' display column.
                dtb.DefaultView.Sort = strDisplayMember
                cboName.DataSource = dtb.DefaultView
            Else                        '+ Khong co mau tin nao
                cboName.DataSource = Nothing
			End If

            ' Every successful load ends with a blank box, even when no rows came back, but an
            ' exception skips this step.
            cboName.SelectedIndex = -1

        Catch ex As Exception
			DisplayMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
			mdlSystemVariables.ProcessError(ex)
		End Try
	End Sub
	Public Sub LoadCbo1(ByVal cboName As TELDARA.Controls.BitsComboBox, _
			   ByVal tableName As String, _
			   ByVal strID As String, _
			   ByVal strDisplayMember As String, _
			   Optional ByVal strFilterName As String = "", _
			   Optional ByVal intFilterID As Integer = -1)
		Dim dtb As DataTable
		'-----
		Dim sSQL As String = ""
		Try
			If strFilterName <> "" AndAlso intFilterID > -1 Then
				sSQL = "SELECT * FROM " & tableName & " WHERE " & strFilterName & " = " & CStr(intFilterID)
			Else
				sSQL = "SELECT * FROM " & tableName
			End If

			dtb = getDataTable(sSQL, False)

			If dtb.Rows.Count > 0 Then
				cboName.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
				cboName.AddColumns(New String() {strDisplayMember})
				cboName.DisplayMember = strDisplayMember
				cboName.ValueMember = strID
				cboName.DataSource = dtb
			Else
				cboName.DataSource = Nothing
			End If

			cboName.SelectedIndex = -1
		Catch ex As Exception
			' Unlike LoadCbo, this only shows the message and does not pass the exception to
			' ProcessError.
			DisplayMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
		End Try
	End Sub
#End Region 'Load dropdownlist.

End Class
