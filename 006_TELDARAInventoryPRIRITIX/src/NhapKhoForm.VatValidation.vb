' Validates an edit in a grid cell before it is committed. It picks a branch by the edited
' column's name and, for most lookup columns, opens a picker list over a cached table; the edit is
' rejected when nothing is picked. A matching pair of columns lets an empty cell through when the
' column or its partner already holds a value in the current row. Picking a row can fill other
' cells, set extra values on the form and copy a related cost factor into the row. Invoice number,
' date and serial edits check for an existing invoice and only warn. The cached tables in
' _gridTable and _lookupTable are form fields shared with other code.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Partial Public Class NhapKhoForm
    Inherits FormBase16

#Region "Grid"
    ''' <summary>
    ''' Handler for the grid's validate-edit event; sender is used only through late binding.
    ''' Setting e.Cancel to True rejects the typed value. Leaving it unchanged accepts the value.
    ''' Any exception is reported and leaves e.Cancel as it stood when the exception happened.
    ''' </summary>
    Private Sub ValidateGridCell(sender As Object, e As ValidateEditEventArgs)
        ' Scratch variables are declared once and reused by every Case branch, so a branch must
        ' not rely on a value left by another.
        Dim editor As Object
        Dim editorText As Object
        Dim target As Object
        Dim cellValue As Object
        Dim args As Object()
        Dim copyBack As Boolean()
        Dim resultRow As DataRow
        Dim selectedRow As DataRow
        Dim detailRow As DataRow
        Dim costFactorId As Integer
        Dim foundRows As DataRow()
        ' The prefix comes from a member of the grid, with GetDataValue returning "" when that
        ' member is empty. It is prepended to most Case labels, so the same handler serves any
        ' grid whose column names carry that prefix.
        Dim prefix As String = CStr(GetDataValue(LateGetMember(sender, Nothing, LookupText(10314), New Object() {}, Nothing, Nothing, Nothing), ""))
        ' Resolves the column name by reading the member for e.Col, then two more members down a
        ' chain; the resulting string is what every Case label is compared with.
        Dim colName As String = CStr(LateGetMember(LateGetMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {e.Col}, Nothing, Nothing, Nothing), Nothing, LookupText(10302), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(18784), New Object() {}, Nothing, Nothing, Nothing))
        Try
            ' Case labels are built at run time and tried in order, so if two labels ever come out
            ' equal only the first matching branch runs.
            Select Case colName
                ' First of a pair of account columns that mirror each other: each picks from the
                ' same account table and afterwards refreshes the other column's data.
                Case prefix & LookupText(10364)
                    ' The account table is loaded once and kept in _gridTable for later edits;
                    ' both account branches share it.
                    If _gridTable Is Nothing Then
                        _gridTable = CType(LoadAccountTable(Account, LookupText(12128)), DataTable)
                    End If
                    ' The row filter is reset on every edit, because a picker or other code may
                    ' have left a different filter on the shared default view.
                    _gridTable.DefaultView.RowFilter = LookupText(12128)
                    ' Reads the active editor and its current text; that text seeds the picker's
                    ' search.
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    ' The picker filter string is built by wrapping the prefix between fixed
                    ' pieces, so it follows the same prefix as the column names. A returned
                    ' Nothing means the user picked no row.
                    resultRow = Account.SelectList(Me, sender, _gridTable, LookupText(21156) & prefix & LookupText(21172) & prefix & LookupText(10572), LookupText(10558), editorText, AccountKind.Detail)
                    ' The editor text goes back into the editor after the picker runs. If the
                    ' picker changed the value it was given, that change becomes the cell's edited
                    ' text.
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                    selectedRow = resultRow
                    ' With no row picked, the edit is rejected and the editor keeps focus.
                    ' Otherwise the picked row is applied.
                    If selectedRow Is Nothing Then
                        e.Cancel = True
                    Else
                        ' Applies the picked account to the row. The flag passed as True is shared
                        ' by both account branches.
                        ApplySelectedRow(sender, selectedRow, LookupText(21206), True)
                        ' Reads the partner account column in the current row (the row is taken
                        ' from the grid member, not from e.Row). It passes that value with
                        ' _gridTable so the partner cell's attribute data is rebuilt against the
                        ' same table.
                        SetUserDataAttrByTable(sender, sender(LateGetMember(sender, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), LookupText(10384)).ToString(), _gridTable, LookupText(21302), False)
                    End If

                ' Mirror of the previous branch with the two account columns swapped. The picker
                ' filter differs only in its middle piece.
                Case prefix & LookupText(10384)
                    If _gridTable Is Nothing Then
                        _gridTable = CType(LoadAccountTable(Account, LookupText(12128)), DataTable)
                    End If
                    _gridTable.DefaultView.RowFilter = LookupText(12128)
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    resultRow = Account.SelectList(Me, sender, _gridTable, LookupText(21156) & prefix & LookupText(21402) & prefix & LookupText(10614), LookupText(10558), editorText, AccountKind.Detail)
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                    selectedRow = resultRow
                    If selectedRow Is Nothing Then
                        e.Cancel = True
                    Else
                        ' The second Case refreshes the other column's data, so editing either
                        ' account of the pair keeps both consistent.
                        ApplySelectedRow(sender, selectedRow, LookupText(21302), True)
                        SetUserDataAttrByTable(sender, sender(LateGetMember(sender, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), LookupText(10364)).ToString(), _gridTable, LookupText(21206), False)
                    End If

                ' First column of a pair that shares one picker source. An empty edit is allowed
                ' only when this column or its partner already has a value in the current row;
                ' otherwise the picker opens, even with empty text.
                Case prefix & LookupText(146)
                    ' The empty-text check compares the editor's late-bound text with "". Only
                    ' empty edits take the shortcut path below.
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
                        target = sender
                        ' Arguments are the current row, read from the grid's row member, and this
                        ' column's full name. The lookup through LookupText(10722) returns the
                        ' cell value for that row and column.
                        args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(146)}
                        ' copyBack marks the row argument as writable back. After the late-bound
                        ' call, copyBack(0) is True only if the callee took that argument by
                        ' reference. In that case the possibly changed row is stored back on the
                        ' grid, as a ByRef property argument would be in early-bound code.
                        copyBack = New Boolean() {True, False}
                        cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                        If copyBack(0) Then
                            LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                        End If
                        ' GetDataValue turns an empty cell into 0, so CBool is False for an empty
                        ' or zero cell. Only then is the partner column checked.
                        If Not CBool(GetDataValue(cellValue, 0)) Then
                            target = sender
                            ' Same read for the partner column. If either column holds a truthy
                            ' value the code falls through to the picker; if both are empty or
                            ' zero, Exit Select accepts the empty edit.
                            args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(10778)}
                            copyBack = New Boolean() {True, False}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then
                                LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                            End If
                            If Not CBool(GetDataValue(cellValue, 0)) Then
                                Exit Select
                            End If
                        End If
                    End If
                    ' Reached when the edit is non-empty or one of the pair has a value. The
                    ' row-specific picker below decides acceptance.
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    ' _currentSalesPartner is cast to DoiTuongClass to reach its SelectList
                    ' overload. ObjectTable is the source, filtered by a string built around the
                    ' prefix and narrowed by m_BIT_LOAI_DT.
                    resultRow = CType(_currentSalesPartner, DoiTuongClass).SelectList(Me, sender, ObjectTable, LookupText(21436) & prefix & LookupText(21452) & prefix & LookupText(10764), CType(m_BIT_LOAI_DT, eLoaiDoiTuong), LookupText(146), editorText, False, "", "")
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                    detailRow = resultRow
                    ' On a picked row, five of its fields are copied into the form's extra-values
                    ' dictionary, four of them as strings, so later code reads them without the
                    ' grid.
                    If detailRow Is Nothing Then
                        e.Cancel = True
                    Else
                        CType(GetExtraValues(), IDictionary(Of String, Object)).SetValue(LookupText(10764), detailRow(LookupText(10764)))
                        CType(GetExtraValues(), IDictionary(Of String, Object)).SetValue(LookupText(146), detailRow(LookupText(146)).ToString())
                        CType(GetExtraValues(), IDictionary(Of String, Object)).SetValue(LookupText(10748), detailRow(LookupText(10748)).ToString())
                        CType(GetExtraValues(), IDictionary(Of String, Object)).SetValue(LookupText(11240), detailRow(LookupText(11240)).ToString())
                        CType(GetExtraValues(), IDictionary(Of String, Object)).SetValue(LookupText(11258), detailRow(LookupText(11258)).ToString())
                        ' The cost-factor id is read from the picked row, with GetDataValue
                        ' mapping an empty field to 0. Zero means there is no factor to copy.
                        costFactorId = CInt(GetDataValue(detailRow(LookupText(2828)), 0))
                        If costFactorId <> 0 Then
                            ' The cost-factor table is loaded on first need and cached in
                            ' _lookupTable. The fee-factor column branch below uses the same
                            ' cache.
                            If _lookupTable Is Nothing Then
                                _lookupTable = CType(LoadCostFactorTable(_currentFeeFactor), DataTable)
                            End If
                            ' The filter is the fixed text followed by the number. For example, id
                            ' 7 makes LookupText(20148) & "7". Only the first matching row is
                            ' used.
                            foundRows = _lookupTable.Select(LookupText(20148) & costFactorId)
                            If foundRows.Length > 0 Then
                                ' Before writing, a property of the fee-factor column is set to
                                ' True through late binding. Both values are then written to
                                ' e.Row, the row being validated.
                                LateSetComplexMember(LateGetMember(sender, Nothing, LookupText(10324), New Object() {LookupText(662)}, Nothing, Nothing, Nothing), Nothing, LookupText(160), New Object() {True}, Nothing, Nothing, False, True)
                                ' The cell holding the factor id gets the number, and the
                                ' fee-factor column gets the text of the matched row's field of
                                ' the same name.
                                sender(e.Row, LookupText(2828)) = costFactorId
                                sender(e.Row, LookupText(662)) = foundRows(0)(LookupText(662)).ToString()
                            End If
                        End If
                    End If

                ' Second column of the first partner pair. It checks only its own cell when empty
                ' and then opens the same picker with a different filter piece. It copies no extra
                ' values.
                Case prefix & LookupText(10778)
                    ' An empty edit is accepted only when this column's current cell is empty or
                    ' zero. Otherwise the picker runs.
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
                        target = sender
                        args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(10778)}
                        copyBack = New Boolean() {True, False}
                        cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                        If copyBack(0) Then
                            LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                        End If
                        If Not CBool(GetDataValue(cellValue, 0)) Then
                            Exit Select
                        End If
                    End If
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    resultRow = CType(_currentSalesPartner, DoiTuongClass).SelectList(Me, sender, ObjectTable, LookupText(21436) & prefix & LookupText(21480) & prefix & LookupText(10794), CType(m_BIT_LOAI_DT, eLoaiDoiTuong), LookupText(146), editorText, False, "", "")
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                    ' This branch only accepts or rejects. The picked row is not applied anywhere
                    ' here.
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If

                ' First column of the funding-source pair. The empty-edit rule is the same as
                ' above: check this column, then its partner, and accept the empty value only if
                ' both are empty or zero.
                Case prefix & LookupText(290)
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
                        target = sender
                        args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(290)}
                        copyBack = New Boolean() {True, False}
                        cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                        If copyBack(0) Then
                            LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                        End If
                        If Not CBool(GetDataValue(cellValue, 0)) Then
                            target = sender
                            args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(10824)}
                            copyBack = New Boolean() {True, False}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then
                                LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                            End If
                            If Not CBool(GetDataValue(cellValue, 0)) Then
                                Exit Select
                            End If
                        End If
                    End If
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    ' Picks from _contractTable2 restricted to eLoaiNguonLuc.HopDong. The filter
                    ' string is built around the prefix as for the other pickers.
                    resultRow = _currentFundingSource.SelectList(Me, sender, eLoaiNguonLuc.HopDong, _contractTable2, LookupText(21510) & prefix & LookupText(21526) & prefix & LookupText(10810), LookupText(12306), editorText, "", "")
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If

                ' Partner of the funding-source column. It checks only itself when empty, then
                ' uses the same picker and table with its own filter piece.
                Case prefix & LookupText(10824)
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
                        target = sender
                        args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(10824)}
                        copyBack = New Boolean() {True, False}
                        cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                        If copyBack(0) Then
                            LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                        End If
                        If Not CBool(GetDataValue(cellValue, 0)) Then
                            Exit Select
                        End If
                    End If
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    resultRow = _currentFundingSource.SelectList(Me, sender, eLoaiNguonLuc.HopDong, _contractTable2, LookupText(21510) & prefix & LookupText(21554) & prefix & LookupText(10840), LookupText(12306), editorText, "", "")
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If

                ' First column of the expense-item pair. The same two-step empty check against
                ' itself and its partner comes before the picker.
                Case prefix & LookupText(414)
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
                        target = sender
                        args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(414)}
                        copyBack = New Boolean() {True, False}
                        cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                        If copyBack(0) Then
                            LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                        End If
                        If Not CBool(GetDataValue(cellValue, 0)) Then
                            target = sender
                            args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(10870)}
                            copyBack = New Boolean() {True, False}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then
                                LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                            End If
                            If Not CBool(GetDataValue(cellValue, 0)) Then
                                Exit Select
                            End If
                        End If
                    End If
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    ' The _currentExpenseItem picker over _itemCategoryTable takes the column key
                    ' and the editor text. No item type argument is passed, unlike the partner
                    ' pickers.
                    resultRow = _currentExpenseItem.SelectList(Me, sender, _itemCategoryTable, LookupText(21584) & prefix & LookupText(21600) & prefix & LookupText(10856), LookupText(414), editorText)
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If

                ' Partner of the expense-item column. It runs a single self-check on empty input,
                ' then the same picker with its own filter piece.
                Case prefix & LookupText(10870)
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
                        target = sender
                        args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(10870)}
                        copyBack = New Boolean() {True, False}
                        cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                        If copyBack(0) Then
                            LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                        End If
                        If Not CBool(GetDataValue(cellValue, 0)) Then
                            Exit Select
                        End If
                    End If
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    resultRow = _currentExpenseItem.SelectList(Me, sender, _itemCategoryTable, LookupText(21584) & prefix & LookupText(21628) & prefix & LookupText(10886), LookupText(414), editorText)
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If

                ' First column of the project pair. The empty edit is accepted only when both this
                ' column and its partner are empty or zero in the current row.
                Case prefix & LookupText(540)
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
                        target = sender
                        args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(540)}
                        copyBack = New Boolean() {True, False}
                        cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                        If copyBack(0) Then
                            LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                        End If
                        If Not CBool(GetDataValue(cellValue, 0)) Then
                            target = sender
                            args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(10916)}
                            copyBack = New Boolean() {True, False}
                            cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                            If copyBack(0) Then
                                LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                            End If
                            If Not CBool(GetDataValue(cellValue, 0)) Then
                                Exit Select
                            End If
                        End If
                    End If
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    ' Picks from _taskTable through _currentProject. A Nothing result rejects the
                    ' edit, the same rule used by every picker branch.
                    resultRow = _currentProject.SelectList(Me, sender, _taskTable, LookupText(21658) & prefix & LookupText(21674) & prefix & LookupText(10902), LookupText(540), editorText)
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If

                ' Partner of the project column. It runs a single self-check on empty input, then
                ' the same picker with its own filter piece.
                Case prefix & LookupText(10916)
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
                        target = sender
                        args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), prefix & LookupText(10916)}
                        copyBack = New Boolean() {True, False}
                        cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                        If copyBack(0) Then
                            LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                        End If
                        If Not CBool(GetDataValue(cellValue, 0)) Then
                            Exit Select
                        End If
                    End If
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    resultRow = _currentProject.SelectList(Me, sender, _taskTable, LookupText(21658) & prefix & LookupText(21702) & prefix & LookupText(10932), LookupText(540), editorText)
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If

                ' The fee-factor column label has no prefix. It allows an empty edit only when the
                ' current cell is already empty or zero.
                Case LookupText(662)
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
                        target = sender
                        args = New Object() {LateGetMember(target, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), LookupText(662)}
                        copyBack = New Boolean() {True, False}
                        cellValue = LateGetMember(sender, Nothing, LookupText(10722), args, Nothing, Nothing, copyBack)
                        If copyBack(0) Then
                            LateSetComplexMember(target, Nothing, LookupText(18924), New Object() {args(0)}, Nothing, Nothing, True, False)
                        End If
                        If Not CBool(GetDataValue(cellValue, 0)) Then
                            Exit Select
                        End If
                    End If
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    ' Uses the shared _lookupTable cache that the first partner branch fills. The
                    ' filter is a single fixed string, not one built around the prefix.
                    resultRow = _currentFeeFactor.SelectList(Me, sender, _lookupTable, LookupText(20516), LookupText(662), editorText)
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If

                ' An unprefixed column that uses the partner picker only when text was typed. An
                ' empty edit is always accepted here, the reverse of the other lookup branches.
                Case LookupText(11198)
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) <> "" Then
                        editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                        editorText = LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                        ' Same DoiTuongClass picker and ObjectTable as the partner branches, but
                        ' with a fixed filter. No values are copied from the picked row.
                        resultRow = CType(_currentSalesPartner, DoiTuongClass).SelectList(Me, sender, ObjectTable, LookupText(21732), CType(m_BIT_LOAI_DT, eLoaiDoiTuong), LookupText(146), editorText, False, "", "")
                        LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {editorText}, Nothing, Nothing, True, True)
                        If resultRow Is Nothing Then
                            e.Cancel = True
                        End If
                    End If

                ' A required column: an empty edit shows an alert, with 5 passed as its first
                ' numeric argument, and is rejected. Any non-empty text is accepted without
                ' further checks.
                Case LookupText(11218)
                    If LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing) = "" Then
                        ShowAlert(LookupText(21862), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                        e.Cancel = True
                    End If

                ' These two columns are among the fields copied into the extra values above. Edits
                ' to them are accepted with no validation.
                Case LookupText(11240)

                Case LookupText(11258)

                ' Invoice number edit. The new number comes from the editor, while the date and
                ' serial come from the current row's cells, so the check tests the combination as
                ' it will be after commit.
                Case LookupText(802)
                    Dim invoiceNo As Object = LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    ' An empty date cell falls back to the voucher date of _goodsTransaction, so a
                    ' number entered before a date is still checked against a date.
                    Dim invoiceDate As Date = CDate(GetDataValue(sender(LateGetMember(sender, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), LookupText(11146)), GetVoucherDate(_goodsTransaction)))
                    Dim invoiceSerial As String = sender(LateGetMember(sender, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), LookupText(11164)).ToString()
                    ' A match only shows a notification. The edit is still accepted, so duplicates
                    ' are warned about, not blocked.
                    If InvoiceExists(GoodsTransaction, CStr(invoiceNo), invoiceDate, invoiceSerial) Then
                        ShowNotification(LookupText(31932), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                    End If

                ' Invoice date edit. Here the date comes from the editor and the number and serial
                ' from the row.
                Case LookupText(11146)
                    Dim invoiceNo As String = sender(LateGetMember(sender, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), LookupText(802)).ToString()
                    ' CDate on the editor text throws if the text is not a date. The Catch below
                    ' then reports the error without setting e.Cancel, so the edit is not rejected
                    ' by this branch.
                    Dim invoiceDate As Date = CDate(LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing))
                    Dim invoiceSerial As String = sender(LateGetMember(sender, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), LookupText(11164)).ToString()
                    If InvoiceExists(GoodsTransaction, invoiceNo, invoiceDate, invoiceSerial) Then
                        ShowNotification(LookupText(31932), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                    End If

                ' Invoice serial edit. The number comes from the row, the date from the row with
                ' the voucher-date fallback, and the serial from the editor.
                Case LookupText(11164)
                    Dim invoiceNo As String = sender(LateGetMember(sender, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), LookupText(802)).ToString()
                    Dim invoiceDate As Date = CDate(GetDataValue(sender(LateGetMember(sender, Nothing, LookupText(18924), New Object() {}, Nothing, Nothing, Nothing), LookupText(11146)), GetVoucherDate(_goodsTransaction)))
                    Dim invoiceSerial As Object = LateGetMember(LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing), Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing)
                    If InvoiceExists(GoodsTransaction, invoiceNo, invoiceDate, CStr(invoiceSerial)) Then
                        ShowNotification(LookupText(31932), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                    End If

                ' VAT group column. There is no empty-text shortcut, so even an empty edit opens
                ' the picker and is rejected if nothing is picked.
                Case LookupText(10990)
                    Dim vatCode As String
                    editor = LateGetMember(sender, Nothing, LookupText(12276), New Object() {}, Nothing, Nothing, Nothing)
                    vatCode = CStr(LateGetMember(editor, Nothing, LookupText(17594), New Object() {}, Nothing, Nothing, Nothing))
                    ' Besides the filter and column key, the picker receives the voucher type id
                    ' from _voucher cast to eLoaiPhieu, so the list can depend on the voucher
                    ' type.
                    resultRow = _currentVatGroup.SelectList(Me, sender, _vatGroupTable, LookupText(21930), LookupText(10990), vatCode, CType(GetVoucherTypeId2(_voucher), eLoaiPhieu))
                    ' vatCode is written back to the editor, as in the other pickers. A code
                    ' passed back by the picker replaces the typed text.
                    LateSetComplexMember(editor, Nothing, LookupText(17594), New Object() {vatCode}, Nothing, Nothing, True, True)
                    If resultRow Is Nothing Then
                        e.Cancel = True
                    End If
            End Select
        Catch ex As Exception
            ' Any failure in a branch, including late-binding errors or bad conversions, is shown
            ' to the user with GetErrorMessage. The exception is not rethrown.
            ShowNotification(GetErrorMessage(ex), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
#End Region

End Class
