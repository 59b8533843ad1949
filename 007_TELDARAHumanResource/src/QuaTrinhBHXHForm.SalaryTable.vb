Partial Public Class QuaTrinhBHXHForm
	Inherits TELDARA.CoreLib.FormBase16

#Region " Programming "

#Region " Form Variables "

#End Region

#Region " Form Methods "

	''' <summary>
	''' Builds social-insurance salary data for the form from the record identified by m_ID_DT.
	''' ReDim_Bo_sung adds up two columns over the rows that GetDataTable returns for m_ID_DT and a
	''' date range. It adds into two ByRef totals. getSalaryTable combines three sources into a new
	''' twelve-column table holding at most one row: a row found in iSourceTable by m_ID_DT, a row
	''' found in iDataType by m_ID_DV, and iSalaryRow with the first row of iSalaryInfoTable. Both
	''' helpers read the form fields m_ID_DT and m_ID_DV, so those fields must be set before either
	''' helper is called.
	''' </summary>
	Private Sub ReDim_Bo_sung(tuNgay As String, denNgay As String, Optional ByRef iResultValue As Double = 0, Optional ByRef iResultValue2 As Double = 0)
		Dim m_dtType As DataTable
		Dim m_intThang As Integer
		Dim m_intLastRows As Integer
		Try
			' The two dates are joined into the text as they are given, so their format must match
			' what GetDataTable's query expects.
			m_dtType = CType(GetDataTable(GetString(531606) & m_ID_DT & GetString(531770) & tuNgay & GetString(531796) & denNgay & GetString(42944), False), DataTable)
			' With zero rows the loop is skipped, and both ByRef totals keep the values the caller
			' passed in.
			Select Case m_dtType.Rows.Count
				Case Is > 0
					m_intLastRows = m_dtType.Rows.Count - 1
					For m_intThang = 0 To m_intLastRows
						' Each row is added onto the incoming value rather than replacing it. For
						' example, a start of 0 and rows holding 100 and 250 gives 350, so callers
						' can carry running totals across several calls.
						iResultValue = CDbl(iResultValue + m_dtType.Rows.Item(m_intThang).Item(GetString(65492)))
						iResultValue2 = CDbl(iResultValue2 + m_dtType.Rows.Item(m_intThang).Item(GetString(65508)))
					Next m_intThang
			End Select
		Catch ex As Exception
			' The exception is handled here and not rethrown, so the caller still gets whatever
			' totals had built up before the failure.
			ExceptionManagementPolicy.HandleException(TextMsgError.MsgError(), ex)
		End Try
	End Sub

	Private Sub ComboKyKeToan_KeyDown(sender As Object, e As KeyEventArgs)
	End Sub

	''' <summary>
	''' Returns Nothing when an input is missing or empty. Returns a table with columns but no rows
	''' when m_ID_DT is 0. Otherwise returns a table with exactly one filled row.
	''' </summary>
	Private Function getSalaryTable(iSourceTable As DataTable, iDataType As DataTable, iSalaryInfoTable As DataTable, iSalaryRow As DataRow) As DataTable
		Dim m_dtSourceTable As DataTable
		Dim m_dbcCot01 As DataColumn
		Dim m_dbcCot02 As DataColumn
		Dim m_dbcCot03 As DataColumn
		Dim m_dbcCot04 As DataColumn
		Dim m_dbcCot05 As DataColumn
		Dim m_dbcCot06 As DataColumn
		Dim m_dbcCot07 As DataColumn
		Dim m_dbcCot08 As DataColumn
		Dim m_dbcCot09 As DataColumn
		Dim m_dbcCot10 As DataColumn
		Dim m_dbcCot11 As DataColumn
		Dim m_dbcCot12 As DataColumn
		Dim m_ID_ColumnNames As DataColumn()
		Dim m_Name_ColumnNames As DataColumn()
		Dim m_dbr As DataRow
		Dim m_drNhanSu As DataRow
		Dim m_drDonVi As DataRow

		' This fallback load has to run before the checks below, or a missing info table would
		' always end the method early.
		If iSalaryInfoTable Is Nothing Then
			iSalaryInfoTable = Me.bit2NhanSuBHXH.Load_BHXH_Info(m_ID_DT)
		End If

		If iSourceTable Is Nothing Or iDataType Is Nothing Or iSalaryRow Is Nothing Or iSalaryInfoTable Is Nothing Then
			Return Nothing
		End If

		' The earlier Nothing check makes these Rows.Count reads possible, because VB's Or
		' evaluates every operand.
		If iSourceTable.Rows.Count <= 0 Or iDataType.Rows.Count <= 0 Or iSalaryInfoTable.Rows.Count <= 0 Then
			Return Nothing
		End If

		' Each column name from GetString is reused below as the key when filling the row, so the
		' names must stay identical in both places.
		m_dtSourceTable = New DataTable(GetString(531830))

		m_dbcCot01 = New DataColumn(GetString(46698), GetType(System.String))
		m_dbcCot01.Caption = GetString(531838)
		m_dbcCot02 = New DataColumn(GetString(356238), GetType(System.DateTime))
		m_dbcCot02.Caption = GetString(474394)
		m_dbcCot03 = New DataColumn(GetString(44018), GetType(System.String))
		m_dbcCot03.Caption = GetString(531868)
		m_dbcCot04 = New DataColumn(GetString(47672), GetType(System.String))
		m_dbcCot04.Caption = GetString(50746)
		m_dbcCot05 = New DataColumn(GetString(298566), GetType(System.String))
		m_dbcCot05.Caption = GetString(531892)
		m_dbcCot06 = New DataColumn(GetString(298606), GetType(System.String))
		m_dbcCot06.Caption = GetString(531910)
		m_dbcCot07 = New DataColumn(GetString(298584), GetType(System.DateTime))
		m_dbcCot07.Caption = GetString(531928)
		m_dbcCot08 = New DataColumn(GetString(298624), GetType(System.DateTime))
		m_dbcCot08.Caption = GetString(531950)
		m_dbcCot09 = New DataColumn(GetString(298646), GetType(System.DateTime))
		m_dbcCot09.Caption = GetString(531972)
		m_dbcCot10 = New DataColumn(GetString(532020), GetType(System.String))
		m_dbcCot10.Caption = GetString(532040)
		m_dbcCot11 = New DataColumn(GetString(356102), GetType(System.String))
		m_dbcCot11.Caption = GetString(532062)
		m_dbcCot12 = New DataColumn(GetString(7122), GetType(System.String))
		m_dbcCot12.Caption = GetString(474592)

		m_dtSourceTable.Columns.AddRange(New DataColumn() {
						   m_dbcCot01,
						   m_dbcCot02,
						   m_dbcCot03,
						   m_dbcCot04,
						   m_dbcCot05,
						   m_dbcCot06,
						   m_dbcCot07,
						   m_dbcCot08,
						   m_dbcCot09,
						   m_dbcCot10,
						   m_dbcCot11,
						   m_dbcCot12
						  })

		' Find needs a primary key, so the key is set on the caller's own tables. If the key
		' column holds duplicate values, the assignment throws, and nothing here catches it.
		m_ID_ColumnNames = New DataColumn() {iSourceTable.Columns.Item(GetString(6688))}
		m_Name_ColumnNames = New DataColumn() {iDataType.Columns.Item(GetString(13624))}
		iSourceTable.PrimaryKey = m_ID_ColumnNames
		iDataType.PrimaryKey = m_Name_ColumnNames

		' When m_ID_DT is 0, nothing is looked up, and only the empty schema is returned.
		If m_ID_DT <> 0 Then
			' Both found rows are used below without a Nothing check, so a row matching each key
			' must exist.
			m_drNhanSu = iSourceTable.Rows.Find(m_ID_DT)
			m_drDonVi = iDataType.Rows.Find(m_ID_DV)
			m_dbr = m_dtSourceTable.NewRow
			' For text fields, both DBNull and an empty string are stored as DBNull. Date fields,
			' such as the next one, only check for DBNull.
			m_dbr.Item(GetString(46698)) = IIf(Not IsDBNull(m_drNhanSu.Item(GetString(46698))) AndAlso m_drNhanSu.Item(GetString(46698)) <> "", m_drNhanSu.Item(GetString(46698)), System.DBNull.Value)
			m_dbr.Item(GetString(356238)) = IIf(Not IsDBNull(m_drNhanSu.Item(GetString(356238))), m_drNhanSu.Item(GetString(356238)), System.DBNull.Value)
			m_dbr.Item(GetString(44018)) = IIf(Not IsDBNull(m_drDonVi.Item(GetString(44018))) AndAlso m_drDonVi.Item(GetString(44018)) <> "", m_drDonVi.Item(GetString(44018)), System.DBNull.Value)
			m_dbr.Item(GetString(47672)) = IIf(Not IsDBNull(iSalaryRow.Item(GetString(47672))) AndAlso iSalaryRow.Item(GetString(47672)) <> "", iSalaryRow.Item(GetString(47672)), System.DBNull.Value)
			' Only row 0 of iSalaryInfoTable is read, and any further rows are ignored.
			m_dbr.Item(GetString(298566)) = IIf(Not IsDBNull(iSalaryInfoTable.Rows.Item(0).Item(GetString(298566))) AndAlso iSalaryInfoTable.Rows.Item(0).Item(GetString(298566)) <> "", iSalaryInfoTable.Rows.Item(0).Item(GetString(298566)), System.DBNull.Value)
			m_dbr.Item(GetString(298606)) = IIf(Not IsDBNull(iSalaryInfoTable.Rows.Item(0).Item(GetString(298606))) AndAlso iSalaryInfoTable.Rows.Item(0).Item(GetString(298606)) <> "", iSalaryInfoTable.Rows.Item(0).Item(GetString(298606)), System.DBNull.Value)
			m_dbr.Item(GetString(298584)) = IIf(Not IsDBNull(iSalaryInfoTable.Rows.Item(0).Item(GetString(298584))), iSalaryInfoTable.Rows.Item(0).Item(GetString(298584)), System.DBNull.Value)
			m_dbr.Item(GetString(298624)) = IIf(Not IsDBNull(iSalaryInfoTable.Rows.Item(0).Item(GetString(298624))), iSalaryInfoTable.Rows.Item(0).Item(GetString(298624)), System.DBNull.Value)
			m_dbr.Item(GetString(298646)) = IIf(Not IsDBNull(iSalaryInfoTable.Rows.Item(0).Item(GetString(298646))), iSalaryInfoTable.Rows.Item(0).Item(GetString(298646)), System.DBNull.Value)
			m_dbr.Item(GetString(532020)) = IIf(Not IsDBNull(iSalaryInfoTable.Rows.Item(0).Item(GetString(532020))) AndAlso iSalaryInfoTable.Rows.Item(0).Item(GetString(532020)) <> "", iSalaryInfoTable.Rows.Item(0).Item(GetString(532020)), System.DBNull.Value)
			m_dbr.Item(GetString(356102)) = IIf(Not IsDBNull(iSalaryInfoTable.Rows.Item(0).Item(GetString(356102))) AndAlso iSalaryInfoTable.Rows.Item(0).Item(GetString(356102)) <> "", iSalaryInfoTable.Rows.Item(0).Item(GetString(356102)), System.DBNull.Value)
			m_dbr.Item(GetString(7122)) = IIf(Not IsDBNull(iSalaryInfoTable.Rows.Item(0).Item(GetString(7122))) AndAlso iSalaryInfoTable.Rows.Item(0).Item(GetString(7122)) <> "", iSalaryInfoTable.Rows.Item(0).Item(GetString(7122)), System.DBNull.Value)
			' Only this one row is added, so the result never has more than one row.
			m_dtSourceTable.Rows.Add(m_dbr)
		End If

		Return m_dtSourceTable
	End Function

#End Region

#Region " Consts "

#End Region

#End Region

#Region " Form Properties "

#End Region

End Class
