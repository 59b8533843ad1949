' Reacts to a finished cell edit in a grid. It first reads three things through late-bound calls
' on the sender: the edited column's identifier, the grid's name and an optional column prefix. It
' then branches on the column. For lookup-code columns, clearing the cell resets a companion value
' column to 0. A non-empty code is instead saved, with its companion value, as a per-form default
' keyed by grid name, prefix and column. Amount, rate and percentage columns recalculate related
' cells of the same row and then refresh totals through totalPhatSinh. Any other column is saved
' only when a setting for its key already exists.
Imports C1.Win.C1FlexGrid

Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.CoreSystem
Imports TELDARA.Controls.FlexGrid
Imports TELDARA.Report.Common
Imports TELDARA.CoreSystem.eMessageBoxIcon
Imports TELDARA.CoreSystem.Permission
Imports TELDARA.Controls.SearchDialog
Imports TELDARA.CoreSystem.Report
Imports TELDARA.LogManager
Imports TELDARA.Inventory
Imports TELDARA.Extensions

Imports Filter = System.Collections.Generic.Dictionary(Of String, Object)


Partial Public Class BanHangForm
    Inherits FormBase16
    ''' <summary>
    ''' Every branch works on row e.Row of sender, which must expose each late-bound member used
    ''' below. Late binding throws at run time when a member is missing.
    ''' </summary>
    Private Sub ProcessGridRowColEvent(ByVal sender As Object, ByVal e As RowColEventArgs)
        Dim _cot As String, _name As String, _prefix As String

        ' When this boolean member of the grid is true, the handler ends before anything is read,
        ' so no defaults are saved and no totals change.
        If CBool(LateGetMember(sender, Nothing, GetResourceString(20752), New Object() {}, Nothing, Nothing, Nothing)) Then
            Exit Sub
        End If
        ' _cot is the edited column's identifier, taken from the column at e.Col through three
        ' chained lookups. Most Case labels below join _prefix to a resource string before
        ' comparing it with _cot.
        _cot = CStr(LateGetMember(LateGetMember(LateGetMember(sender, Nothing, GetResourceString(10324), New Object() {e.Col}, Nothing, Nothing, Nothing), Nothing, GetResourceString(10302), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceString(18784), New Object() {}, Nothing, Nothing, Nothing))
        _name = CStr(LateGetMember(sender, Nothing, GetResourceString(10302), New Object() {}, Nothing, Nothing, Nothing))
        ' A missing prefix becomes an empty string, so the Case labels then match the bare column
        ' identifiers.
        _prefix = CStr(GetDataValue(LateGetMember(sender, Nothing, GetResourceString(10314), New Object() {}, Nothing, Nothing, Nothing), ""))
        Select Case _cot
            Case GetResourceString(11146)
                ' A date strictly later than the voucher date raises a message only. The
                ' edited value is kept and the handler goes on. An empty cell is skipped; CDate
                ' throws on any other cell value it cannot convert.
                If Not IsDataEmpty(LateIndexGetValue(sender, New Object() {e.Row, e.Col}, Nothing)) AndAlso CDate(LateIndexGetValue(sender, New Object() {e.Row, e.Col}, Nothing)) > CDate(GetTextValue(GetVoucherDate(Me))) Then
                    ShowMessage(GetResourceString(20574), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                End If
            ' Clearing this code column zeroes its companion column in the same row. A non-empty
            ' code is saved as a default under _name & _prefix & column, together with the
            ' companion's current value (0 when empty).
            Case _prefix & GetResourceString(10364)
                If LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10572), 0}, Nothing)
                Else
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10364), LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10572), GetDataValue(LateIndexGetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10572)}, Nothing), 0))
                End If
                ' SetRowTka runs whether or not the code was cleared, and it receives the
                ' show-account checkbox state and the form's permission flags. RemoveTkaCache
                ' follows it, so it acts on the row as SetRowTka left it.
                SetRowTka(sender, e.Row, AccountTable, GetResourceString(10364), GetResourceString(10384), _prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
                RemoveTkaCache(sender, e.Row, _prefix)
                ' When the column named by resource 22028 is visible in grid K, the row takes the
                ' options entry keyed by resource 146, or an empty string when that key is absent.
                ' The same copy appears in the two Case branches that follow.
                If IsCellVisible(GetColumnByName(GetGridCols(GetGridK(Me)), GetResourceString(22028))) Then
                    LateIndexSetValue(sender, New Object() {e.Row, GetResourceString(22028), CType(GetOptions(), IDictionary(Of String, Object)).TryGet(Of String)(CStr(GetResourceString(146)), String.Empty)}, Nothing)
                End If
            ' Mirrors the case above for the second code column: the same reset-or-save rule with
            ' its own companion column, then the same row refresh, cache removal and option copy.
            Case _prefix & GetResourceString(10384)
                If LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10614), 0}, Nothing)
                Else
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10384), LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10614), GetDataValue(LateIndexGetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10614)}, Nothing), 0))
                End If
                SetRowTka(sender, e.Row, AccountTable, GetResourceString(10364), GetResourceString(10384), _prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
                RemoveTkaCache(sender, e.Row, _prefix)
                If IsCellVisible(GetColumnByName(GetGridCols(GetGridK(Me)), GetResourceString(22028))) Then
                    LateIndexSetValue(sender, New Object() {e.Row, GetResourceString(22028), CType(GetOptions(), IDictionary(Of String, Object)).TryGet(Of String)(CStr(GetResourceString(146)), String.Empty)}, Nothing)
                End If
            ' Here the option copy runs before the clear-up. The defaults at the end are saved
            ' whether or not the cell was cleared, and both values are read after
            ' fillDefaultValue, so they record the row as that routine left it.
            Case _prefix & GetResourceString(146)
                If IsCellVisible(GetColumnByName(GetGridCols(GetGridK(Me)), GetResourceString(22028))) Then
                    LateIndexSetValue(sender, New Object() {e.Row, GetResourceString(22028), CType(GetOptions(), IDictionary(Of String, Object)).TryGet(Of String)(CStr(GetResourceString(146)), String.Empty)}, Nothing)
                End If
                If LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10764), 0}, Nothing)
                    ' The related column is blanked only when the lookup of its name on the grid's
                    ' column collection returns a value greater than 0.
                    If LateGetMember(LateGetMember(sender, Nothing, GetResourceString(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceString(10448), New Object() {_prefix & GetResourceString(10748)}, Nothing, Nothing, Nothing) > 0 Then
                        LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10748), ""}, Nothing)
                    End If
                End If
                ' fillDefaultValue runs after the clear-up, so it sees the companion column
                ' already at 0 and the related column already blank.
                fillDefaultValue(sender, e.Row)
                SetDefaultSetting(Me, _name & _prefix & GetResourceString(146), LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                SetDefaultSetting(Me, _name & _prefix & GetResourceString(10764), GetDataValue(LateIndexGetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10764)}, Nothing), 0))
            ' Same reset-or-save rule as the code columns above, without the row refresh or option
            ' copy.
            Case _prefix & GetResourceString(10778)
                If LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10794), 0}, Nothing)
                Else
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10778), LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10794), GetDataValue(LateIndexGetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10794)}, Nothing), 0))
                End If
            Case _prefix & GetResourceString(290)
                If LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10810), 0}, Nothing)
                Else
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(290), LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10810), GetDataValue(LateIndexGetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10810)}, Nothing), 0))
                End If
            Case _prefix & GetResourceString(10824)
                If LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10840), 0}, Nothing)
                Else
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10824), LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10840), GetDataValue(LateIndexGetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10840)}, Nothing), 0))
                End If
            ' Clearing here also writes an empty string into the edited cell itself. It blanks a
            ' third related column too, when the column lookup returns more than 0. A non-empty
            ' code is saved with its companion value, as in the other cases.
            Case _prefix & GetResourceString(414)
                If LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10856), 0}, Nothing)
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(414), ""}, Nothing)
                    If LateGetMember(LateGetMember(sender, Nothing, GetResourceString(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceString(10448), New Object() {_prefix & GetResourceString(18838)}, Nothing, Nothing, Nothing) > 0 Then
                        LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(18838), ""}, Nothing)
                    End If
                Else
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(414), LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10856), GetDataValue(LateIndexGetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10856)}, Nothing), 0))
                End If
            ' Clearing zeroes the companion and writes an empty string back into the edited cell.
            ' There is no third column to blank in this case.
            Case _prefix & GetResourceString(10870)
                If LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10886), 0}, Nothing)
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10870), ""}, Nothing)
                Else
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10870), LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10886), GetDataValue(LateIndexGetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10886)}, Nothing), 0))
                End If
            ' Same pattern as the case two above: the companion is zeroed, the cell emptied and,
            ' where the lookup returns more than 0, one more related column is blanked.
            Case _prefix & GetResourceString(540)
                If LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10902), 0}, Nothing)
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(540), ""}, Nothing)
                    If LateGetMember(LateGetMember(sender, Nothing, GetResourceString(10324), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceString(10448), New Object() {_prefix & GetResourceString(20736)}, Nothing, Nothing, Nothing) > 0 Then
                        LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(20736), ""}, Nothing)
                    End If
                Else
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(540), LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10902), GetDataValue(LateIndexGetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10902)}, Nothing), 0))
                End If
            ' Clearing zeroes the companion and empties the cell; a non-empty code is saved with
            ' its companion value.
            Case _prefix & GetResourceString(10916)
                If LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10932), 0}, Nothing)
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10916), ""}, Nothing)
                Else
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10916), LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(10932), GetDataValue(LateIndexGetValue(sender, New Object() {e.Row, _prefix & GetResourceString(10932)}, Nothing), 0))
                End If
            ' Same pattern as the case before, for another code column and its companion.
            Case _prefix & GetResourceString(662)
                If LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing) = "" Then
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(2828), 0}, Nothing)
                    LateIndexSetValue(sender, New Object() {e.Row, _prefix & GetResourceString(662), ""}, Nothing)
                Else
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(662), LateGetMember(sender, Nothing, GetResourceString(10466), New Object() {e.Row, e.Col}, Nothing, Nothing, Nothing))
                    SetDefaultSetting(Me, _name & _prefix & GetResourceString(2828), GetDataValue(LateIndexGetValue(sender, New Object() {e.Row, _prefix & GetResourceString(2828)}, Nothing), 0))
                End If
            Case _prefix & GetResourceString(11942)
                ' Reads the edited value from the row object at e.Row, indexed by e.Col. A zero or
                ' empty value leaves the row and totals untouched. Otherwise the three CK_
                ' routines run on the same row in this order, and totalPhatSinh comes last, so
                ' totals see every recalculated cell.
                If GetDataValue(LateIndexGetValue(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {e.Col}, Nothing), 0) <> 0 Then
                    CK_PTR_CK___CK_TIEN(sender, e.Row)
                    CK_TIEN___CK_GIA_CK(sender, e.Row)
                    CK_TIEN___MA_TK(sender, e.Row)
                    totalPhatSinh()
                End If
            Case _prefix & GetResourceString(22048)
                ' Same zero guard. The chain here begins with CK_GIA_CK___CK_TIEN and then
                ' CK_TIEN___MA_TK, without CK_TIEN___CK_GIA_CK.
                If GetDataValue(LateIndexGetValue(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {e.Col}, Nothing), 0) <> 0 Then
                    CK_GIA_CK___CK_TIEN(sender, e.Row)
                    CK_TIEN___MA_TK(sender, e.Row)
                    totalPhatSinh()
                End If
            Case _prefix & GetResourceString(11912)
                ' A zero here also sets the unprefixed field named by resource 12926 to 0 in the
                ' row. The two follow-up routines and the totals refresh run in either case.
                If GetDataValue(LateIndexGetValue(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {e.Col}, Nothing), 0) = 0 Then
                    SetLateIndexComplex(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {GetResourceString(12926), 0}, Nothing, False, True)
                End If
                CK_TIEN___CK_GIA_CK(sender, e.Row)
                CK_TIEN___MA_TK(sender, e.Row)
                totalPhatSinh()
            Case _prefix & GetResourceString(22064)
                If GetDataValue(LateIndexGetValue(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {e.Col}, Nothing), 0) <> 0 Then
                    ' A non-zero value is used as a percentage of the row's unprefixed base value
                    ' (0 when empty). The result, passed through RoundAmount, goes into the
                    ' prefixed amount column. For example, a base of 1,250,000 and an 8 give
                    ' 1,250,000 × 8 / 100 = 100,000 before rounding. A zero leaves the amount
                    ' column unchanged, but totals are still refreshed.
                    SetLateIndexComplex(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {_prefix & GetResourceString(11912), RoundAmount(CDec(GetDataValue(LateIndexGetValue(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {GetResourceString(11852)}, Nothing), 0) * LateIndexGetValue(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {_prefix & GetResourceString(22064)}, Nothing) / 100))}, Nothing, False, True)
                End If
                totalPhatSinh()
            Case _prefix & GetResourceString(22080)
                If GetDataValue(LateIndexGetValue(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {e.Col}, Nothing), 0) <> 0 Then
                    ' Same computation with another percentage column as the rate. Both percentage
                    ' cases write the same prefixed amount column, so whichever is edited last
                    ' sets it.
                    SetLateIndexComplex(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {_prefix & GetResourceString(11912), RoundAmount(CDec(GetDataValue(LateIndexGetValue(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {GetResourceString(11852)}, Nothing), 0) * LateIndexGetValue(LateGetMember(sender, Nothing, GetResourceString(11276), New Object() {e.Row}, Nothing, Nothing, Nothing), New Object() {_prefix & GetResourceString(22080)}, Nothing) / 100))}, Nothing, False, True)
                End If
                totalPhatSinh()
            Case Else
                ' Columns without a Case of their own are saved only when the settings already
                ' hold the key grid name & prefix & column. This branch therefore only updates
                ' keys that already exist.
                If HasKey(GetSettingValues(GetMySettings(Me)), _name & _prefix & _cot) Then
                    ' The two arguments come from members 22090 and 22100 of the grid and are
                    ' passed by reference. After the call, each argument whose _copyBack flag is
                    ' set is written back to its member, which is how late binding carries ByRef
                    ' results.
                    Dim _args As Object() = New Object() {LateGetMember(sender, Nothing, GetResourceString(22090), New Object() {}, Nothing, Nothing, Nothing), LateGetMember(sender, Nothing, GetResourceString(22100), New Object() {}, Nothing, Nothing, Nothing)}
                    Dim _copyBack As Boolean() = New Boolean() {True, True}
                    Dim _value As Object = LateGetMember(sender, Nothing, GetResourceString(10466), _args, Nothing, Nothing, _copyBack)
                    If _copyBack(0) Then
                        LateSetComplexValue(sender, Nothing, GetResourceString(22090), New Object() {_args(0)}, Nothing, Nothing, True, False)
                    End If
                    If _copyBack(1) Then
                        LateSetComplexValue(sender, Nothing, GetResourceString(22100), New Object() {_args(1)}, Nothing, Nothing, True, False)
                    End If
                    ' An empty first result ends the branch without saving anything. Otherwise the
                    ' same call is made again with freshly read arguments, and the second result
                    ' is the value stored as the default.
                    If Not IsDataEmpty(_value) Then
                        _args = New Object() {LateGetMember(sender, Nothing, GetResourceString(22090), New Object() {}, Nothing, Nothing, Nothing), LateGetMember(sender, Nothing, GetResourceString(22100), New Object() {}, Nothing, Nothing, Nothing)}
                        _copyBack = New Boolean() {True, True}
                        _value = LateGetMember(sender, Nothing, GetResourceString(10466), _args, Nothing, Nothing, _copyBack)
                        If _copyBack(0) Then
                            LateSetComplexValue(sender, Nothing, GetResourceString(22090), New Object() {_args(0)}, Nothing, Nothing, True, False)
                        End If
                        If _copyBack(1) Then
                            LateSetComplexValue(sender, Nothing, GetResourceString(22100), New Object() {_args(1)}, Nothing, Nothing, True, False)
                        End If
                        SetDefaultSetting(Me, _name & _prefix & _cot, _value)
                    End If
                End If
        End Select
    End Sub
End Class
