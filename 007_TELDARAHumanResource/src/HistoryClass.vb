Imports System.Collections.Generic
Imports System.Data
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager

''' <summary>
''' Holds the settings of one table-backed lookup: table name, ID column, the key, show, sort, upper
''' and not-null column lists, and default cell values. It also runs the database reads, deletes and
''' row-selection dialogs that use those settings. LoadFxInfo fills the settings from a stored
''' description. The list loaders then order their results by SortColumnsDescription, or by the key
''' columns when that is blank. SelectRow and SelectRows open a HistoryForm dialog when no matching
''' row is found.
''' </summary>
Public Class HistoryClass
    Private m_DicID As System.Guid
    Private m_TableName As String
    Private m_IDColumn As String
    Private m_KeyColumnsDescription As String
    Private m_ShowColumnsDescription As String
    Private m_DicTitle As String
    Private m_DicDescription As String
    Public m_DicInfoTable As DataTable
    Private m_SortColumnsDescription As String = ""
    Private m_FilterStringDescription As String = ""
    ''' <summary>
    ''' Comma-split form of the key column list. It is rebuilt only by the KeyColumnsDescription
    ''' setter and ResetValue. The loaders join it into the ordering whenever SortColumnsDescription
    ''' is blank.
    ''' </summary>
    Private m_KeyArray As String() = New String() {}
    ''' <summary>
    ''' Required-column list. It falls back to the key columns, and it is only replaced when the
    ''' computed list is non-empty, so ResetValue clears it separately.
    ''' </summary>
    Private m_NotNullColumns As String() = New String() {}
    Private m_NotNullColumnsDescription As String
    Private m_ShowColumnArray As String() = New String() {}
    ''' <summary>
    ''' Parsed from CellEditDefaultValuesDescription with "=" as the pair separator. A blank
    ''' description leaves the previous table in place, and ResetValue does not clear it.
    ''' </summary>
    Private m_CellEditDefaultValuesHashtable As Hashtable = New Hashtable()
    Private m_CellEditDefaultValuesDescription As String = ""
    Private m_DefaultRowsDescription As String = ""
    Private m_UpperColumnArray As String() = New String() {}
    Private m_UpperColumnsDescription As String = ""
    ''' <summary>
    ''' Rows found by the last SelectRows call. They are reset at the start of every call, so an
    ''' early failure returns an empty array.
    ''' </summary>
    Private m_RowsInfo As DataRow() = New DataRow() {}

    ''' <summary>
    ''' m_NotNullColumnsDescription is not set here and stays Nothing. VB string equality treats
    ''' Nothing as equal to "", so the first non-empty key list still becomes the required-column
    ''' list.
    ''' </summary>
    Sub New()
        MyBase.New()
        m_DicID = Nothing
        m_TableName = ""
        m_IDColumn = ""
        m_KeyColumnsDescription = ""
        m_ShowColumnsDescription = ""
        m_DicTitle = ""
        m_DicDescription = ""
    End Sub

    ''' <summary>
    ''' Only the table name is set. The other uninitialized string fields stay Nothing until they
    ''' are assigned.
    ''' </summary>
    Sub New(ByVal TableName As String)
        MyBase.New()
        m_TableName = TableName
    End Sub

    ''' <summary>
    ''' Assigns the fields directly rather than through the property setters. KeyArray,
    ''' ShowColumnArray and NotNullColumns therefore stay empty until KeyColumnsDescription or
    ''' ShowColumnsDescription is assigned again.
    ''' </summary>
    Sub New(ByVal DicID As System.Guid, ByVal TableName As String, ByVal IDColumn As String, _
            ByVal KeyColumns As String, ByVal ShowColumns As String, ByVal DicTitle As String, _
            ByVal DicDescription As String)
        MyBase.New()
        m_DicID = DicID
        m_TableName = TableName
        m_IDColumn = IDColumn
        m_KeyColumnsDescription = KeyColumns
        m_ShowColumnsDescription = ShowColumns
        m_DicTitle = DicTitle
        m_DicDescription = DicDescription
    End Sub

    Public Property DicID() As System.Guid
        Get
            Return m_DicID
        End Get
        Set(ByVal value As System.Guid)
            m_DicID = value
        End Set
    End Property

    Public Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property

    Public Property IDColumn() As String
        Get
            Return m_IDColumn
        End Get
        Set(ByVal value As String)
            m_IDColumn = value
        End Set
    End Property

    Public Property DicTitle() As String
        Get
            Return m_DicTitle
        End Get
        Set(ByVal value As String)
            m_DicTitle = value
        End Set
    End Property

    Public Property DicDescription() As String
        Get
            Return m_DicDescription
        End Get
        Set(ByVal value As String)
            m_DicDescription = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the configured table (m_TableName), not a parameter. On any failure it logs the error,
    ''' shows a message and returns Nothing, so callers must check for Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strSQL As String = "" & m_TableName
        Dim dtResult As DataTable = Nothing
        Try
            dtResult = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return dtResult
    End Function

    ''' <summary>
    ''' Returns the count from Db.Execute, or 0 if the statement fails. SearchColumn becomes part of
    ''' the statement text, while SearchValue travels as a parameter.
    ''' </summary>
    Public Function Delete(ByVal SearchColumn As String, ByVal SearchValue As Object) As Integer
        Dim intResult As Integer = 0
        Dim strSQL As String = "" & m_TableName & "" & SearchColumn & ""
        Try
            Dim params(0) As DbParameter
            params(0) = New DbParameter("", SearchValue, False)
            intResult = Db.Execute(strSQL, params, False)
            ' Runs inside the same Try, so the log entry with code 40 is written only after
            ' Execute succeeded. If this call throws, intResult still holds the count already
            ' returned.
            LogHelper.SaveToDB(40, SearchValue.ToString(), SearchColumn, Me.GetType().FullName, "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            ' On failure the user sees both a message box and a timed alert.
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return intResult
    End Function

    ''' <summary>
    ''' Returns True only when the scalar converts to an integer greater than 0. A query error is
    ''' caught, shown and reported as False, so a failed check looks the same as a missing row to
    ''' the caller.
    ''' </summary>
    Public Function Exist(ByVal SearchColumn As String, ByVal SearchValue As Object) As Boolean
        Dim strSQL As String = "" & m_TableName & "" & SearchColumn & ""
        Try
            Dim params(0) As DbParameter
            params(0) = New DbParameter("", SearchValue, False)
            If CInt(Db.ExecuteScalar(strSQL, params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Clears the descriptive settings before LoadFxInfo refills them. Sort, filter, upper-column,
    ''' cell-default and default-row settings are not cleared here; LoadFxInfo overwrites them right
    ''' after calling this.
    ''' </summary>
    Public Sub ResetValue()
        Try
            DicID = Nothing
            TableName = ""
            IDColumn = ""
            KeyColumnsDescription = ""
            ShowColumnsDescription = ""
            DicTitle = ""
            DicDescription = ""
            ' The arrays and the not-null list are cleared explicitly. The setters above do not
            ' clear m_NotNullColumns, which keeps its old value when the computed list is empty.
            m_KeyArray = New String() {}
            m_ShowColumnArray = New String() {}
            m_NotNullColumnsDescription = ""
            m_NotNullColumns = New String() {}
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    Public Property SortColumnsDescription() As String
        Get
            Return m_SortColumnsDescription
        End Get
        Set(ByVal value As String)
            m_SortColumnsDescription = value
        End Set
    End Property

    Public Property FilterStringDescription() As String
        Get
            Return m_FilterStringDescription
        End Get
        Set(ByVal value As String)
            m_FilterStringDescription = value
        End Set
    End Property

    Public ReadOnly Property KeyArray() As String()
        Get
            Return m_KeyArray
        End Get
    End Property

    ''' <summary>
    ''' The setter also rebuilds KeyArray. A blank value empties KeyArray but leaves the required
    ''' columns unchanged.
    ''' </summary>
    Public Property KeyColumnsDescription() As String
        Get
            Return m_KeyColumnsDescription
        End Get
        Set(ByVal value As String)
            m_KeyColumnsDescription = value
            Dim strKeys As String = m_KeyColumnsDescription.ToString().Trim().Replace("", "")
            If strKeys = "" Then
                m_KeyArray = New String() {}
            Else
                ' Only the whole string was trimmed, so spaces after commas stay part of the
                ' names.
                m_KeyArray = strKeys.Split(New Char() {","c})
                ' Key columns are required unless other required columns are given
                If m_NotNullColumnsDescription = "" Then
                    ' Goes through the property, not the field, so that m_NotNullColumns is
                    ' recomputed. If NotNullColumnsDescription was set earlier, later key
                    ' assignments leave it alone.
                    NotNullColumnsDescription = strKeys
                End If
            End If
        End Set
    End Property

    Public ReadOnly Property NotNullColumns() As String()
        Get
            Return m_NotNullColumns
        End Get
    End Property

    ''' <summary>
    ''' A blank value falls back to the current key columns. When both are blank the previous array
    ''' is kept, because the split only runs on a non-empty list.
    ''' </summary>
    Public Property NotNullColumnsDescription() As String
        Get
            Return m_NotNullColumnsDescription
        End Get
        Set(ByVal value As String)
            m_NotNullColumnsDescription = value
            Dim strColumns As String = m_NotNullColumnsDescription.Replace("", "")
            If strColumns.Trim() = "" Then
                strColumns = m_KeyColumnsDescription.Trim()
            End If
            If strColumns <> "" Then
                m_NotNullColumns = strColumns.Split(New Char() {","c})
            End If
        End Set
    End Property

    Public ReadOnly Property ShowColumnArray() As String()
        Get
            Return m_ShowColumnArray
        End Get
    End Property

    ''' <summary>
    ''' This is the only list setter here that guards against Nothing. Nothing or whitespace gives
    ''' an empty array. Otherwise it splits on commas without trimming, so "Code, Name" gives "Code"
    ''' and " Name".
    ''' </summary>
    Public Property ShowColumnsDescription() As String
        Get
            Return m_ShowColumnsDescription
        End Get
        Set(ByVal value As String)
            m_ShowColumnsDescription = value
            If m_ShowColumnsDescription Is Nothing OrElse m_ShowColumnsDescription.Trim() = "" Then
                m_ShowColumnArray = New String() {}
            Else
                m_ShowColumnArray = m_ShowColumnsDescription.Split(New Char() {","c})
            End If
        End Set
    End Property

    Public ReadOnly Property CellEditDefaultValuesHashtable() As Hashtable
        Get
            Return m_CellEditDefaultValuesHashtable
        End Get
    End Property

    ''' <summary>
    ''' Only a non-blank description rebuilds the hashtable. Assigning a blank value keeps the
    ''' earlier defaults.
    ''' </summary>
    Public Property CellEditDefaultValuesDescription() As String
        Get
            Return m_CellEditDefaultValuesDescription
        End Get
        Set(ByVal value As String)
            m_CellEditDefaultValuesDescription = value
            If m_CellEditDefaultValuesDescription.Trim() <> "" Then
                m_CellEditDefaultValuesHashtable = Fx.XmlTELDARA_ToHashTable(m_CellEditDefaultValuesDescription.ToString().Replace("", ""), "", "="c, "")
            End If
        End Set
    End Property

    Public Property DefaultRowsDescription() As String
        Get
            Return m_DefaultRowsDescription
        End Get
        Set(ByVal value As String)
            m_DefaultRowsDescription = value
        End Set
    End Property

    Public ReadOnly Property UpperColumnArray() As String()
        Get
            Return m_UpperColumnArray
        End Get
    End Property

    ''' <summary>
    ''' A blank value gives an empty UpperColumnArray. Otherwise the list is split on commas like
    ''' the other column lists.
    ''' </summary>
    Public Property UpperColumnsDescription() As String
        Get
            Return m_UpperColumnsDescription
        End Get
        Set(ByVal value As String)
            m_UpperColumnsDescription = value
            If m_UpperColumnsDescription.Trim() = "" Then
                m_UpperColumnArray = New String() {}
            Else
                m_UpperColumnArray = m_UpperColumnsDescription.Replace("", "").Split(New Char() {","c})
            End If
        End Set
    End Property

    Public ReadOnly Property RowsInfo() As DataRow()
        Get
            Return m_RowsInfo
        End Get
    End Property

    ''' <summary>
    ''' Looks up the stored description under the form's full type name, combined with _Type when
    ''' one is given. It then reloads every setting through the property setters and returns the
    ''' extracted description text, or "" when nothing is stored.
    ''' </summary>
    Public Function LoadFxInfo(ByVal _FormTypeFullName As String, Optional ByVal _Type As String = "") As String
        Dim strFormName As String = _FormTypeFullName
        If _Type = "" Then
            strFormName = _FormTypeFullName
        Else
            strFormName = _FormTypeFullName & "" & _Type
        End If
        Dim strInfo As String = ""
        Try
            Dim strSQL As String = ""
            Dim params(0) As DbParameter
            params(0) = New DbParameter("", strFormName, False)
            ' The form name is passed as a parameter. DataHelper.GetValue turns an empty scalar
            ' into "", which sends the lookup down the reset-only branch.
            strInfo = CStr(DataHelper.GetValue(Db.ExecuteScalar(strSQL, params, False), ""))
            If strInfo = "" Then
                ResetValue()
            Else
                ' Reset happens before parsing, so settings missing from the description do not
                ' carry over from a previous form. This includes the required-column list that
                ' KeyColumnsDescription fills below.
                ResetValue()
                strInfo = Fx.XmlTELDARA_GetQuoteContent(strInfo, "", "")
                ' The extracted content is parsed into name/value pairs with "{" as the separator
                ' given to the parser.
                Dim htInfo As Hashtable = Fx.XmlTELDARA_ToHashTable(strInfo, "", "{"c, "")
                ' When the description names no table, _Type is used as the table name.
                TableName = CStr(DataHelper.GetValue(htInfo(""), _Type))
                ' Must follow TableName, because the title falls back to the table name that was
                ' just assigned.
                DicTitle = CStr(DataHelper.GetValue(htInfo(""), m_TableName))
                IDColumn = CStr(DataHelper.GetValue(htInfo(""), ""))
                ' Because ResetValue emptied the required-column description, this assignment also
                ' makes the key columns the required columns.
                KeyColumnsDescription = CStr(DataHelper.GetValue(htInfo(""), ""))
                ShowColumnsDescription = CStr(DataHelper.GetValue(htInfo(""), ""))
                SortColumnsDescription = CStr(DataHelper.GetValue(htInfo(""), ""))
                UpperColumnsDescription = CStr(DataHelper.GetValue(htInfo(""), ""))
                FilterStringDescription = CStr(DataHelper.GetValue(htInfo(""), ""))
                CellEditDefaultValuesDescription = CStr(DataHelper.GetValue(htInfo(""), ""))
                DefaultRowsDescription = CStr(DataHelper.GetValue(htInfo(""), ""))
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return strInfo.ToString()
    End Function

    ''' <summary>
    ''' Builds the query from the TableName argument, which shadows the TableName property, so the
    ''' configured table is not used. A blank DataColumns falls back to the default column text.
    ''' FilterString is inserted as query text, not as a parameter.
    ''' </summary>
    Public Function LoadDictinary(ByVal TableName As String, Optional ByVal DataColumns As String = "", Optional ByVal FilterString As String = "") As DataTable
        Dim strSQL As String = "" & IIf(DataColumns <> "", DataColumns, "") & "" & TableName & ""
        If FilterString <> "" Then
            strSQL = strSQL & "" & FilterString
        End If
        ' An explicit sort setting wins. Otherwise the key columns are joined in their listed
        ' order, so keys {"A","B"} order by A, then B.
        If SortColumnsDescription <> "" Then
            strSQL = strSQL & "" & SortColumnsDescription
        Else
            ' Sort by the key columns
            Dim strOrder As String = ""
            ' With no keys, intLast is -1, the loop does not run, and no ordering is appended.
            Dim intLast As Integer = m_KeyArray.Length - 1
            For i As Integer = 0 To intLast
                Fx.AddString(strOrder, m_KeyArray(i), "")
            Next
            If strOrder <> "" Then
                strSQL = strSQL & "" & strOrder
            End If
        End If
        Dim dtResult As DataTable = Nothing
        Try
            dtResult = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return dtResult
    End Function

    ''' <summary>
    ''' The placeholders take columnList, tableName, historyKey and historyValue as arguments 0 to
    ''' 3. A Nothing or empty columnList is replaced before formatting.
    ''' </summary>
    Public Function LoadHistory(ByVal tableName As String, ByVal historyKey As String, ByVal historyValue As Integer, Optional ByVal columnList As String = "") As DataTable
        If String.IsNullOrEmpty(columnList) Then
            columnList = ""
        End If
        Dim strSQL As String = String.Format("", columnList, tableName, historyKey, historyValue)
        ' Ordering follows the same rule as LoadDictinary and uses the current instance's sort and
        ' key settings.
        If SortColumnsDescription <> "" Then
            strSQL = strSQL & "" & SortColumnsDescription
        Else
            ' Sort by the key columns
            Dim strOrder As String = ""
            Dim intLast As Integer = m_KeyArray.Length - 1
            For i As Integer = 0 To intLast
                Fx.AddString(strOrder, m_KeyArray(i), "")
            Next
            If strOrder <> "" Then
                strSQL = strSQL & "" & strOrder
            End If
        End If
        Dim dtResult As DataTable = Nothing
        Try
            dtResult = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return dtResult
    End Function

    ''' <summary>
    ''' The query names TableName twice, joins on the instance's IDColumn property and appends
    ''' CultureId as a number. IDColumn must therefore already be set, by LoadFxInfo or a
    ''' constructor, before this is called.
    ''' </summary>
    Public Function LoadDictinaryLocalized(ByVal TableName As String, ByVal CultureId As Integer, ByVal DataColumns As String, Optional ByVal FilterString As String = "") As DataTable
        Dim strSQL As String = "" & IIf(DataColumns <> "", DataColumns, "") & "" & "" & TableName & "" & "" & TableName & "" & IDColumn & "" & CultureId
        ' The filter and ordering steps match LoadDictinary.
        If FilterString <> "" Then
            strSQL = strSQL & "" & FilterString
        End If
        If SortColumnsDescription <> "" Then
            strSQL = strSQL & "" & SortColumnsDescription
        Else
            ' Sort by the key columns
            Dim strOrder As String = ""
            Dim intLast As Integer = m_KeyArray.Length - 1
            For i As Integer = 0 To intLast
                Fx.AddString(strOrder, m_KeyArray(i), "")
            Next
            If strOrder <> "" Then
                strSQL = strSQL & "" & strOrder
            End If
        End If
        Dim dtResult As DataTable = Nothing
        Try
            dtResult = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return dtResult
    End Function

    ''' <summary>
    ''' Passes table name, culture, item id, name and description to the stored procedure in that
    ''' fixed order. It returns True whenever Db.ExecuteSP does not throw, and reports failures only
    ''' through a timed alert.
    ''' </summary>
    Public Function SaveLocalizedItem(ByVal TableName As String, ByVal CultureId As Integer, ByVal itemId As Integer, ByVal itemName As String, ByVal itemDescription As String) As Boolean
        Dim blnResult As Boolean
        Dim strProcedure As String = ""
        Try
            Dim params As New List(Of DbParameter)
            params.Add(New DbParameter("", TableName, False))
            params.Add(New DbParameter("", CultureId, False))
            params.Add(New DbParameter("", itemId, False))
            params.Add(New DbParameter("", itemName, False))
            params.Add(New DbParameter("", itemDescription, False))
            Db.ExecuteSP(strProcedure, params, False)
            blnResult = True
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            blnResult = False
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' Looks for a row in three stages: the cached DataSource, then a database query, then a
    ''' single-select dialog. The first row found is copied into ControlObject. DataSource is ByRef,
    ''' so the caller gets back the dialog's table for in-memory lookups next time.
    ''' </summary>
    Public Function SelectRow(ByVal TableName As String, ByVal SearchColumn As String, ByVal ResultColumns As String, ByVal ControlObject As Object, Optional ByRef SearchValue As String = Nothing, Optional ByRef DataSource As DataTable = Nothing, Optional ByVal OwnerForm As Object = Nothing) As DataRow()
        Dim arrResult As DataRow() = New DataRow() {}
        Try
            Dim intIndex As Integer = -1
            If DataSource IsNot Nothing Then
                ' Find searches the view's sort column, so the sort is set to SearchColumn first.
                ' This changes the caller's DefaultView sort as a side effect.
                DataSource.DefaultView.Sort = SearchColumn
                If SearchValue IsNot Nothing Then
                    ' Find returns -1 when no row matches. A Nothing SearchValue skips the
                    ' in-memory search entirely.
                    intIndex = DataSource.DefaultView.Find(SearchValue)
                End If
            End If
            If intIndex >= 0 Then
                arrResult = New DataRow(0) {}
                arrResult(0) = DataSource.DefaultView(intIndex).Row
            Else
                Dim params(0) As DbParameter
                params(0) = New DbParameter("", SearchValue, False)
                Dim dtSearch As DataTable = Db.LoadTable("" & TableName & "" & SearchColumn & "", params, False)
                If dtSearch IsNot Nothing AndAlso dtSearch.Rows.Count > 0 Then
                    arrResult = New DataRow(0) {}
                    arrResult(0) = dtSearch.Rows(0)
                    ' Any value of 0 or more marks the row as found; 1 is only a flag here.
                    intIndex = 1
                Else
                    intIndex = -1
                End If
            End If
            ' The dialog opens only when both the in-memory and database searches found nothing.
            If intIndex < 0 Then
                ' Nothing found: let the user pick a row
                Dim frm As New HistoryForm()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.m_SearchColumn = SearchColumn
                frm.m_SearchValue = SearchValue
                frm.m_TableName = TableName
                frm.ParameterString = TableName
                frm.MultiSelect = False
                If OwnerForm Is Nothing Then
                    ' Without an explicit owner, the dialog is owned by whichever form is active.
                    frm.Owner = Form.ActiveForm
                Else
                    frm.Owner = CType(OwnerForm, Form)
                End If
                frm.ShowDialog()
                ' The dialog's data and selection are read before Dispose, because they come from
                ' the form's members.
                DataSource = frm.m_DataSource
                arrResult = frm.SelectedRows
                frm.Dispose()
            End If
            If ControlObject IsNot Nothing Then
                ' Fx.SetResultInfo is called only when a row was actually chosen. Cancelling the
                ' dialog leaves ControlObject untouched.
                If arrResult.Length > 0 Then
                    Fx.SetResultInfo(ControlObject, arrResult(0), ResultColumns, SearchColumn, SearchValue)
                End If
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return arrResult
    End Function

    ''' <summary>
    ''' With a DataSource, it only filters in memory. No match, or a Nothing SearchValue, returns an
    ''' empty array without showing a dialog. Without a DataSource, it queries the database and
    ''' falls back to a multi-select dialog. The result is also kept in RowsInfo.
    ''' </summary>
    Public Function SelectRows(ByVal TableName As String, ByVal DataColumns As String, ByVal ShowColumns As String, ByVal SearchColumn As String, Optional ByRef SearchValue As String = Nothing, Optional ByRef DataSource As DataTable = Nothing) As DataRow()
        Try
            m_RowsInfo = New DataRow() {}
            If DataSource IsNot Nothing Then
                If SearchValue IsNot Nothing Then
                    ' Numeric and non-numeric values are written into the filter expression
                    ' differently. Both branches sort the matches by SearchColumn.
                    If IsNumeric(SearchValue) Then
                        m_RowsInfo = DataSource.Select(SearchColumn & "" & SearchValue.ToString().Replace("", ""), SearchColumn)
                        If m_RowsInfo.Length > 0 Then
                            Return m_RowsInfo
                        End If
                    Else
                        m_RowsInfo = DataSource.Select(SearchColumn & "" & SearchValue.ToString().Replace("", "") & "", SearchColumn)
                        If m_RowsInfo.Length > 0 Then
                            Return m_RowsInfo
                        End If
                    End If
                End If
            Else
                Dim params(0) As DbParameter
                params(0) = New DbParameter("", SearchValue, False)
                ' SearchValue is passed as a parameter, while DataColumns, TableName and
                ' SearchColumn become query text.
                Dim dtSearch As DataTable = Db.LoadTable("" & DataColumns & "" & TableName & "" & SearchColumn & "", params, False)
                If dtSearch IsNot Nothing AndAlso dtSearch.Rows.Count > 0 Then
                    ' Select() with no filter returns every row of the result, so all matches are
                    ' returned, not just the first.
                    m_RowsInfo = dtSearch.Select()
                    Return m_RowsInfo
                End If
                ' Nothing found: let the user pick rows
                Dim frm As New HistoryForm()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.m_SearchColumn = SearchColumn
                frm.m_SearchValue = SearchValue
                frm.m_TableName = TableName
                frm.m_DataColumns = DataColumns
                frm.m_ShowColumnsDescription = ShowColumns
                frm.ParameterString = TableName
                frm.MultiSelect = True
                ' Unlike SelectRow, the owner is always the active form.
                frm.Owner = Form.ActiveForm
                frm.ShowDialog()
                ' Returning the dialog's table through the ByRef DataSource means the caller's
                ' next call takes the in-memory path.
                DataSource = frm.m_DataSource
                m_RowsInfo = frm.SelectedRows
                frm.Dispose()
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return m_RowsInfo
    End Function
End Class
