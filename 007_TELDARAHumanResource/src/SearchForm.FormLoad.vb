' Backs a search form that loads company data into a result grid, maps function keys to the form's
' buttons, and filters the shown rows. Load builds the company table once and binds it to
' Result_Grid, and FilterData later narrows that view through RowFilter. The Kind combo's handler
' rebuilds the Item and CodingType combos from a database lookup, but only while _IsClickSearchBtn
' is set. LockControls, UnlockControls and ClearControls act on the same five editing controls, so
' a control added to one of them usually belongs in all three.
Imports TELDARA.Controls
Imports TELDARA.CoreLib

Partial Public Class SearchForm
    Inherits FormBase16
#Region "Property"
    ''' <summary>
    ''' Gates Kind_BitsComboBox_SelectedValueChanged: while False, the handler returns before doing
    ''' any lookup.
    ''' </summary>
    Private _IsClickSearchBtn As Boolean

    ''' <summary>
    ''' Supplies GetLanguageTable, which turns the code name read from the database into the Item
    ''' combo's rows.
    ''' </summary>
    Private _iOperator As bit9Operators

    ''' <summary>
    ''' Prefix joined in front of a new filter when the view already has rows; when it is empty,
    ''' FilterData refuses to filter a non-empty view.
    ''' </summary>
    Private _ControlAreaPreNodeKey As String

    ''' <summary>
    ''' Table made by InitialGrid(Company_Grid) and reused as Result_Grid's data source, so both
    ''' grids share one table.
    ''' </summary>
    Private _p_CompanyDataTable As DataTable


#End Region

#Region "Form Event"
    ''' <summary>
    ''' F7 opens the settings. The chain below picks Cancel or Close for Escape by FormStatus, and
    ''' passes each key it does not handle to BaseFormKeyDown once.
    ''' </summary>
    Private Sub SearchForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Delete removes a detail row only in Insert or Copy mode while grdDetail has focus;
        ' Delete and F7 are not part of the ElseIf chain below, so they also reach
        ' BaseFormKeyDown.
        If e.KeyCode = Keys.Delete Then
            If CurrentMode = ControlMode.Insert Or CurrentMode = ControlMode.Copy Then
                If grdDetail.Focused Then
                    DeleteDetailRow()
                End If
            End If
        End If
        If e.KeyCode = Keys.F7 Then
            SettingBtn_Click(SettingBtn, e)
        End If

        ' Any key press closes an open popup, including keys that the chain below does not handle.
        If CurrentPopup IsNot Nothing Then
            CurrentPopup.Close()
        End If

        If e.KeyCode = Keys.F12 Then
            If ConfirmBtn.Visible AndAlso ConfirmBtn.Enabled Then
                ConfirmBtn_Click(ConfirmBtn, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If SearchBtn.Visible AndAlso SearchBtn.Enabled Then
                SearchBtn_Click(SearchBtn, e)
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If ClearBtn.Visible AndAlso ClearBtn.Enabled Then
                ClearBtn_Click(ClearBtn, e)
            End If
        ElseIf e.KeyCode = Keys.F10 Then
            MessageBoxShowTime(MsgF10Text, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F1 Then
            MessageBoxShowTime(MsgF1Text, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape goes to Cancel only when FormStatus is 21 or 31; any other status uses Close.
            If FormStatus = 21 Or FormStatus = 31 Then
                If CancelBtn.Visible AndAlso CancelBtn.Enabled Then
                    CancelBtn_Click(CancelBtn, e)
                End If
            Else
                If CloseBtn.Visible AndAlso CloseBtn.Enabled Then
                    CloseBtn_Click(CloseBtn, e)
                End If
            End If
        Else
            BaseFormKeyDown(DirectCast(sender, Form), e)
        End If
    End Sub

    Private Sub SearchForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' InitialGrid's return value is kept so the same DataTable can be bound to Result_Grid
        ' below.
        _p_CompanyDataTable = InitialGrid(Company_Grid)
        InitialGrid(Result_Grid)
        Result_Grid.DataSource = _p_CompanyDataTable

        MultiLanguage.AutoSize(Result_Grid, Nothing, AutoSizeModeEnum.GrowOnly)

        ' Every search combo starts at value 0, and focus starts on the company combo.
        CompanyIDSearch_BitsComboBox.SelectedValue = 0
        DepartmentIDSearch_BitsComboBox.SelectedValue = 0
        PositionSearch_BitsComboBox.SelectedValue = 0
        ControlArea.ActiveControl = CompanyIDSearch_BitsComboBox

        SetStatusStrip()
        InitButtonStatus()
        ' Status and buttons are set last, after the grids and combos are ready.
        SetFormStatus(0)
    End Sub

#End Region

#Region "Validation"
    Public Function ValidInput() As Boolean
        Dim LngSelect As Integer
        Dim LngError As Integer
        Dim strFocusName As String
        LngSelect = 0
        LngError = 0
        strFocusName = ""

        ' Errors take precedence over a selection: any error fails validation, a positive
        ' selection count passes, and otherwise the no-selection message is shown and False is
        ' returned.
        If LngError > 0 Then
            If strFocusName <> "" Then
                ' The error message box appears only when a focus name was recorded; otherwise
                ' validation fails silently.
                MessageBoxShow(MsgValidErrorText & strFocusName, MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            ValidInput = False
        ElseIf LngSelect > 0 Then
            ValidInput = True
        Else
            MessageBoxShow(GetNoSelectMessage(), MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            ValidInput = False
        End If

        Return ValidInput
    End Function
#End Region

#Region "User Define SearchBtn"
    Private Sub UserDefineSearchBtn()


    End Sub

#End Region

#Region "User Define ClearBtn"
    Private Sub UserDefineClearBtn()

    End Sub

#End Region

#Region "CodingType_BitsComboBox DataSource"
    Private Sub Kind_BitsComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim LangDataTable As DataTable = Nothing
        Dim strPCode As String = Nothing
        Dim strSQL As String = Nothing
        Dim sqlcdt_DataTable As DataTable = Nothing
        Dim LanguageShowName() As String
        Dim DefaultLangDatatable As DataTable = Nothing
        Dim indexLang As Integer
        Dim Row As DataRow
        Dim keepdefaultLang As Boolean

        ' Until the flag is set, changing Kind leaves both dependent combos unchanged.
        If Not _IsClickSearchBtn Then
            Exit Sub
        End If

        LangDataTable = New DataTable(LanguageTableName)

        '---- Get Language Name------------------------------------------------
        Try
            ' A sender that is not a BitsComboBox, or a Nothing SelectedValue, throws here, and
            ' the handler then quits without changes.
            strPCode = DirectCast(sender, BitsComboBox).SelectedValue.ToString()
        Catch ex As Exception
            'if cast fail then return 
            Exit Sub
        End Try

        '----Init Language-----------------------------------------
        '. gen show langname
        LanguageShowName = {CenterNum, Local1Num, Local2Num}

        '----- Create New Default Langauage data table--------------------------
        '. defalut data table
        DefaultLangDatatable = New DataTable()
        DefaultLangDatatable.Columns.Add(LangCol, GetType(Integer))
        DefaultLangDatatable.Columns.Add(LangNameCol, GetType(String))

        indexLang = 0
        ' Builds three rows with values 0, 1 and 2, named in order by CenterNum, Local1Num and
        ' Local2Num.
        For indexLang = 0 To 2
            Row = DefaultLangDatatable.NewRow()
            Row(LangCol) = indexLang
            Row(LangNameCol) = LanguageShowName(indexLang).ToString()
            DefaultLangDatatable.Rows.Add(Row)
        Next

        keepdefaultLang = IsDefaultCode(strPCode)

        ' The lookup runs only for a non-empty code that IsDefaultCode rejects; a default code
        ' leaves both combos as they were.
        If keepdefaultLang.Equals(False) And strPCode <> "" Then
            ' Doubling each single quote keeps a code such as O'B inside the quoted SQL literal as
            ' O''B.
            strSQL = FirstPartSqlCodeString & strPCode.Replace("'", "''")
            sqlcdt_DataTable = DB.GetDataTable(strSQL, False)

            Try
                If sqlcdt_DataTable.Rows.Count > 0 Then
                    LangDataTable = _iOperator.GetLanguageTable(sqlcdt_DataTable.Rows(0)(CodeNameCol).ToString())
                    ' Item combo is rebound only when the language table has rows; an empty result
                    ' keeps its earlier items.
                    If LangDataTable.Rows.Count > 0 Then
                        Item_BitsComboBox.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
                        Item_BitsComboBox.ComboBoxShowColumns = New String() {VarCharText}
                        Item_BitsComboBox.ComboBoxDisplayMember = VarCharText
                        Item_BitsComboBox.ComboBoxValueMember = VarCharID
                        Item_BitsComboBox.ComboBoxDataSource = LangDataTable
                    End If
                End If

                ' This table always holds the three rows built above, so CodingType is rebound
                ' whenever this point is reached.
                If DefaultLangDatatable.Rows.Count > 0 Then
                    CodingType_BitsComboBox.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
                    CodingType_BitsComboBox.ComboBoxShowColumns = New String() {LangNameCol}
                    CodingType_BitsComboBox.ComboBoxDisplayMember = LangNameCol
                    CodingType_BitsComboBox.ComboBoxValueMember = LangCol
                    CodingType_BitsComboBox.ComboBoxDataSource = DefaultLangDatatable
                End If
            Catch ex As Exception
                ' Database and binding failures are reported as a warning rather than thrown out
                ' of the event.
                ShowWarningMessage(ex.Message)
            End Try
        End If

    End Sub
#End Region

#Region "Control Status"
    Private Sub LockControls()
        Kind_BitsComboBox.ReadOnly = True
        Item_BitsComboBox.ReadOnly = True
        CodingType_BitsComboBox.ReadOnly = True
        Code_TextBox.ReadOnly = True
        Name_TextBox.ReadOnly = True
    End Sub

    Private Sub ClearControls()
        Kind_BitsComboBox.Text = ""
        Item_BitsComboBox.Text = ""
        CodingType_BitsComboBox.Text = ""
        Code_TextBox.Text = ""
        Name_TextBox.Text = ""
    End Sub

    Private Sub UnlockControls()
        Kind_BitsComboBox.ReadOnly = False
        Item_BitsComboBox.ReadOnly = False
        CodingType_BitsComboBox.ReadOnly = False
        Code_TextBox.ReadOnly = False
        Name_TextBox.ReadOnly = False
    End Sub
#End Region

#Region "Filter"
    Private Sub FilterBtn_Click(ByVal sender As Object, ByVal e As EventArgs)
        FilterData()
    End Sub

    Private Sub FilterData()
        Dim strFilter As String = Nothing

        ' Filtering is allowed only when FormStatus is 21 or 31; in any other status the call does
        ' nothing.
        If FormStatus = 21 Or FormStatus = 31 Then
            strFilter = GetFilterString()
            If strFilter = "" Then
                MessageBoxShow(MsgNoFilterText, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If

            ' With rows already in view, a stored prefix is required, so the new filter always
            ' extends the earlier one.
            If ResultDataTable.DefaultView.Count > 0 Then
                If _ControlAreaPreNodeKey = "" Then
                    MessageBoxShow(MsgNoPreFilterText, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                    strFilter = ""
                    Exit Sub
                End If
            End If

            If ResultDataTable.DefaultView.Count > 0 Then
                If _ControlAreaPreNodeKey <> "" Then
                    ' For example, with a stored key K and new filter F, the final filter is K,
                    ' then AndText, then F, then RightBracketText; with an empty view, F is used
                    ' on its own.
                    strFilter = _ControlAreaPreNodeKey & AndText & strFilter & RightBracketText
                End If
            End If

            ResultDataTable.DefaultView.RowFilter = strFilter
            ' The count shown is taken after the filter is applied.
            ShowRecordCount(ResultDataTable.DefaultView.Count)
        End If
    End Sub
#End Region
End Class
