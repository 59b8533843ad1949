' Fills default values into one row of a grid, reading the grid's name, column prefix and columns
' by late binding so any grid with those members can be passed in. Each column that qualifies is
' matched by name (prefix plus a resource string) to a rule. Four account columns are first
' derived from the row's source ID through two lookup tables, then fall back to defaults saved per
' grid and column. Other columns take saved defaults, entries from GetOptions, header-control text
' or a generated code, and some rules store their result back through SetDefaultSetting. When
' every column has been handled, a property on the row object is set to 1.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports TELDARA.Inventory
Imports TELDARA.Transaction
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports TELDARA.Report.Common

Partial Public Class BanHangForm
    Inherits FormBase16

    ''' <summary>
    ''' sender is used only through late binding: its name and prefix properties, its columns
    ''' collection, a per-cell text member, a per-cell flag member, a row accessor and a (row,
    ''' column name) indexer. _row must be a valid row index for all of them. Cells that already
    ''' hold a value are left alone by every rule here, so calling this again on the same row only
    ''' fills what is still empty.
    ''' </summary>
    Public Sub fillDefaultValue(ByVal sender As Object, ByVal _row As Integer)
        ' Reused by each flag-gated case. It is reset from the cell's own flag before it is read,
        ' so no value carries over from an earlier column.
        Dim bUseDefault As Boolean = False
        ' The grid's name is the first part of every default-setting key. A cell's key is this
        ' name followed by the full column name, so a column p_Col in Grid1 reads the default
        ' stored under Grid1p_Col.
        Dim sGridName As String = CStr(CallByName(sender, GetResourceString(10302), CallType.Get))
        ' A missing prefix becomes "", and the names in the cases below are then just the resource
        ' strings.
        Dim sPrefix As String = CStr(GetDataValue(CallByName(sender, GetResourceString(10314), CallType.Get), ""))
        Dim sColName As String
        Dim iCol As Integer
        Dim iSourceID1 As Integer
        Dim sAccount1 As String
        Dim iAccountID1 As Integer
        Dim drSource1 As DataRow()
        Dim drAccount1 As DataRow()
        Dim iSourceID2 As Integer
        Dim sAccount2 As String
        Dim iAccountID2 As Integer
        Dim drSource2 As DataRow()
        Dim drAccount2 As DataRow()
        Dim iSourceID3 As Integer
        Dim sAccount3 As String
        Dim iAccountID3 As Integer
        Dim drSource3 As DataRow()
        Dim drAccount3 As DataRow()
        Dim iSourceID4 As Integer
        Dim sAccount4 As String
        Dim iAccountID4 As Integer
        Dim drSource4 As DataRow()
        Dim drAccount4 As DataRow()
        ' Set only in the case that looks up an info row in m_dtNVAT. It is Nothing when that
        ' lookup finds no row.
        Dim drInfo As DataRow
        ' Holds the last code saved for the code column. The next code is derived from it.
        Dim sLastCode As String

        ' Walks column indexes from one collection property up to one less than another. Cases run
        ' in grid column order, which matters where one case checks a cell that an earlier case
        ' may already have filled.
        For iCol = CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10336), CallType.Get) To CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10350), CallType.Get) - 1
            sColName = CStr(CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, iCol), GetResourceString(10302), CallType.Get))

            ' A column is handled when its boolean column property is set. The four account
            ' columns are handled even when that property is clear. Columns that fail both tests
            ' are skipped and keep their current value.
            If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, iCol), GetResourceString(160), CallType.Get) Or sColName = sPrefix & GetResourceString(10364) Or sColName = sPrefix & GetResourceString(10384) Or sColName = sPrefix & GetResourceString(10404) Or sColName = sPrefix & GetResourceString(10426) Then
                ' Column names are compared with the prefix added, so a grid whose prefix differs
                ' from the one used to build these names matches no case and falls to Case Else.
                Select Case sColName
                    Case sPrefix & GetResourceString(10364)
                        iSourceID1 = 0
                        ' Checks that the source-ID column exists before the cell is read. A
                        ' result of -1 leaves the ID at 0, which skips the derivation below.
                        If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, sPrefix & GetResourceString(10130)) >= 0 Then
                            iSourceID1 = CInt(GetDataValue(sender(_row, sPrefix & GetResourceString(10130)), 0))
                        End If
                        ' Derivation runs only when the ID is non-zero, GetDk1Tab(_voucher) is
                        ' true and the account cell's text is empty, so a value the user typed is
                        ' never replaced. All three parts are evaluated because And does not
                        ' short-circuit.
                        If iSourceID1 <> 0 And GetDk1Tab(_voucher) And CallByName(sender, GetResourceString(10466), CallType.Get, _row, sPrefix & GetResourceString(10364)) = "" Then
                            sAccount1 = ""
                            iAccountID1 = 0
                            ' Both tables are loaded the first time any account case needs them
                            ' and are then kept on the form, so later rows and calls use the
                            ' cached copies.
                            If _tableOpenItems Is Nothing Then
                                _tableOpenItems = CType(LoadNguonLucTable(New NguonLucSubClass()), DataTable)
                            End If
                            If AccountTable Is Nothing Then
                                AccountTable = CType(LoadTaiKhoanTable(_account), DataTable)
                            End If
                            ' Finds the row for this source ID. If no row matches, the account ID
                            ' stays 0 and nothing is written.
                            drSource1 = CType(SelectTableRows(_tableOpenItems, GetResourceString(10498) & iSourceID1), DataRow())
                            If drSource1.Length > 0 Then
                                ' Each of the four account cases reads a different field of the
                                ' source row, and that is the only difference between them in this
                                ' step. Here a missing or null field becomes 0.
                                iAccountID1 = CInt(GetDataValue(GetRowField(drSource1(0), GetResourceString(10518)), 0))
                                If iAccountID1 <> 0 Then
                                    ' Turns the account ID into its code through AccountTable. If
                                    ' the ID has no match, the ID is still written but the code
                                    ' cell gets "".
                                    drAccount1 = CType(SelectTableRows(AccountTable, GetResourceString(10538) & iAccountID1), DataRow())
                                    If drAccount1.Length > 0 Then
                                        sAccount1 = GetRowField(drAccount1(0), GetResourceString(10558)).ToString()
                                    End If
                                End If
                            End If
                            ' The ID and the code are written together only when an ID was found.
                            ' This keeps the pair consistent when the source row has no account.
                            If iAccountID1 <> 0 Then
                                sender(_row, sPrefix & GetResourceString(10572)) = iAccountID1
                                sender(_row, sPrefix & GetResourceString(10364)) = sAccount1
                            End If
                        End If
                        ' Runs after the derivation on purpose. It fills from the saved defaults
                        ' only when the derivation left the cell empty, for example when the
                        ' source ID is 0 or GetDk1Tab returned false.
                        If CallByName(sender, GetResourceString(10466), CallType.Get, _row, sColName) = "" Then
                            sender(_row, sPrefix & GetResourceString(10364)) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            ' The ID column's key uses the same grid-name-plus-column pattern and
                            ' falls back to 0. The code and its ID therefore come from the same
                            ' saved pair.
                            sender(_row, sPrefix & GetResourceString(10572)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(10572)), 0)
                        End If

                    Case sPrefix & GetResourceString(10384)
                        iSourceID2 = 0
                        If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, sPrefix & GetResourceString(10130)) >= 0 Then
                            iSourceID2 = CInt(GetDataValue(sender(_row, sPrefix & GetResourceString(10130)), 0))
                        End If
                        ' Same steps as the first account case. Only the field read from the
                        ' source row and the ID column written differ.
                        If iSourceID2 <> 0 And GetDk1Tab(_voucher) And CallByName(sender, GetResourceString(10466), CallType.Get, _row, sPrefix & GetResourceString(10384)) = "" Then
                            sAccount2 = ""
                            iAccountID2 = 0
                            If _tableOpenItems Is Nothing Then
                                _tableOpenItems = CType(LoadNguonLucTable(New NguonLucSubClass()), DataTable)
                            End If
                            If AccountTable Is Nothing Then
                                AccountTable = CType(LoadTaiKhoanTable(_account), DataTable)
                            End If
                            drSource2 = CType(SelectTableRows(_tableOpenItems, GetResourceString(10498) & iSourceID2), DataRow())
                            If drSource2.Length > 0 Then
                                ' This is the field that sets the second account apart from the
                                ' other three.
                                iAccountID2 = CInt(GetDataValue(GetRowField(drSource2(0), GetResourceString(10592)), 0))
                                If iAccountID2 <> 0 Then
                                    drAccount2 = CType(SelectTableRows(AccountTable, GetResourceString(10538) & iAccountID2), DataRow())
                                    If drAccount2.Length > 0 Then
                                        sAccount2 = GetRowField(drAccount2(0), GetResourceString(10558)).ToString()
                                    End If
                                End If
                            End If
                            If iAccountID2 <> 0 Then
                                ' Writes the ID first and the code second, as in every account
                                ' case.
                                sender(_row, sPrefix & GetResourceString(10614)) = iAccountID2
                                sender(_row, sPrefix & GetResourceString(10384)) = sAccount2
                            End If
                        End If
                        ' Fallback to the saved defaults, used when nothing was derived for this
                        ' account.
                        If CallByName(sender, GetResourceString(10466), CallType.Get, _row, sColName) = "" Then
                            sender(_row, sPrefix & GetResourceString(10384)) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            sender(_row, sPrefix & GetResourceString(10614)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(10614)), 0)
                        End If

                    Case sPrefix & GetResourceString(10404)
                        iSourceID3 = 0
                        If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, sPrefix & GetResourceString(10130)) >= 0 Then
                            iSourceID3 = CInt(GetDataValue(sender(_row, sPrefix & GetResourceString(10130)), 0))
                        End If
                        If iSourceID3 <> 0 And GetDk1Tab(_voucher) And CallByName(sender, GetResourceString(10466), CallType.Get, _row, sPrefix & GetResourceString(10404)) = "" Then
                            sAccount3 = ""
                            iAccountID3 = 0
                            If _tableOpenItems Is Nothing Then
                                _tableOpenItems = CType(LoadNguonLucTable(New NguonLucSubClass()), DataTable)
                            End If
                            If AccountTable Is Nothing Then
                                AccountTable = CType(LoadTaiKhoanTable(_account), DataTable)
                            End If
                            drSource3 = CType(SelectTableRows(_tableOpenItems, GetResourceString(10498) & iSourceID3), DataRow())
                            If drSource3.Length > 0 Then
                                ' This is the field that sets the third account apart from the
                                ' other three.
                                iAccountID3 = CInt(GetDataValue(GetRowField(drSource3(0), GetResourceString(10634)), 0))
                                If iAccountID3 <> 0 Then
                                    drAccount3 = CType(SelectTableRows(AccountTable, GetResourceString(10538) & iAccountID3), DataRow())
                                    If drAccount3.Length > 0 Then
                                        sAccount3 = GetRowField(drAccount3(0), GetResourceString(10558)).ToString()
                                    End If
                                End If
                            End If
                            If iAccountID3 <> 0 Then
                                sender(_row, sPrefix & GetResourceString(10654)) = iAccountID3
                                sender(_row, sPrefix & GetResourceString(10404)) = sAccount3
                            End If
                        End If
                        ' For the third and fourth accounts, the fallback also refreshes related
                        ' row state with SetRowTka and RemoveTkaCache. A derived value does not
                        ' trigger that refresh.
                        If CallByName(sender, GetResourceString(10466), CallType.Get, _row, sColName) = "" Then
                            sender(_row, sPrefix & GetResourceString(10404)) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            sender(_row, sPrefix & GetResourceString(10654)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(10654)), 0)
                            ' Both calls are given the same pair of resource names whichever of
                            ' the two cases runs, plus the state of the checkbox returned by
                            ' GetShowAccountCheckBox and the form's permission fields.
                            SetRowTka(sender, _row, AccountTable, GetResourceString(10404), GetResourceString(10426), sPrefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
                            ' Runs after SetRowTka so that the cached state for this row is
                            ' cleared once the row has been updated.
                            RemoveTkaCache(sender, _row, sPrefix)
                        End If

                    Case sPrefix & GetResourceString(10426)
                        iSourceID4 = 0
                        If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, sPrefix & GetResourceString(10130)) >= 0 Then
                            iSourceID4 = CInt(GetDataValue(sender(_row, sPrefix & GetResourceString(10130)), 0))
                        End If
                        If iSourceID4 <> 0 And GetDk1Tab(_voucher) And CallByName(sender, GetResourceString(10466), CallType.Get, _row, sPrefix & GetResourceString(10426)) = "" Then
                            sAccount4 = ""
                            iAccountID4 = 0
                            If _tableOpenItems Is Nothing Then
                                _tableOpenItems = CType(LoadNguonLucTable(New NguonLucSubClass()), DataTable)
                            End If
                            If AccountTable Is Nothing Then
                                AccountTable = CType(LoadTaiKhoanTable(_account), DataTable)
                            End If
                            drSource4 = CType(SelectTableRows(_tableOpenItems, GetResourceString(10498) & iSourceID4), DataRow())
                            If drSource4.Length > 0 Then
                                ' This is the field that sets the fourth account apart from the
                                ' other three.
                                iAccountID4 = CInt(GetDataValue(GetRowField(drSource4(0), GetResourceString(10676)), 0))
                                If iAccountID4 <> 0 Then
                                    drAccount4 = CType(SelectTableRows(AccountTable, GetResourceString(10538) & iAccountID4), DataRow())
                                    If drAccount4.Length > 0 Then
                                        sAccount4 = GetRowField(drAccount4(0), GetResourceString(10558)).ToString()
                                    End If
                                End If
                            End If
                            If iAccountID4 <> 0 Then
                                sender(_row, sPrefix & GetResourceString(10700)) = iAccountID4
                                sender(_row, sPrefix & GetResourceString(10426)) = sAccount4
                            End If
                        End If
                        If CallByName(sender, GetResourceString(10466), CallType.Get, _row, sColName) = "" Then
                            sender(_row, sPrefix & GetResourceString(10426)) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            sender(_row, sPrefix & GetResourceString(10700)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(10700)), 0)
                            ' Same refresh as in the third account's fallback, with the same pair
                            ' of names.
                            SetRowTka(sender, _row, AccountTable, GetResourceString(10404), GetResourceString(10426), sPrefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
                            RemoveTkaCache(sender, _row, sPrefix)
                        End If

                    Case sPrefix & GetResourceString(146)
                        ' A per-cell flag, read through a late-bound member with this row and
                        ' column, decides whether a default may be applied. A missing value counts
                        ' as 0 (False).
                        bUseDefault = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, _row, sColName), 0))
                        If IsDataEmpty(sender(_row, sColName)) And bUseDefault Then
                            ' The value comes from the GetOptions dictionary, keyed by the full
                            ' column name, instead of from the saved per-grid defaults. "" is used
                            ' when the key is missing.
                            sender(_row, sColName) = CType(GetOptions(), IDictionary(Of String, Object)).TryGet(Of String)(sColName, String.Empty)
                            ' These two companion columns are looked up without the prefix. Each
                            ' is filled only if the grid has it. The second is read as an Integer
                            ' that falls back to 0.
                            If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, GetResourceString(10748)) >= 0 Then
                                sender(_row, GetResourceString(10748)) = CType(GetOptions(), IDictionary(Of String, Object)).TryGet(Of String)(GetResourceString(10748), String.Empty)
                            End If
                            If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, GetResourceString(10764)) >= 0 Then
                                sender(_row, GetResourceString(10764)) = CType(GetOptions(), IDictionary(Of String, Object)).TryGet(Of Integer)(GetResourceString(10764), 0)
                            End If
                        End If

                    Case sPrefix & GetResourceString(10778)
                        ' The cases from here down to the empty Case follow one pattern: if the
                        ' cell's flag is set and the cell is empty, the code column and its paired
                        ' ID column are both filled from saved defaults. The ID falls back to 0.
                        bUseDefault = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, _row, sColName), 0))
                        If IsDataEmpty(sender(_row, sColName)) And bUseDefault Then
                            ' The code comes from the key formed by the grid name and the column
                            ' name.
                            sender(_row, sColName) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            ' The paired ID uses its own column name in the key, so the two values
                            ' are stored and restored separately.
                            sender(_row, sPrefix & GetResourceString(10794)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(10794)), 0)
                        End If

                    Case sPrefix & GetResourceString(290)
                        ' Same flag-gated code-and-ID pattern, for another pair of columns.
                        bUseDefault = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, _row, sColName), 0))
                        If IsDataEmpty(sender(_row, sColName)) And bUseDefault Then
                            sender(_row, sColName) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            sender(_row, sPrefix & GetResourceString(10810)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(10810)), 0)
                        End If

                    Case sPrefix & GetResourceString(10824)
                        ' Same flag-gated code-and-ID pattern, for another pair of columns.
                        bUseDefault = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, _row, sColName), 0))
                        If IsDataEmpty(sender(_row, sColName)) And bUseDefault Then
                            sender(_row, sColName) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            sender(_row, sPrefix & GetResourceString(10840)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(10840)), 0)
                        End If

                    Case sPrefix & GetResourceString(414)
                        ' Same flag-gated code-and-ID pattern, for another pair of columns.
                        bUseDefault = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, _row, sColName), 0))
                        If IsDataEmpty(sender(_row, sColName)) And bUseDefault Then
                            sender(_row, sColName) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            sender(_row, sPrefix & GetResourceString(10856)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(10856)), 0)
                        End If

                    Case sPrefix & GetResourceString(10870)
                        ' Same flag-gated code-and-ID pattern, for another pair of columns.
                        bUseDefault = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, _row, sColName), 0))
                        If IsDataEmpty(sender(_row, sColName)) And bUseDefault Then
                            sender(_row, sColName) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            sender(_row, sPrefix & GetResourceString(10886)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(10886)), 0)
                        End If

                    Case sPrefix & GetResourceString(540)
                        ' Same flag-gated code-and-ID pattern, for another pair of columns.
                        bUseDefault = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, _row, sColName), 0))
                        If IsDataEmpty(sender(_row, sColName)) And bUseDefault Then
                            sender(_row, sColName) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            sender(_row, sPrefix & GetResourceString(10902)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(10902)), 0)
                        End If

                    Case sPrefix & GetResourceString(10916)
                        ' Same flag-gated code-and-ID pattern, for another pair of columns.
                        bUseDefault = CBool(GetDataValue(CallByName(sender, GetResourceString(10722), CallType.Get, _row, sColName), 0))
                        If IsDataEmpty(sender(_row, sColName)) And bUseDefault Then
                            sender(_row, sColName) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            sender(_row, sPrefix & GetResourceString(10932)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(10932)), 0)
                        End If

                    ' These two columns match a case on purpose so that Case Else does not fill
                    ' them. This method leaves them unchanged.
                    Case sPrefix & GetResourceString(10948), sPrefix & GetResourceString(10970)

                    Case sPrefix & GetResourceString(10990)
                        ' Unlike the flag-gated cases, this one needs only an empty cell.
                        If IsDataEmpty(sender(_row, sColName)) Then
                            sender(_row, sPrefix & GetResourceString(10990)) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                            ' The paired ID falls back to Nothing instead of 0 when no default has
                            ' been saved.
                            sender(_row, sPrefix & GetResourceString(11016)) = GetDefaultSetting(Me, CStr(CallByName(sender, GetResourceString(10302), CallType.Get) & sPrefix & GetResourceString(11016)), Nothing)
                            ' Looks up the info row for the newly set code in m_dtNVAT, through
                            ' GetDbRowInfo.
                            drInfo = CType(GetDbRowInfo(GetResourceString(11042), GetResourceString(10990), sender(_row, sPrefix & GetResourceString(10990)).ToString(), "", m_dtNVAT), DataRow)
                            If drInfo IsNot Nothing Then
                                ' The looked-up field is copied into the row only if that cell is
                                ' empty, so a value already in the row takes priority.
                                If IsDataEmpty(sender(_row, sPrefix & GetResourceString(11068))) Then
                                    sender(_row, sPrefix & GetResourceString(11068)) = GetRowField(drInfo, GetResourceString(11086))
                                End If
                            End If
                            ' The derived column is computed only when that cell has a value,
                            ' whether it came from the lookup or was already there.
                            If Not IsDataEmpty(sender(_row, sPrefix & GetResourceString(11068))) Then
                                ' The result is one cell times another divided by 100, then
                                ' rounded. For example, cells of 250 and 10 give 250 × 10 / 100 =
                                ' 25 before RoundAmount. A missing cell counts as 0, so the result
                                ' is 0.
                                sender(_row, sPrefix & GetResourceString(11100)) = RoundAmount(CDec(GetDataValue(sender(_row, sPrefix & GetResourceString(11120)), 0) * GetDataValue(sender(_row, sPrefix & GetResourceString(11068)), 0) / 100))
                            End If
                        End If

                    Case sPrefix & GetResourceString(802)
                        ' Fills an empty code cell in one of three ways, then saves the result as
                        ' the new last code.
                        If IsDataEmpty(sender(_row, sPrefix & GetResourceString(802))) Then
                            sLastCode = CStr(GetDefaultSetting(Me, sGridName & sColName, String.Empty))
                            ' When bit 1 of _parsedCount is set and GetActionState returns 21, the
                            ' cell gets "" and no code is generated.
                            If _parsedCount.HasFlag(1) And GetActionState(Me) = 21 Then
                                sender(_row, sPrefix & GetResourceString(802)) = ""
                            ElseIf sLastCode = "" Then
                                sender(_row, sPrefix & GetResourceString(802)) = GetTextBoxText2(GetVoucherNumber(Me))
                            Else
                                ' Otherwise the new code is derived from the last saved one by
                                ' GenerateAutoCode, which is given '/' and 0.
                                sender(_row, sPrefix & GetResourceString(802)) = GenerateAutoCode(sLastCode, "/"c, 0)
                            End If
                            ' Saves this row's code as the new last code, so a second row derives
                            ' from the first row's code and a third row from the second's.
                            SetDefaultSetting(Me, sGridName & sColName, sender(_row, sColName))
                        End If

                    Case sPrefix & GetResourceString(11146)
                        If IsDataEmpty(sender(_row, sPrefix & GetResourceString(11146))) Then
                            ' An empty cell takes the text of the control returned by
                            ' GetVoucherDate. That value is also saved as the column's default.
                            sender(_row, sColName) = GetTextValue(GetVoucherDate(Me))
                            SetDefaultSetting(Me, sGridName & sColName, sender(_row, sColName))
                        End If

                    Case sPrefix & GetResourceString(11164)
                        ' Plain case: an empty cell gets the saved default, or "" if none exists.
                        If IsDataEmpty(sender(_row, sColName)) Then
                            sender(_row, sColName) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                        End If

                    Case sPrefix & GetResourceString(11182)
                        ' Plain case: an empty cell gets the saved default, or "" if none exists.
                        If IsDataEmpty(sender(_row, sColName)) Then
                            sender(_row, sColName) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                        End If

                    Case sPrefix & GetResourceString(11198)
                        If IsDataEmpty(sender(_row, sColName)) Then
                            ' The GetOptions key used here is the one from the earlier
                            ' option-filled case, not this column's own name.
                            sender(_row, sPrefix & GetResourceString(11198)) = CType(GetOptions(), IDictionary(Of String, Object)).TryGet(Of String)(GetResourceString(146), "")
                            If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, sPrefix & GetResourceString(11218)) >= 0 Then
                                ' The companion columns are filled from GetOptions, but only if
                                ' the grid has them. This first one also uses a key other than its
                                ' own column name.
                                sender(_row, sPrefix & GetResourceString(11218)) = CType(GetOptions(), IDictionary(Of String, Object)).TryGet(Of String)(GetResourceString(10748), "")
                            End If
                            If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, sPrefix & GetResourceString(11240)) >= 0 Then
                                sender(_row, sPrefix & GetResourceString(11240)) = CType(GetOptions(), IDictionary(Of String, Object)).TryGet(Of String)(GetResourceString(11240), "")
                            End If
                            If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, sPrefix & GetResourceString(11258)) >= 0 Then
                                sender(_row, sPrefix & GetResourceString(11258)) = CType(GetOptions(), IDictionary(Of String, Object)).TryGet(Of String)(GetResourceString(11258), "")
                            End If
                        End If

                    Case sPrefix & GetResourceString(11218)
                        ' This case runs only while the cell checked in the previous case is still
                        ' empty. If that case already filled it earlier in the same loop, these
                        ' cells keep their option values.
                        If IsDataEmpty(sender(_row, sPrefix & GetResourceString(11198))) Then
                            If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, sPrefix & GetResourceString(11218)) >= 0 And IsDataEmpty(sender(_row, sPrefix & GetResourceString(11218))) Then
                                ' The three companion cells take the text of the header controls
                                ' returned by GetSalutation, GetAddress and GetTaxCode. Each one
                                ' is set only if its column exists.
                                sender(_row, sPrefix & GetResourceString(11218)) = GetTextBoxText2(GetSalutation(Me))
                                If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, sPrefix & GetResourceString(11240)) >= 0 Then
                                    sender(_row, sPrefix & GetResourceString(11240)) = GetTextBoxText2(GetAddress(Me))
                                End If
                                If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, sPrefix & GetResourceString(11258)) >= 0 Then
                                    sender(_row, sPrefix & GetResourceString(11258)) = GetTextBoxText2(GetTaxCode(Me))
                                End If
                            End If
                        End If

                    ' These columns are filled only as companions of the two cases above, and the
                    ' empty case keeps Case Else from filling them on their own.
                    Case sPrefix & GetResourceString(11240), sPrefix & GetResourceString(11258)

                    Case Else
                        ' Any other qualifying column takes its saved default only when its cell
                        ' text is empty.
                        If CallByName(sender, GetResourceString(10466), CallType.Get, _row, sColName) = "" Then
                            sender(_row, sColName) = GetDefaultSetting(Me, sGridName & sColName, String.Empty)
                        End If
                End Select
            End If
        Next

        ' Runs once after the loop, whichever rules applied, and sets a late-bound property of the
        ' row object for _row to 1.
        CallByName(CallByName(sender, GetResourceString(11276), CallType.Get, _row), GetResourceString(11288), CallType.Let, 1)
    End Sub

End Class
