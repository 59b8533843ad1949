' Builds the sales form's layout from the loaded voucher. It decides which tab pages stay visible,
' and which grid columns are shown and how they are formatted. It also stores default account
' values that the grids use when rows are added. settingForm reads the voucher's per-tab flags
' (Dk1, Dk2, Cp, Ck, Vat) together with system settings. It relies on the grid Tag prefixes and
' page Tags that it sets itself at the start, so those assignments must stay ahead of the per-grid
' blocks.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.Report.Common
Imports TELDARA.Inventory
Imports TELDARA.Transaction

Partial Public Class BanHangForm
    Inherits FormBase16

#Region "Setting Form Controls"
    ''' <summary>
    ''' Configures the form once _voucher and RefInfo are loaded. Every step reads _voucher, so
    ''' calling it before the voucher exists would apply defaults from an empty object.
    ''' </summary>
    Public Sub settingForm()
        Dim grid As GridControl
        Dim colPrefix As String
        Dim i As Integer
        Dim format1 As String
        Dim format2 As String
        Dim format3 As String
        Dim format4 As String
        Dim showOptional As Boolean
        Dim colName As String
        Dim showDebitExtra As Boolean

        ' Each key control takes its tab-stop state from one form flag, so it joins or leaves
        ' keyboard navigation as that flag changes.
        SetControlTabStop(GetContractNo(Me), _isAddingNew)
        SetControlTabStop(GetPromotionCode(Me), _isLocked)
        SetControlTabStop(GetVvCode(Me), _hasChanges)
        SetControlTabStop(GetPaymentCode(Me), _isLoadingGrid)

        grid = Nothing
        colPrefix = ""

        ' Each grid's Tag holds the column-name prefix that the blocks below read back. The debit
        ' and VAT grids get an empty prefix, so their column names are used unprefixed. The credit
        ' grid and GridK get resource-string prefixes. These Tags must be set before the prefix is
        ' read.
        SetControlTag2(GetDebitGrid(Me), "")
        SetControlTag2(GetCreditGrid(Me), GetResourceString(11308))
        SetControlTag2(GetGridK(Me), GetResourceString(11318))
        SetControlTag2(GetGridVat(Me), "")

        ' Restores the checkbox from the saved default setting, using its current checked state as
        ' the fallback. Transaction commands 32 and -32 then force it on, whatever was saved.
        SetCheckBoxChecked(GetDescriptionEditorCheckBox(Me), ToBooleanValue(GetDefaultSetting(Me, GetControlName(GetDescriptionEditorCheckBox(Me)), IsCheckBoxChecked(GetDescriptionEditorCheckBox(Me)))))
        If GetTransCommand(RefInfo) = 32 Or GetTransCommand(RefInfo) = -32 Then
            SetCheckBoxChecked(GetDescriptionEditorCheckBox(Me), True)
        End If

        ' Persists the edit-mode flag and the voucher's GetSoCt value as default settings for
        ' later lookups.
        SetDefaultSetting(Me, GetResourceString(11328), _isEditMode)
        SetDefaultSetting(Me, GetResourceString(11348), GetSoCt(_voucher))

        ' Page Tags carry a Boolean visibility decision. The debit page shows if either Dk tab is
        ' enabled, and the "other" page is always kept. The loop below acts on these Tags.
        SetControlTag2(GetPageDebitTab(Me), GetDk2Tab(_voucher) Or GetDk1Tab(_voucher))
        SetControlTag2(GetPageCreditTab(Me), GetCpTab(_voucher))
        SetControlTag2(GetPageTabK(Me), GetCkTab(_voucher))
        SetControlTag2(GetPageVat(Me), GetVatTab(_voucher))
        SetControlTag2(GetPageOther(Me), True)

        ' Writes into the subtotal grid at the row index equal to its fixed-row count, which is
        ' the first row after the fixed header rows.
        SetGridCell(GetSubtotalGrid(Me), GetFixedRowCount(GetFlexGridRows(GetSubtotalGrid(Me))), GetResourceString(11362), GetResourceString(11380))

        ' Walks the tab pages and hides each one whose Tag compares equal to False. Pages are
        ' hidden rather than removed, so their indices stay valid during the loop.
        For i = GetPagedControlCount(GetTabPages(GetMainTabs(Me))) - 1 To 0 Step -1
            If IsEqualCondition(GetControlTag(GetDockingTabPage(GetTabPages(GetMainTabs(Me)), i)), False, False) Then
                SetDockingTabPageTabVisible(GetDockingTabPage(GetTabPages(GetMainTabs(Me)), i), False)
            End If
        Next

        ' The debit grid block runs when either Dk1 or Dk2 is enabled. Columns belonging to the
        ' disabled one are hidden individually below.
        If GetDk1Tab(_voucher) Or GetDk2Tab(_voucher) Then
            grid = DirectCast(GetDebitGrid(Me), GridControl)
            colPrefix = CStr(ToStringValue(GetDataValue(ToObjectValue(GetControlTag(grid)), "")))
            setviewMA_KHO()

            ' Four number formats come from system settings. Each call also passes a format from
            ' GetNumericFormat and a resource string, so the settings store has a value to fall
            ' back on. format1 to format4 are applied to the amount-type columns of both Dk
            ' groups.
            format1 = CStr(GetSystemSetting(GetResourceString(130), GetResourceString(11466), GetResourceString(11486), GetNumericFormat(), GetResourceString(11502)))
            format2 = CStr(GetSystemSetting(GetResourceString(130), GetResourceString(11542), GetResourceString(11486), GetNumericFormat(), GetResourceString(11560)))
            format3 = CStr(GetSystemSetting(GetResourceString(130), GetResourceString(11598), GetResourceString(11486), GetNumericFormat(), GetResourceString(11622)))
            format4 = CStr(GetSystemSetting(GetResourceString(130), GetResourceString(11678), GetResourceString(11486), GetNumericFormat(), GetResourceString(11696)))
            ' A system setting decides whether three optional columns further down are shown.
            showOptional = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(11746), GetResourceString(1264), IntToText(0), GetResourceString(11774)))

            colName = String.Empty

            ' Each column is found by prefix plus resource name. It is changed only if
            ' GetColumnIndex finds it, so grids without that column are left alone. Account-code
            ' columns show only when the tab is on and its Tdk flag is off. For example, Dk2Tab
            ' True with Dk2Tdk True hides the column, but its default is still saved.
            colName = CStr(ConcatStrings(colPrefix, GetResourceString(10404)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                    SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk2Tab(_voucher) And Not GetDk2Tdk(_voucher))
                End If
                ' The default value is keyed by grid name plus column name, and that is the key
                ' the grid uses when filling new rows.
                SetDefaultSetting(Me, ConcatStrings(GetControlName(grid), colName), GetDk2MaTkNo(_voucher))
            End If
            colName = CStr(ConcatStrings(colPrefix, GetResourceString(10654)))
            ' The ID default is stored whether or not the matching column exists in the grid.
            SetDefaultSetting(Me, ConcatStrings(GetControlName(grid), colName), GetDk2IdTkNo(_voucher))

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(10426)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                    SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk2Tab(_voucher) And Not GetDk2Tdk(_voucher))
                End If
                SetDefaultSetting(Me, ConcatStrings(GetControlName(grid), colName), GetDk2MaTkCo(_voucher))
            End If
            colName = CStr(ConcatStrings(colPrefix, GetResourceString(10700)))
            SetDefaultSetting(Me, ConcatStrings(GetControlName(grid), colName), GetDk2IdTkCo(_voucher))

            ' The Dk2 value columns follow only the Dk2 tab flag, not Tdk, and each gets its own
            ' format from the set read above.
            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11822)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                    SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk2Tab(_voucher))
                End If
                SetRowColFormat(GetColumnByName(GetGridCols(grid), colName), format2)
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11834)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk2Tab(_voucher))
                SetRowColFormat(GetColumnByName(GetGridCols(grid), colName), format3)
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11852)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk2Tab(_voucher))
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11866)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk2Tab(_voucher))
                SetRowColFormat(GetColumnByName(GetGridCols(grid), colName), format4)
            End If

            ' This repeats the Dk2 account pattern for Dk1, using the Dk1 getters.
            colName = CStr(ConcatStrings(colPrefix, GetResourceString(10364)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                    SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk1Tab(_voucher) And Not GetDk1Tdk(_voucher))
                End If
                SetDefaultSetting(Me, ConcatStrings(GetControlName(grid), colName), GetDk1MaTkNo(_voucher))
            End If
            colName = CStr(ConcatStrings(colPrefix, GetResourceString(10572)))
            SetDefaultSetting(Me, ConcatStrings(GetControlName(grid), colName), GetDk1IdTkNo(_voucher))

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(10384)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                    SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk1Tab(_voucher) And Not GetDk1Tdk(_voucher))
                End If
                SetDefaultSetting(Me, ConcatStrings(GetControlName(grid), colName), GetDk1MaTkCo(_voucher))
            End If
            colName = CStr(ConcatStrings(colPrefix, GetResourceString(10614)))
            SetDefaultSetting(Me, ConcatStrings(GetControlName(grid), colName), GetDk1IdTkCo(_voucher))

            ' The same resource key names both the format1 setting and this column. Only the
            ' format is set here, and visibility is left unchanged.
            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11466)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColFormat(GetColumnByName(GetGridCols(grid), colName), format1)
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11886)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk1Tab(_voucher))
                SetRowColFormat(GetColumnByName(GetGridCols(grid), colName), format2)
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11896)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk1Tab(_voucher))
                SetRowColFormat(GetColumnByName(GetGridCols(grid), colName), format3)
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11678)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk1Tab(_voucher))
                SetRowColFormat(GetColumnByName(GetGridCols(grid), colName), format4)
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11912)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), GetDk1Tab(_voucher))
            End If

            ' These three columns follow the optional-columns system setting rather than any
            ' voucher flag.
            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11924)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), showOptional)
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11942)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), showOptional)
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11958)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), showOptional)
            End If

            ' Visibility here depends on individual bits of _currentRowIndex. Bit 1 controls this
            ' column, bit 2 the next and bit 4 the one after. A value of 5 shows the first and
            ' third columns and hides the second.
            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11976)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), _currentRowIndex.HasFlag(1))
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(11990)))
            If GetColumnIndex(GetGridCols(grid), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(grid), colName), _currentRowIndex.HasFlag(2))
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(12018)))
            If GetColumnIndex(GetGridCols(GetDebitGrid(Me)), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), colName), _currentRowIndex.HasFlag(4))
            End If

            ' The setting name and the column name share one resource key. If the setting is
            ' missing, the fallback value 0 is passed, so the column's visibility comes from
            ' parsing that fallback.
            showDebitExtra = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(12036), GetResourceString(160), IntToText(0), GetResourceString(12056)))
            colName = CStr(ConcatStrings(colPrefix, GetResourceString(12036)))
            If GetColumnIndex(GetGridCols(GetDebitGrid(Me)), colName) >= 0 Then
                SetRowColVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), colName), showDebitExtra)
            End If

            colName = CStr(ConcatStrings(colPrefix, GetResourceString(2084)))
            ' Control states are refreshed only after all debit-grid columns have been shown,
            ' hidden and formatted.
            RefreshControlStates()
        End If

        ' Cp account text boxes hold the ID in Tag and the visible code in Value, so lookups can
        ' use the ID without re-resolving the code.
        If GetCpTab(_voucher) Then
            SetC1TextBoxTag(GetAccountCodeCoCp(Me), GetCpIdTkCo(_voucher))
            SetC1TextBoxValue(GetAccountCodeCoCp(Me), GetCpMaTkCo(_voucher))
            SetC1TextBoxTag(GetAccountCodeNoCp(Me), GetCpIdTkNo(_voucher))
            SetC1TextBoxValue(GetAccountCodeNoCp(Me), GetCpMaTkNo(_voucher))

            ' The credit grid's prefix comes from the Tag set at the start. Its defaults and
            ' columns are addressed as grid name plus prefix plus column. These columns are
            ' fetched by name without an index check and are hidden only by the Cp Tdk flag.
            grid = DirectCast(GetCreditGrid(Me), GridControl)
            colPrefix = CStr(ToStringValue(GetDataValue(ToObjectValue(GetControlTag(grid)), "")))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10364)), GetCpMaTkNo(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10572)), GetCpIdTkNo(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10384)), GetCpMaTkCo(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10614)), GetCpIdTkCo(_voucher))
            SetRowColVisible(GetColumnByName(GetGridCols(grid), ConcatStrings(colPrefix, GetResourceString(10364))), Not GetCpTdk(_voucher))
            SetRowColVisible(GetColumnByName(GetGridCols(grid), ConcatStrings(colPrefix, GetResourceString(10384))), Not GetCpTdk(_voucher))
        End If

        ' The Ck block mirrors the Cp block, using GridK and the Ck getters.
        If GetCkTab(_voucher) Then
            SetC1TextBoxTag(GetAccountCodeCoCk(Me), GetCkIdTkCo(_voucher))
            SetC1TextBoxValue(GetAccountCodeCoCk(Me), GetCkMaTkCo(_voucher))
            SetC1TextBoxTag(GetAccountCodeNoCk(Me), GetCkIdTkNo(_voucher))
            SetC1TextBoxValue(GetAccountCodeNoCk(Me), GetCkMaTkNo(_voucher))

            grid = DirectCast(GetGridK(Me), GridControl)
            colPrefix = CStr(ToStringValue(GetDataValue(ToObjectValue(GetControlTag(grid)), "")))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10364)), GetCkMaTkNo(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10572)), GetCkIdTkNo(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10384)), GetCkMaTkCo(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10614)), GetCkIdTkCo(_voucher))
            SetRowColVisible(GetColumnByName(GetGridCols(grid), ConcatStrings(colPrefix, GetResourceString(10364))), Not GetCkTdk(_voucher))
            SetRowColVisible(GetColumnByName(GetGridCols(grid), ConcatStrings(colPrefix, GetResourceString(10384))), Not GetCkTdk(_voucher))
        End If

        ' The VAT grid takes the same four account defaults as the other grids, plus five more
        ' fields from the voucher's Vat getters. Its two account columns are hidden when the Vat
        ' Tdk flag is set.
        If GetVatTab(_voucher) Then
            grid = DirectCast(GetGridVat(Me), GridControl)
            colPrefix = CStr(ToStringValue(GetDataValue(ToObjectValue(GetControlTag(grid)), "")))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10364)), GetVatMaTkNo(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10572)), GetVatIdTkNo(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10384)), GetVatMaTkCo(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10614)), GetVatIdTkCo(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(10990)), GetVatMaNhom(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(11016)), GetVatIdNhom(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(802)), GetVatSoHoaDon(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(11164)), GetVatSoSeri(_voucher))
            SetDefaultSetting(Me, ConcatThreeStrings(GetControlName(grid), colPrefix, GetResourceString(11182)), GetVatMauSo(_voucher))
            SetRowColVisible(GetColumnByName(GetGridCols(grid), ConcatStrings(colPrefix, GetResourceString(10364))), Not GetVatTdk(_voucher))
            SetRowColVisible(GetColumnByName(GetGridCols(grid), ConcatStrings(colPrefix, GetResourceString(10384))), Not GetVatTdk(_voucher))
        End If

        ' Captions are backed up only after every grid's columns have been configured. Moving
        ' these calls earlier would record the layout as it was before setup.
        BackupGridCaption(GetDebitGrid(Me))
        BackupGridCaption(GetGridK(Me))
        BackupGridCaption(GetCreditGrid(Me))
        BackupGridCaption(GetGridVat(Me))
    End Sub
#End Region
End Class
