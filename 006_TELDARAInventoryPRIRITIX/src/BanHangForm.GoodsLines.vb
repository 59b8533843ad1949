' Loads a goods document's detail lines into the form's grids and copies header data from a linked
' reference transaction. loadPSCT rebuilds GoodsDetailTable and pulls in linked lines for a new
' document. It binds that one table to the K grid only when the voucher's tab flag is set, and
' always to the debit grid, then styles unit and account columns. ImportLinkDataHeader copies the
' first linked header row into _goodsIssue and resets its id, so it is saved as a new document.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Transaction
Imports TELDARA.CoreSystem

Partial Public Class BanHangForm
    Inherits FormBase16

#Region "Variables"

#End Region

    Public Sub loadPSCT()

        SetControlCursor(Me, GetWaitCursor())

        ' Every later step binds or alters this freshly loaded table instance.
        GoodsDetailTable = LoadDetails(_goodsGenerator, GetPsId(_goodsIssue), GetCkTab(_voucher), GetTabFlag(_voucher), False, False, False)

        ' Linked details are imported only for an unsaved document (id 0) in action state 51 that
        ' has a nonzero reference id. Both sides of And are evaluated.
        If GetPsId(_goodsIssue) = 0 And GetActionState(Me) = 51 Then
            If GetRefTransId(RefInfo) <> 0 Then
                ImportLinkDataDetails(GetRefTransId(RefInfo))
            End If
        End If

        If GetCkTab(_voucher) Then
            SetGridBusy(GetGridK(Me), True)
            SetGridDataSource(GetGridK(Me), GoodsDetailTable)
            RestoreGridCaption(GetGridK(Me), Nothing, CType(4, AutoSizeModeEnum))
            SetGridBusy(GetGridK(Me), False)
            SetListTka(GetGridK(Me), AccountTable, GetResourceString(10364), GetResourceString(10384), GetControlTag(GetGridK(Me)).ToString(), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _
                       _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
        End If

        ' The integer column is added only if loading did not supply it. Its default of 0 gives
        ' new rows 0 instead of DBNull.
        If Not GoodsDetailTable.Columns.Contains(GetResourceString(13882)) Then
            Dim SL_column As New DataColumn(GetResourceString(13882), GetType(System.Int32))
            SL_column.DefaultValue = 0
            GoodsDetailTable.Columns.Add(SL_column)
        End If

        ' The filter acts on DefaultView, so rows it hides stay in the table.
        GoodsDetailTable.DefaultView.RowFilter = GetResourceString(14058)

        ' The debit grid stays busy until column setup ends below.
        SetGridBusy(GetDebitGrid(Me), True)
        SetGridDataSource(GetDebitGrid(Me), GoodsDetailTable)
        RestoreGridCaption(GetDebitGrid(Me), Nothing, CType(6, AutoSizeModeEnum))
        swichDIEN_GIAI_CT_Editor(IsCheckBoxChecked(GetDescriptionEditorCheckBox(Me)))

        ' The unit style goes on two separate columns, and each is followed by SetPsctGrid on the
        ' same grid.
        Dim grid As Object = GetDebitGrid(Me)
        _unit.SetStyleDonViTinh(grid, GetResourceString(13160), GetResourceString(14092), Nothing)
        SetPsctGrid(Me, CType(grid, GridControl))

        grid = GetDebitGrid(Me)
        _unit.SetStyleDonViTinh(grid, GetResourceString(12566), GetResourceString(14092), Nothing)
        SetPsctGrid(Me, CType(grid, GridControl))

        ' Unlike the K grid, refresh is always disallowed for this lookup.
        SetListTka(GetDebitGrid(Me), AccountTable, GetResourceString(10364), GetResourceString(10384), GetControlTag(GetDebitGrid(Me)).ToString(), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _
                   _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, False)

        ' The second account lookup is attached only when that column exists and is visible.
        If GetColumnIndex(GetGridCols(GetDebitGrid(Me)), GetResourceString(10404)) >= 0 Then
            If IsCellVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), GetResourceString(10404))) Then
                SetListTka(GetDebitGrid(Me), AccountTable, GetResourceString(10404), GetResourceString(10426), GetControlTag(GetDebitGrid(Me)).ToString(), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _
                           _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
            End If
        End If

        ' The active column is set to the index equal to the fixed-column count.
        SetActiveCol(GetDebitGrid(Me), GetFixedCount(GetGridCols(GetDebitGrid(Me))))
        SetGridBusy(GetDebitGrid(Me), False)

        SetControlCursor(Me, GetDefaultCursor())

    End Sub

    Public Sub ImportLinkDataHeader(ByVal id_ps As Integer)

        Try
            ' Only the first row is used; a null or empty result leaves _goodsIssue unchanged.
            Dim m_dt As DataTable = CType(GetLinkedHeaderData(id_ps), DataTable)

            If (m_dt IsNot Nothing) Then

                If (m_dt.Rows.Count > 0) Then
                    ImportRow(_goodsIssue, m_dt.Rows(0))
                    ' The copied header gets id 0 and the current voucher type. Its description is
                    ' formatted from the voucher description, reference-type text, document number
                    ' and short date.
                    SetPsId(_goodsIssue, 0)
                    SetTransTypeId(_goodsIssue, GetVoucherTypeId(_voucher))
                    SetDescription(_goodsIssue, FormatString(GetResourceString(14110), New Object() {TrimString(GetVoucherDescription(_voucher)), _
                                                                                                   GetComboText(GetRefTransTypeComboBox(Me)), _
                                                                                                   GetDocumentNumber(_goodsIssue), _
                                                                                                   GetDocumentDate(_goodsIssue).ToShortDateString()}))
                End If

            End If

        Catch x As Exception

            ' The exception is shown and logged, not rethrown, so the caller continues.
            ShowAlert(GetExceptionMessage(x), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogError(GetMemberName(GetCurrentMethodInfo()), x)

        End Try

    End Sub
End Class
