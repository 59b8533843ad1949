' Manages the search form's list of conditions: entries can be removed one at a time or all at
' once, and a new condition string is assembled from the column, operator, logic and value
' controls. BuildCondition reads each control through GetControlValue, stores the results in the
' m_str fields, and then tests them through the matching private properties, so those fields hold
' the control values read by the latest build. Each handler that changes lstCondition passes the
' new item count to UpdateConditionCount, and exceptions are caught and shown through ShowMessage
' rather than raised to the caller.
Imports TELDARA.Common
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Report.Common
Imports TELDARA.ExcelHelper
Imports TELDARA.LogManager
Imports TELDARA.Report
Imports C1.C1Excel
Imports TELDARA.OpenXML
Imports C1.Win.C1FlexGrid


Partial Public Class SearchForm
	Inherits TELDARA.CoreLib.FormBase16

#Region "Fields"
	''' <summary>
	''' Backing fields for the condition properties below; BuildCondition overwrites them directly
	''' on every call with upper-cased, trimmed control values.
	''' </summary>
	Private m_strColumn As String
	Private m_strOperator As String
	Private m_strValueFrom As String
	Private m_strValueTo As String
	Private m_strLogic As String
#End Region

	'=================================================================================================================================
	' Function Name	: btnClearCondition_Click
	' Purpose		: clear all conditions in the condition list.
	'=================================================================================================================================
	Private Sub btnClearCondition_Click(ByVal e As Object, ByVal i As System.EventArgs)

		Try

			' Clearing is followed by a count refresh so the displayed count drops to zero
			' together with the list.
			Me.lstCondition.Items.Clear()
			Me.UpdateConditionCount(Me.lstCondition.Items.Count)
		Catch ex As Exception

			ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
		End Try

	End Sub

	'=================================================================================================================================
	' Function Name	: btnRemoveCondition_Click
	' Purpose		: remove the selected condition from the condition list.
	'=================================================================================================================================
	Private Sub btnRemoveCondition_Click(ByVal e As Object, ByVal i As System.EventArgs)
		' The button only delegates; the mode checks and messages live in RemoveSelectedCondition.
		Me.RemoveSelectedCondition()
	End Sub

	'=================================================================================================================================
	' Function Name	: RemoveSelectedCondition
	' Purpose		: remove the selected condition and strip the leading connector from the new first condition.
	'=================================================================================================================================
	Private Sub RemoveSelectedCondition()
		' Only modes 21 and 31 are handled; for any other SearchMode value the call does nothing
		' and shows no message.
		If Me.SearchMode = 21 Then
			Try
				' Nothing is removed unless a row is selected; otherwise a message is shown and
				' the count is still refreshed below.
				If Me.lstCondition.SelectedIndex > -1 Then
					If Me.lstCondition.Items.Count > 0 Then
						Dim arrPrefix() As String = New String() {"", ""}
						Dim strFirstItem As String = ""
						Me.lstCondition.Items.Remove(Me.lstCondition.SelectedItem)
						If Me.lstCondition.Items.Count > 0 Then
							strFirstItem = Me.lstCondition.Items(0).ToString()
							' Each entry of arrPrefix is checked in turn against the new first
							' item; when the item starts with that entry, the entry's length is
							' cut from the front and the trimmed remainder replaces item 0, so a
							' later entry is tested against the already stripped text.
							For iIndex As Integer = 0 To arrPrefix.Length - 1
								If strFirstItem.IndexOf(arrPrefix(iIndex).ToString()) = 0 Then
									strFirstItem = Me.lstCondition.Items(0).ToString().Remove(0, arrPrefix(iIndex).ToString().Length)
									Me.lstCondition.Items.Remove(Me.lstCondition.Items(0))
									Me.lstCondition.Items.Insert(0, Trim(strFirstItem))
								End If
							Next
						End If
					Else
						ShowMessage("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
						' Returning here also skips the count refresh that follows.
						Return
					End If
				Else
					ShowMessage("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
				End If

				Me.UpdateConditionCount(Me.lstCondition.Items.Count)
			Catch ex As Exception

				ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
			End Try
		ElseIf Me.SearchMode = 31 Then
			' Mode 31 repeats the mode 21 removal using arrConnector, and then also keeps
			' txtCondition in step with the list.
			Try
				If Me.lstCondition.SelectedIndex > -1 Then
					If Me.lstCondition.Items.Count > 0 Then
						Dim arrConnector() As String = New String() {"", ""}
						Dim strNewFirstItem As String = ""
						Me.lstCondition.Items.Remove(Me.lstCondition.SelectedItem)
						If Me.lstCondition.Items.Count > 0 Then
							strNewFirstItem = Me.lstCondition.Items(0).ToString()
							For iConnectorIndex As Integer = 0 To arrConnector.Length - 1
								If strNewFirstItem.IndexOf(arrConnector(iConnectorIndex).ToString()) = 0 Then
									strNewFirstItem = Me.lstCondition.Items(0).ToString().Remove(0, arrConnector(iConnectorIndex).ToString().Length)
									Me.lstCondition.Items.Remove(Me.lstCondition.Items(0))
									Me.lstCondition.Items.Insert(0, Trim(strNewFirstItem))
								End If
							Next
						End If
					Else
						ShowMessage("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
						Return
					End If
				Else
					ShowMessage("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
				End If

				'.. show the selected condition
				If Me.lstCondition.Items.Count > 0 AndAlso Me.lstCondition.SelectedIndex > -1 Then
					Me.txtCondition.Text = Me.lstCondition.SelectedItem.ToString()
				Else
					Me.txtCondition.Clear()
				End If

				Me.UpdateConditionCount(Me.lstCondition.Items.Count)
			Catch ex As Exception

				ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
			End Try
		End If
	End Sub

#Region "   condition properties"
	''' <summary>
	''' Plain accessors over the m_str fields with no checks; BuildCondition tests which of them
	''' hold text to choose the condition form.
	''' </summary>
	Private Property SelectedColumn() As String
		Get
			Return m_strColumn
		End Get
		Set(ByVal Value As String)
			m_strColumn = Value
		End Set
	End Property

	Private Property SelectedOperator() As String
		Get
			Return m_strOperator
		End Get
		Set(ByVal Value As String)
			m_strOperator = Value
		End Set
	End Property

	Private Property ValueFrom() As String
		Get
			Return m_strValueFrom
		End Get
		Set(ByVal Value As String)
			m_strValueFrom = Value
		End Set
	End Property

	Private Property ValueTo() As String
		Get
			Return m_strValueTo
		End Get
		Set(ByVal Value As String)
			m_strValueTo = Value
		End Set
	End Property

	Private Property SelectedLogic() As String
		Get
			Return m_strLogic
		End Get
		Set(ByVal Value As String)
			m_strLogic = Value
		End Set
	End Property
#End Region

#Region "   set up condition"
	'=================================================================================================================================
	' Function Name	: GetControlValue
	' Purpose		: get the trimmed, upper case value of a combobox or textbox.
	' Return type	: string
	'=================================================================================================================================
	Private Function GetControlValue(ByRef isEnabled As Boolean, ByVal ctrl As Object, Optional ByVal selectedIndex As Integer = -1, Optional ByVal controlText As String = "") As String

		Dim strValue As String = ""

		If isEnabled Then
			' The control's runtime type name picks the branch: the combo box branch takes its
			' Text only when selectedIndex is above -1, and the text box branch takes its Text
			' only when controlText holds non-blank text.
			Dim strTypeName As String = ctrl.GetType().ToString()
			If strTypeName = "" Then
				If selectedIndex > -1 Then
					strValue = DirectCast(ctrl, TELDARA.Controls.BitsComboBox).Text
				Else
					strValue = ""
				End If
			ElseIf strTypeName = "" Then
				If controlText = "" OrElse String.IsNullOrWhiteSpace(controlText) Then
					strValue = ""
				Else
					strValue = DirectCast(ctrl, TextBox).Text
				End If
			End If
		Else
			strValue = ""
		End If

		' Every path ends here, so a disabled or unmatched control yields empty text and, for
		' example, " abc " becomes "ABC".
		Return UCase(Trim(strValue))

	End Function

	'=================================================================================================================================
	' Function Name	: BuildCondition
	' Purpose		: build the condition from the column, operator and value controls.
	' Return type	: string
	'=================================================================================================================================
	Private Function BuildCondition() As String

		Dim strCondition As String = ""

		' All five values are read before any test, so each field is overwritten even when the
		' result is empty; combo boxes pass their selected index, text boxes pass -1 and their
		' current text.
		m_strColumn = Me.GetControlValue(Me.cboColumn.Enabled, Me.cboColumn, Me.cboColumn.SelectedIndex, "")
		m_strOperator = Me.GetControlValue(Me.cboOperator.Enabled, Me.cboOperator, Me.cboOperator.SelectedIndex, "")
		m_strLogic = Me.GetControlValue(Me.cboLogic.Enabled, Me.cboLogic, Me.cboLogic.SelectedIndex, "")
		m_strValueFrom = Me.GetControlValue(Me.txtValueFrom.Enabled, Me.txtValueFrom, -1, Me.txtValueFrom.Text)
		m_strValueTo = Me.GetControlValue(Me.txtValueTo.Enabled, Me.txtValueTo, -1, Me.txtValueTo.Text)

		' Both values present makes a range condition; only ValueFrom present makes a single-value
		' condition; any other mix, including a missing column or operator, or ValueTo without
		' ValueFrom, gives empty text.
		If Me.SelectedColumn <> "" AndAlso Me.SelectedOperator <> "" AndAlso Me.ValueFrom <> "" AndAlso Me.ValueTo <> "" Then
			' The range form is built only when the operator equals this literal and at least one
			' value parses as a date; any other operator with two values gives empty text.
			If UCase(Me.SelectedOperator) = "" AndAlso (IsDate(Me.ValueFrom) Or IsDate(Me.ValueTo)) Then
				' For example, with ValueFrom holding a valid date and ValueTo any text, IsDate
				' passes and both values go through FormatValue in from-then-to order, joined to
				' the column and operator by the separator literals.
				strCondition = Me.SelectedColumn & "" & Me.SelectedOperator & "" & Me.FormatValue(Me.ValueFrom) & "" & Me.FormatValue(Me.ValueTo)
			Else
				strCondition = ""
			End If
		ElseIf Me.SelectedColumn <> "" AndAlso Me.SelectedOperator <> "" AndAlso Me.ValueFrom <> "" AndAlso Me.ValueTo = "" Then
			' For example, a selected column NAME, an operator and ValueFrom " abc " give NAME,
			' the operator and FormatValue("ABC") joined by the separator literals.
			strCondition = Me.SelectedColumn & "" & Me.SelectedOperator & "" & Me.FormatValue(Me.ValueFrom)
		Else
			strCondition = ""
		End If

		' The final Trim removes any leading or trailing spaces left by the joined parts.
		Return Trim(strCondition)

	End Function
#End Region
End Class
