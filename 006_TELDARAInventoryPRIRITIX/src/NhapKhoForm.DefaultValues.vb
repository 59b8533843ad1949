' Fills default values into the cells of one row of a grid that is reached only through late
' binding. fillDefaultValue walks the grid's columns and picks a rule for each column by its field
' name, which is a prefix plus a suffix. A column is handled when its flag is set or when it is
' one of two fields that are always handled. The rules take values from form-level remembered
' defaults, the extras dictionary, text boxes on the form, the source and account tables cached in
' _fundTable and _gridTable, or a database row. Most rules write only into an empty cell, and
' several also fill a companion id or detail column. Every member name, column suffix and filter
' comes from LookupText, and an exception stops the walk and is shown as a notification.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Partial Public Class NhapKhoForm
    Inherits FormBase16

#Region " FUNCTION "

    ''' <summary>
    ''' Takes the grid as sender and a row index. Each member and cell access on sender is
    ''' late-bound, so sender must expose the members named through LookupText, or the call throws
    ''' and lands in the Catch. A ByRef parameter of a late-bound member can rewrite _row through
    ''' the copy-back flags, and later steps use the rewritten value.
    ''' </summary>
    Public Sub fillDefaultValue(sender As Object, _row As Integer)
        Dim fieldName As String = Nothing
        Dim prefix As String = Nothing
        Dim columnIndex As Integer
        Dim sourceId As Integer
        Dim accountText As String = Nothing
        Dim accountId As Integer
        Dim sourceRows As DataRow() = Nothing
        Dim accountRows As DataRow() = Nothing
        Dim itemAccountText As String = Nothing
        Dim itemAccountId As Integer
        Dim itemSourceId As Integer
        Dim itemSourceRows As DataRow() = Nothing
        Dim itemAccountRows As DataRow() = Nothing
        Dim defaultCode As String = Nothing
        Dim infoRow As DataRow = Nothing
        ' args and copyBack are rebuilt before each late-bound call. A True flag asks for the
        ' matching argument to be copied back after the call, so each call is followed by If
        ' copyBack(...) steps that reload columnIndex, _row or fieldName.
        Dim args As Object()
        Dim copyBack As Boolean()
        Dim cellValue As Object
        Try
            ' allowDefault is reassigned by each case that uses it before it is read, so a value
            ' left by an earlier column never decides a later one.
            Dim allowDefault As Boolean = False
            ' gridName starts every remembered-default key below. prefix is empty when the member
            ' returns nothing, and then field names are matched against the bare suffixes.
            Dim gridName As String = ToStringValue(LateGetMember(sender, Nothing, LookupText(10302), New Object() {}, Nothing, Nothing, Nothing))
            prefix = ToStringValue(GetDataValue(LateGetMember(sender, Nothing, LookupText(10314), New Object() {}, Nothing, Nothing, Nothing), ""))

            ' Walks column indexes with an exclusive upper bound: if the first member gives 0 and
            ' the second gives 5, indexes 0 to 4 are visited. VB evaluates both bounds once, when
            ' the loop starts.
            For columnIndex = ToIntValue(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10336), New Object() {}, Nothing, Nothing, Nothing)) To ToIntValue(SubtractValues(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10350), New Object() {}, Nothing, Nothing, Nothing), 1))
                args = New Object() {columnIndex}
                copyBack = New Boolean() {True}
                ' The column object is fetched by index, and its name member gives the field name
                ' that drives the Select Case below.
                Dim column As Object = LateGetMember(sender, Nothing, LookupText(10324), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then columnIndex = CInt(args(0))
                fieldName = ToStringValue(LateGetMember(column, Nothing, LookupText(10302), New Object() {}, Nothing, Nothing, Nothing))

                ' The column is fetched again by the same index, and the flag test below reads
                ' this second result.
                args = New Object() {columnIndex}
                copyBack = New Boolean() {True}
                column = LateGetMember(sender, Nothing, LookupText(10324), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then columnIndex = CInt(args(0))

                ' A column is handled when its flag member LookupText(160) is true. The fields
                ' prefix+LookupText(10364) and prefix+LookupText(10384) are handled whatever the
                ' flag says. Every other case, Case Else included, is reached only through the
                ' flag.
                If ToBoolValue(OrValues(OrValues(LateGetMember(column, Nothing, LookupText(160), New Object() {}, Nothing, Nothing, Nothing), CompareStrings(fieldName, ConcatStrings(prefix, LookupText(10364)), False) = 0), CompareStrings(fieldName, ConcatStrings(prefix, LookupText(10384)), False) = 0)) Then

                    ' The Case expressions are built at run time and compared in order, so the
                    ' first matching suffix wins. The cases with no body exist so that their
                    ' fields never fall to Case Else.
                    Select Case fieldName
                        Case ConcatStrings(prefix, LookupText(10364))
                            sourceId = 0
                            ' The column-collection member LookupText(10448) is asked about the
                            ' source column. A result of 0 or more is taken to mean the column is
                            ' present; otherwise sourceId stays 0. A null source value also reads
                            ' as 0.
                            If IsGreaterOrEqual(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {ConcatStrings(prefix, LookupText(10130))}, Nothing, Nothing, Nothing), 0, False) Then
                                sourceId = ToIntValue(GetDataValue(LateIndexGetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10130))}, Nothing), 0))
                            End If
                            ' Both operands of And are evaluated. The source-based fill runs only
                            ' when the source is nonzero and GetDk1Tab(_voucher) is true.
                            Dim hasSource As Boolean = sourceId <> 0 And GetDk1Tab(_voucher)
                            args = New Object() {_row, ConcatStrings(prefix, LookupText(10364))}
                            copyBack = New Boolean() {True, False}
                            ' Only the row argument is marked for copy-back here, so the field
                            ' name built for this call is not written back.
                            cellValue = LateGetMember(sender, Nothing, LookupText(10466), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            ' The source-based fill never overwrites text already in the cell; it
                            ' needs both hasSource and an empty cell.
                            If ToBoolValue(AndValues(hasSource, CompareValuesEqual(cellValue, "", False))) Then
                                accountText = ""
                                accountId = 0
                                ' _fundTable and _gridTable are loaded on first need and kept on
                                ' the form. They are shared with the prefix+LookupText(10404)
                                ' case, so later rows and calls reuse the same tables. Setting
                                ' either field to Nothing makes the next call load it again.
                                If _fundTable Is Nothing Then
                                    _fundTable = CType(LoadResourceTable(New NguonLucSubClass()), DataTable)
                                End If
                                If _gridTable Is Nothing Then
                                    _gridTable = CType(LoadAccountTable(Account), DataTable)
                                End If
                                ' Only the first row returned by the filter is used. A source with
                                ' no match leaves accountId at 0, and then nothing is written.
                                sourceRows = CType(SelectRows(_fundTable, ConcatStrings(LookupText(10498), IntToText(sourceId))), DataRow())
                                If sourceRows.Length > 0 Then
                                    ' A null account field reads as 0, which is handled the same
                                    ' way as having no account.
                                    accountId = ToIntValue(GetDataValue(GetRowField(sourceRows(0), LookupText(10592)), 0))
                                    If accountId <> 0 Then
                                        accountRows = CType(SelectRows(_gridTable, ConcatStrings(LookupText(10538), IntToText(accountId))), DataRow())
                                        If accountRows.Length > 0 Then
                                            accountText = GetRowField(accountRows(0), LookupText(10558)).ToString()
                                        End If
                                    End If
                                End If
                                ' The id is written whenever it is nonzero, even if the account
                                ' row was not found. For example, source 5 mapped to account 12
                                ' with no row 12 in _gridTable writes 12 and an empty text.
                                If accountId <> 0 Then
                                    LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10572)), accountId}, Nothing)
                                    LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10364)), accountText}, Nothing)
                                End If
                            End If
                            ' The cell is read again after the source-based fill, so the
                            ' form-level defaults below apply only when that fill left the cell
                            ' empty.
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10466), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            If IsEqualValue(cellValue, "", False) Then
                                ' The text default is keyed by grid name plus field name and falls
                                ' back to an empty string. The paired id default is keyed by grid
                                ' name, prefix and the id suffix and falls back to 0, so both keys
                                ' start with the grid name followed by the prefix.
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10364)), GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty)}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10572)), GetFormDefaultValue(Me, ConcatThreeStrings(gridName, prefix, LookupText(10572)), 0)}, Nothing)
                                ' SetRowTkaValues gets both text suffixes, the prefix, the cached
                                ' account table and the form's display switches. It is called only
                                ' after both default cells are written, and the row's cache entry
                                ' is removed after it.
                                SetRowTkaValues(sender, _row, _gridTable, LookupText(10364), LookupText(10384), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                                RemoveTkaCacheEntry(sender, _row, prefix)
                            End If

                        ' Unlike the first case, this one checks neither the current cell nor
                        ' GetDk1Tab. Whenever the source maps to a nonzero account through field
                        ' LookupText(30304), the id and text cells are overwritten. It is reached
                        ' only when the column's flag is set.
                        Case ConcatStrings(prefix, LookupText(10404))
                            itemAccountText = ""
                            itemAccountId = 0
                            itemSourceId = 0
                            ' When the source column is absent, itemSourceId stays 0, and the
                            ' filter is still run with 0.
                            If IsGreaterOrEqual(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {ConcatStrings(prefix, LookupText(10130))}, Nothing, Nothing, Nothing), 0, False) Then
                                itemSourceId = ToIntValue(GetDataValue(LateIndexGetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10130))}, Nothing), 0))
                            End If
                            If _fundTable Is Nothing Then
                                _fundTable = CType(LoadResourceTable(New NguonLucSubClass()), DataTable)
                            End If
                            If _gridTable Is Nothing Then
                                _gridTable = CType(LoadAccountTable(Account), DataTable)
                            End If
                            itemSourceRows = CType(SelectRows(_fundTable, ConcatStrings(LookupText(10498), IntToText(itemSourceId))), DataRow())
                            If itemSourceRows.Length > 0 Then
                                itemAccountId = ToIntValue(GetDataValue(GetRowField(itemSourceRows(0), LookupText(30304)), 0))
                                If itemAccountId <> 0 Then
                                    itemAccountRows = CType(SelectRows(_gridTable, ConcatStrings(LookupText(10538), IntToText(itemAccountId))), DataRow())
                                    If itemAccountRows.Length > 0 Then
                                        itemAccountText = GetRowField(itemAccountRows(0), LookupText(10558)).ToString()
                                    End If
                                End If
                            End If
                            If itemAccountId <> 0 Then
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10654)), itemAccountId}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10404)), itemAccountText}, Nothing)
                            End If

                        ' Repeats the form-default fallback of the first case for the second text
                        ' column, with the id going to prefix+LookupText(10614). There is no
                        ' source-based step here.
                        Case ConcatStrings(prefix, LookupText(10384))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10466), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            If IsEqualValue(cellValue, "", False) Then
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10384)), GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty)}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10614)), GetFormDefaultValue(Me, ConcatThreeStrings(gridName, prefix, LookupText(10614)), 0)}, Nothing)
                                SetRowTkaValues(sender, _row, _gridTable, LookupText(10364), LookupText(10384), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
                                RemoveTkaCacheEntry(sender, _row, prefix)
                            End If

                        ' The member read here is LookupText(10722), not the cell-value member the
                        ' other cases use. Its result, with null read as 0, becomes allowDefault.
                        ' The cell is filled only when it is empty and that flag is true, and both
                        ' checks are always evaluated.
                        Case ConcatStrings(prefix, LookupText(146))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            allowDefault = ToBoolValue(GetDataValue(cellValue, 0))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) And allowDefault Then
                                ' The value comes from the extras dictionary under the field name
                                ' itself, or an empty string when that key is absent.
                                LateIndexSetValue(sender, New Object() {_row, fieldName, CType(GetExtraValues(), IDictionary(Of String, Object)).TryGet(Of String)(fieldName, String.Empty)}, Nothing)
                                ' The two companion columns are named without the prefix. Each is
                                ' filled from the extras dictionary only if the grid has it, and
                                ' the second is read as an Integer, with 0 when the key is
                                ' missing.
                                If IsGreaterOrEqual(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {LookupText(10748)}, Nothing, Nothing, Nothing), 0, False) Then
                                    LateIndexSetValue(sender, New Object() {_row, LookupText(10748), CType(GetExtraValues(), IDictionary(Of String, Object)).TryGet(Of String)(LookupText(10748), String.Empty)}, Nothing)
                                End If
                                If IsGreaterOrEqual(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {LookupText(10764)}, Nothing, Nothing, Nothing), 0, False) Then
                                    LateIndexSetValue(sender, New Object() {_row, LookupText(10764), CType(GetExtraValues(), IDictionary(Of String, Object)).TryGet(Of Integer)(LookupText(10764), 0)}, Nothing)
                                End If
                            End If

                        ' The same pattern holds for this case and the ones after it, through
                        ' prefix+LookupText(662). When the flag is set and the cell is empty, the
                        ' text takes the form default keyed by grid name plus field name, and its
                        ' paired column takes the default keyed by grid name, prefix and that
                        ' column's suffix, or 0.
                        Case ConcatStrings(prefix, LookupText(10778))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            allowDefault = ToBoolValue(GetDataValue(cellValue, 0))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) And allowDefault Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty)}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10794)), GetFormDefaultValue(Me, ConcatThreeStrings(gridName, prefix, LookupText(10794)), 0)}, Nothing)
                            End If

                        Case ConcatStrings(prefix, LookupText(290))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            allowDefault = ToBoolValue(GetDataValue(cellValue, 0))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) And allowDefault Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty)}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10810)), GetFormDefaultValue(Me, ConcatThreeStrings(gridName, prefix, LookupText(10810)), 0)}, Nothing)
                            End If

                        Case ConcatStrings(prefix, LookupText(10824))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            allowDefault = ToBoolValue(GetDataValue(cellValue, 0))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) And allowDefault Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty)}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10840)), GetFormDefaultValue(Me, ConcatThreeStrings(gridName, prefix, LookupText(10840)), 0)}, Nothing)
                            End If

                        Case ConcatStrings(prefix, LookupText(414))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            allowDefault = ToBoolValue(GetDataValue(cellValue, 0))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) And allowDefault Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty)}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10856)), GetFormDefaultValue(Me, ConcatThreeStrings(gridName, prefix, LookupText(10856)), 0)}, Nothing)
                            End If

                        Case ConcatStrings(prefix, LookupText(10870))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            allowDefault = ToBoolValue(GetDataValue(cellValue, 0))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) And allowDefault Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty)}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10886)), GetFormDefaultValue(Me, ConcatThreeStrings(gridName, prefix, LookupText(10886)), 0)}, Nothing)
                            End If

                        Case ConcatStrings(prefix, LookupText(540))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            allowDefault = ToBoolValue(GetDataValue(cellValue, 0))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) And allowDefault Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty)}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10902)), GetFormDefaultValue(Me, ConcatThreeStrings(gridName, prefix, LookupText(10902)), 0)}, Nothing)
                            End If

                        Case ConcatStrings(prefix, LookupText(10916))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            allowDefault = ToBoolValue(GetDataValue(cellValue, 0))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) And allowDefault Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty)}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10932)), GetFormDefaultValue(Me, ConcatThreeStrings(gridName, prefix, LookupText(10932)), 0)}, Nothing)
                            End If

                        Case ConcatStrings(prefix, LookupText(662))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            allowDefault = ToBoolValue(GetDataValue(cellValue, 0))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) And allowDefault Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty)}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(2828)), GetFormDefaultValue(Me, ConcatThreeStrings(gridName, prefix, LookupText(2828)), 0)}, Nothing)
                            End If

                        ' Skipped for the grid whose name equals the name of GetCtGrid(Me). On any
                        ' other grid it fills the prefix+LookupText(802) cell, and only when that
                        ' cell is empty.
                        Case ConcatStrings(prefix, LookupText(930))
                            If IsNotEqualValue(LateGetMember(sender, Nothing, LookupText(10302), New Object() {}, Nothing, Nothing, Nothing), GetControlName(GetCtGrid(Me)), False) Then
                                If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(802))}, Nothing)) Then
                                    defaultCode = ToStringValue(GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty))
                                    ' With no remembered code, the text of GetSoCtBox is written,
                                    ' and the current field's cell value is remembered under the
                                    ' grid-plus-field key. With a remembered code, the new value
                                    ' comes from GenerateAutoCode given that code, '/' and 0, and
                                    ' the remembered value is not updated here.
                                    If CompareStrings(defaultCode, "", False) = 0 Then
                                        LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(802)), GetTextBoxText(GetSoCtBox(Me))}, Nothing)
                                        SetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing))
                                    Else
                                        LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(802)), GenerateAutoCode(defaultCode, "/"c, 0)}, Nothing)
                                    End If
                                End If
                            End If

                        ' Copies the form's GetDienGiaiBox text into an empty cell. An empty text
                        ' box leaves the cell untouched.
                        Case ConcatStrings(prefix, LookupText(10948))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10466), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            If IsEqualValue(cellValue, "", False) Then
                                If CompareStrings(GetTextBoxText(GetDienGiaiBox(Me)), "", False) <> 0 Then
                                    LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10948)), GetTextBoxText(GetDienGiaiBox(Me))}, Nothing)
                                End If
                            End If

                        Case ConcatStrings(prefix, LookupText(10990))
                            ' Fills the code and its companion from remembered defaults, with
                            ' Nothing as the fallback, then tries to complete the
                            ' prefix+LookupText(11068) cell from the database row for that code.
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) Then
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10990)), GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), Nothing)}, Nothing)
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11016)), GetFormDefaultValue(Me, ConcatThreeStrings(gridName, prefix, LookupText(11016)), Nothing)}, Nothing)
                                ' The row is looked up by the code just written. If no
                                ' remembered code exists and the cell stays Nothing, the
                                ' lookup is made with an empty code.
                                infoRow = CType(GetDbRowInfo(LookupText(11042), LookupText(10990), ToStringValue(GetDataValue(LateIndexGetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(10990))}, Nothing), "")), "", _connection), DataRow)
                                If infoRow IsNot Nothing Then
                                    ' A value already in prefix+LookupText(11068) is kept; only an
                                    ' empty cell takes the looked-up field.
                                    If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11068))}, Nothing)) Then
                                        LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11068)), GetRowField(infoRow, LookupText(11086))}, Nothing)
                                    End If
                                End If
                                ' Runs even when no database row was found, as long as the cell
                                ' already holds a value. The result is the LookupText(11120) value
                                ' times the LookupText(11068) value, divided by 100, with each
                                ' missing operand counted as 0. For example, 2,000,000 and 10 give
                                ' 200,000 before RoundAmount.
                                If Not IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11068))}, Nothing)) Then
                                    LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11100)), RoundAmount(ToDecimalValue(DivideValues(MultiplyValues(GetDataValue(LateIndexGetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11120))}, Nothing), 0), GetDataValue(LateIndexGetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11068))}, Nothing), 0)), 100)))}, Nothing)
                                End If
                            End If

                        ' Matched with no body so that this field never gets a Case Else default;
                        ' the prefix+LookupText(930) case is what fills its cell.
                        Case ConcatStrings(prefix, LookupText(802))

                        ' Fills an empty cell from GetValueTextBox, then remembers the written
                        ' value under the sender's name plus the field name, the same key form
                        ' that GetFormDefaultValue reads elsewhere.
                        Case ConcatStrings(prefix, LookupText(11146))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11146))}, Nothing)) Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetTextBoxValue(GetValueTextBox(Me))}, Nothing)
                                SetFormDefaultValue(Me, ToStringValue(ConcatenateValues(LateGetMember(sender, Nothing, LookupText(10302), New Object() {}, Nothing, Nothing, Nothing), fieldName)), LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing))
                            End If

                        ' These two cases read the remembered default under the sender's name plus
                        ' the field name, falling back to an empty string, and only for an empty
                        ' cell.
                        Case ConcatStrings(prefix, LookupText(11164))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetFormDefaultValue(Me, ToStringValue(ConcatenateValues(LateGetMember(sender, Nothing, LookupText(10302), New Object() {}, Nothing, Nothing, Nothing), fieldName)), String.Empty)}, Nothing)
                            End If

                        Case ConcatStrings(prefix, LookupText(11182))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetFormDefaultValue(Me, ToStringValue(ConcatenateValues(LateGetMember(sender, Nothing, LookupText(10302), New Object() {}, Nothing, Nothing, Nothing), fieldName)), String.Empty)}, Nothing)
                            End If

                        ' The main value comes from the extras dictionary under the key
                        ' LookupText(146) without the prefix, not under this column's own suffix.
                        ' The prefix+LookupText(11218) column takes the extras key
                        ' LookupText(10748), and each companion is filled only if the grid has it.
                        Case ConcatStrings(prefix, LookupText(11198))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, fieldName}, Nothing)) Then
                                LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11198)), CType(GetExtraValues(), IDictionary(Of String, Object)).TryGet(Of String)(LookupText(146), "")}, Nothing)
                                If IsGreaterOrEqual(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {ConcatStrings(prefix, LookupText(11218))}, Nothing, Nothing, Nothing), 0, False) Then
                                    LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11218)), CType(GetExtraValues(), IDictionary(Of String, Object)).TryGet(Of String)(LookupText(10748), "")}, Nothing)
                                End If
                                If IsGreaterOrEqual(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {ConcatStrings(prefix, LookupText(11240))}, Nothing, Nothing, Nothing), 0, False) Then
                                    LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11240)), CType(GetExtraValues(), IDictionary(Of String, Object)).TryGet(Of String)(LookupText(11240), "")}, Nothing)
                                End If
                                If IsGreaterOrEqual(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {ConcatStrings(prefix, LookupText(11258))}, Nothing, Nothing, Nothing), 0, False) Then
                                    LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11258)), CType(GetExtraValues(), IDictionary(Of String, Object)).TryGet(Of String)(LookupText(11258), "")}, Nothing)
                                End If
                            End If

                        ' Runs only when prefix+LookupText(11198) is empty and this column exists
                        ' and is empty. It then writes GetOngBaBox text and overwrites the two
                        ' companions, if present, with GetDiaChiTextBox and GetMsThueTextBox text
                        ' without checking them. Columns are visited in index order, so when the
                        ' prefix+LookupText(11198) column comes first and its fill leaves a value,
                        ' this case is skipped.
                        Case ConcatStrings(prefix, LookupText(11218))
                            If IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11198))}, Nothing)) Then
                                If ToBoolValue(AndValues(CompareValuesGreaterEqual(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {ConcatStrings(prefix, LookupText(11218))}, Nothing, Nothing, Nothing), 0, False), IsDataEmpty(LateIndexGetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11218))}, Nothing)))) Then
                                    LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11218)), GetTextBoxText(GetOngBaBox(Me))}, Nothing)
                                    If IsGreaterOrEqual(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {ConcatStrings(prefix, LookupText(11240))}, Nothing, Nothing, Nothing), 0, False) Then
                                        LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11240)), GetTextBoxText(GetDiaChiTextBox(Me))}, Nothing)
                                    End If
                                    If IsGreaterOrEqual(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(10448), New Object() {ConcatStrings(prefix, LookupText(11258))}, Nothing, Nothing, Nothing), 0, False) Then
                                        LateIndexSetValue(sender, New Object() {_row, ConcatStrings(prefix, LookupText(11258)), GetTextBoxText(GetMsThueTextBox(Me))}, Nothing)
                                    End If
                                End If
                            End If

                        ' Matched with no body so that these companion fields, which the two cases
                        ' above fill, never fall to Case Else.
                        Case ConcatStrings(prefix, LookupText(11240))

                        Case ConcatStrings(prefix, LookupText(11258))

                        ' Works like the prefix+LookupText(10948) case: an empty cell takes the
                        ' GetDienGiaiBox text, but only when that text is not empty.
                        Case ConcatStrings(prefix, LookupText(10970))
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10466), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            If IsEqualValue(cellValue, "", False) Then
                                If CompareStrings(GetTextBoxText(GetDienGiaiBox(Me)), "", False) <> 0 Then
                                    LateIndexSetValue(sender, New Object() {_row, fieldName, GetTextBoxText(GetDienGiaiBox(Me))}, Nothing)
                                End If
                            End If

                        ' Any other flagged column: an empty cell takes the form default keyed by
                        ' grid name plus field name, or an empty string.
                        Case Else
                            args = New Object() {_row, fieldName}
                            copyBack = New Boolean() {True, True}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10466), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then _row = CInt(args(0))
                            If copyBack(1) Then fieldName = CStr(args(1))
                            If IsEqualValue(cellValue, "", False) Then
                                LateIndexSetValue(sender, New Object() {_row, fieldName, GetFormDefaultValue(Me, ConcatStrings(gridName, fieldName), String.Empty)}, Nothing)
                            End If
                    End Select
                End If
            Next

        Catch ex As Exception
            ' Any failure, including a member the grid lacks, ends the column walk. Cells already
            ' written keep their values, and the error is only shown, not rethrown.
            ShowNotification(GetErrorMessage(ex), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

#End Region
End Class
