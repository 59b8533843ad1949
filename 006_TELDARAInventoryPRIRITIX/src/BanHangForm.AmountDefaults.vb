' Records what the user enters in selected grid columns as form-level default settings, and starts
' recalculations when certain columns change. GridRowColChanged handles row/column changes and
' reads everything from the sender through late-bound CallByName calls, so any grid object that
' exposes the looked-up members will work. Each watched code column has a partner column. When a
' code is emptied, its partner is zeroed. When a code is filled, both values are stored under a
' key built from the grid name, the prefix and the column name. Some columns also call
' UPDATE_TIEN_CP, totalPhatSinh, or SetRowTka followed by RemoveTkaCache.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Inventory
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.BO
Imports TELDARA.CoreSystem.DAL
Imports System.Data.SqlClient
Imports TELDARA.Resources
Imports TELDARA.Extensions
Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid
Imports TELDARA.Transaction
Imports C1.Win.Ribbon
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports CD = TELDARA.CoreLib.Defaults
Imports VB = TELDARA.CoreLib.CLRLib

Partial Public Class BanHangForm
    Inherits FormBase16

    Private Sub GridRowColChanged(ByVal sender As Object, ByVal e As RowColEventArgs)
        ' Returns at once when the boolean property read from the sender is true, so no defaults
        ' are stored and no recalculation runs in that state.
        If CBool(CallByName(sender, GetResourceString(20752), CallType.Get)) Then Exit Sub
        ' Gets the changed column's name in three hops: the column collection indexed by e.Col,
        ' then a property of that column, then a property of the result. Only this name decides
        ' which case below runs.
        Dim colName As String = CStr(CallByName(CallByName(CallByName(sender, GetResourceString(10324), CallType.Get, e.Col), GetResourceString(10302), CallType.Get), GetResourceString(18784), CallType.Get))
        Dim gridName As String = CStr(CallByName(sender, GetResourceString(10302), CallType.Get))
        ' The prefix falls back to "" when the property gives no data, so an unprefixed grid
        ' builds keys from the grid name and column name alone. For example, with grid name G1 and
        ' prefix P, code column C is saved as "G1PC" and its partner D as "G1PD".
        Dim prefix As String = CStr(GetDataValue(CallByName(sender, GetResourceString(10314), CallType.Get), ""))
        ' Every case label is the prefix followed by a fixed resource string, so one handler
        ' serves grids whose columns carry a prefix. A column name that lacks the prefix falls
        ' through to Case Else.
        Select Case colName
            Case prefix & GetResourceString(12306)
                ' Reads the edited cell by row and column index. An empty value means the code was
                ' cleared.
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    ' Zeroing the partner stops the row from keeping a value that belonged to the
                    ' removed code.
                    sender(e.Row, prefix & GetResourceString(10130)) = 0
                Else
                    ' The code is stored before its partner. The partner goes through GetDataValue
                    ' with a fallback of 0, so the stored partner is 0 rather than empty when its
                    ' cell is blank.
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(12306), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10130), GetDataValue(sender(e.Row, prefix & GetResourceString(10130)), 0))
                End If
                ' Runs after both branches, so the row is recalculated whether the code was
                ' cleared or set.
                UPDATE_TIEN_CP(sender, e.Row)
            Case prefix & GetResourceString(11912)
                ' This column stores no default and only triggers totalPhatSinh, which receives no
                ' row, so it works on more than the edited cell.
                totalPhatSinh()
            Case prefix & GetResourceString(10364)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & GetResourceString(10572)) = 0
                Else
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10364), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10572), GetDataValue(sender(e.Row, prefix & GetResourceString(10572)), 0))
                End If
                ' Both account columns make the same call with the same two column names. Editing
                ' either one rebuilds the row from AccountTable, the show-account check box state
                ' and the form's permission flags.
                SetRowTka(sender, e.Row, AccountTable, GetResourceString(10364), GetResourceString(10384), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
                ' Runs only after SetRowTka has finished with the row, and removes cached data for
                ' that row and prefix.
                RemoveTkaCache(sender, e.Row, prefix)
            Case prefix & GetResourceString(10384)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & GetResourceString(10614)) = 0
                Else
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10384), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10614), GetDataValue(sender(e.Row, prefix & GetResourceString(10614)), 0))
                End If
                SetRowTka(sender, e.Row, AccountTable, GetResourceString(10364), GetResourceString(10384), prefix, IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
                RemoveTkaCache(sender, e.Row, prefix)
            ' This case has no Else. The two SetDefaultSetting calls after the If run every time,
            ' so clearing the cell also stores an empty code and a 0 partner.
            Case prefix & GetResourceString(146)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & GetResourceString(10764)) = 0
                    ' The third column is cleared only when looking it up in the column collection
                    ' returns a number above zero. Grids where that lookup gives zero or less are
                    ' left unwritten.
                    If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, prefix & GetResourceString(10748)) > 0 Then
                        sender(e.Row, prefix & GetResourceString(10748)) = ""
                    End If
                End If
                SetDefaultSetting(Me, gridName & prefix & GetResourceString(146), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                SetDefaultSetting(Me, gridName & prefix & GetResourceString(10764), GetDataValue(sender(e.Row, prefix & GetResourceString(10764)), 0))
            ' Follows the basic pattern: on empty, zero the partner; otherwise store the code and
            ' the partner.
            Case prefix & GetResourceString(10778)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & GetResourceString(10794)) = 0
                Else
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10778), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10794), GetDataValue(sender(e.Row, prefix & GetResourceString(10794)), 0))
                End If
            Case prefix & GetResourceString(290)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & GetResourceString(10810)) = 0
                Else
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(290), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10810), GetDataValue(sender(e.Row, prefix & GetResourceString(10810)), 0))
                End If
            Case prefix & GetResourceString(10824)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & GetResourceString(10840)) = 0
                Else
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10824), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10840), GetDataValue(sender(e.Row, prefix & GetResourceString(10840)), 0))
                End If
            ' From this case on, the empty branch also writes "" back into the edited cell, so a
            ' blank-like value is normalised to an empty string.
            Case prefix & GetResourceString(414)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & GetResourceString(10856)) = 0
                    sender(e.Row, prefix & GetResourceString(414)) = ""
                    ' Uses the same column-lookup guard as above before clearing the optional
                    ' third column.
                    If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, prefix & GetResourceString(18838)) > 0 Then
                        sender(e.Row, prefix & GetResourceString(18838)) = ""
                    End If
                Else
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(414), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10856), GetDataValue(sender(e.Row, prefix & GetResourceString(10856)), 0))
                End If
            ' Same as the previous case, but with no optional third column to clear.
            Case prefix & GetResourceString(10870)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & GetResourceString(10886)) = 0
                    sender(e.Row, prefix & GetResourceString(10870)) = ""
                Else
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10870), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10886), GetDataValue(sender(e.Row, prefix & GetResourceString(10886)), 0))
                End If
            ' Clears the partner, the cell and, when the column lookup finds it, a third column,
            ' just like the case above.
            Case prefix & GetResourceString(540)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & GetResourceString(10902)) = 0
                    sender(e.Row, prefix & GetResourceString(540)) = ""
                    If CallByName(CallByName(sender, GetResourceString(10324), CallType.Get), GetResourceString(10448), CallType.Get, prefix & GetResourceString(20736)) > 0 Then
                        sender(e.Row, prefix & GetResourceString(20736)) = ""
                    End If
                Else
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(540), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10902), GetDataValue(sender(e.Row, prefix & GetResourceString(10902)), 0))
                End If
            ' Two-column version: zero the partner and blank the cell, or store both values.
            Case prefix & GetResourceString(10916)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & GetResourceString(10932)) = 0
                    sender(e.Row, prefix & GetResourceString(10916)) = ""
                Else
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10916), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(10932), GetDataValue(sender(e.Row, prefix & GetResourceString(10932)), 0))
                End If
            ' Last explicit pair. It behaves like the previous case and has no extra column or
            ' recalculation.
            Case prefix & GetResourceString(662)
                If CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col) = "" Then
                    sender(e.Row, prefix & GetResourceString(2828)) = 0
                    sender(e.Row, prefix & GetResourceString(662)) = ""
                Else
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(662), CallByName(sender, GetResourceString(10466), CallType.Get, e.Row, e.Col))
                    SetDefaultSetting(Me, gridName & prefix & GetResourceString(2828), GetDataValue(sender(e.Row, prefix & GetResourceString(2828)), 0))
                End If
            ' Any other column is saved only when the form's settings already hold a key of grid
            ' name plus column name. This branch updates existing keys and never creates new ones.
            Case Else
                If HasKey(GetSettingValues(GetMySettings(Me)), gridName & colName) Then
                    ' Reads the cell at positions taken from two sender properties rather than
                    ' from e.Row and e.Col. An empty value is skipped so the existing default is
                    ' not replaced.
                    If Not IsDataEmpty(CallByName(sender, GetResourceString(10466), CallType.Get, CallByName(sender, GetResourceString(22090), CallType.Get), CallByName(sender, GetResourceString(22100), CallType.Get))) Then
                        ' The value is stored without the prefix. Here colName already contains
                        ' any prefix, so the key matches the one checked in HasKey.
                        SetDefaultSetting(Me, gridName & colName, CallByName(sender, GetResourceString(10466), CallType.Get, CallByName(sender, GetResourceString(22090), CallType.Get), CallByName(sender, GetResourceString(22100), CallType.Get)))
                    End If
                End If
        End Select
    End Sub
End Class
