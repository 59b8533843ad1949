' Merges a stored per-column settings table (ColumnInfo) with the payroll grid's own column
' layout, applies the result to the grids, and handles keyboard shortcuts and a few form events.
' LoadBangLuongLayout fills oFlexTable with one layout row per grid column and matches each row to
' ColumnInfo by COLUMN_NAME. Matched rows take the stored caption, order, width, visibility and
' edit flags, while unmatched columns get new ColumnInfo rows. SetBangLuongLayout must run
' afterwards, because it formats FlexData from oFlexTable and binds FlexLookup to ColumnInfo.
Partial Public Class BangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Becomes the FlexData data source in SetBangLuongLayout, replacing the layout table.
    ''' </summary>
    Private VTN7mXTvIp As DataTable
    ''' <summary>
    ''' Layout table read from FlexData after LoadGridData, one row per grid column.
    ''' </summary>
    Private oFlexTable As DataTable

    Public Sub LoadBangLuongLayout()
        Me.LoadGridData(Me.FlexData, "")
        Me.oFlexTable = CType(Me.FlexData.DataSource, DataTable)

        ' INFO_INDEX holds the position of the linked ColumnInfo row, and -1 means unlinked;
        ' Columns.Add throws if the table already has this column.
        Dim col As New DataColumn("INFO_INDEX", GetType(Integer))
        col.DefaultValue = -1
        Me.oFlexTable.Columns.Add(col)

        ' Guarded so that a ColumnInfo table reused across loads does not get a duplicate column.
        If Me.ColumnInfo.Columns.IndexOf("DISPLAY_ORDER") < 0 Then
            col = New DataColumn("DISPLAY_ORDER", GetType(Integer))
            col.DefaultValue = -1
            Me.ColumnInfo.Columns.Add(col)
        End If

        Dim value As Integer
        For rowIndex As Integer = 0 To Me.oFlexTable.Rows.Count - 1
            ' A negative result is treated as no stored settings for this column.
            Dim infoIndex As Integer = FindRowIndex(Me.ColumnInfo, "COLUMN_NAME", Me.oFlexTable.Rows(rowIndex)("COLUMN_NAME"))

            If infoIndex >= 0 Then
                Me.ColumnInfo.Rows(infoIndex)("DISPLAY_ORDER") = Me.oFlexTable.Rows(rowIndex)("COLUMN_ORDER")
                ' Existing DEFAULT_ORDER and USER_ORDER values are kept; only empty ones are
                ' seeded, and USER_ORDER falls back to DEFAULT_ORDER.
                If IsDBNull(Me.ColumnInfo.Rows(infoIndex)("DEFAULT_ORDER")) Then
                    Me.ColumnInfo.Rows(infoIndex)("DEFAULT_ORDER") = Me.oFlexTable.Rows(rowIndex)("COLUMN_ORDER")
                End If
                If IsDBNull(Me.ColumnInfo.Rows(infoIndex)("USER_ORDER")) Then
                    Me.ColumnInfo.Rows(infoIndex)("USER_ORDER") = Me.ColumnInfo.Rows(infoIndex)("DEFAULT_ORDER")
                End If

                Me.oFlexTable.Rows(rowIndex)("FORMAT") = Me.ColumnInfo.Rows(infoIndex)("FORMAT")

                ' A non-empty stored caption overrides the grid caption; otherwise ColumnInfo
                ' adopts the grid's caption.
                If String.IsNullOrEmpty(Me.ColumnInfo.Rows(infoIndex)("CAPTION").ToString()) Then
                    Me.ColumnInfo.Rows(infoIndex)("CAPTION") = Me.oFlexTable.Rows(rowIndex)("CAPTION")
                Else
                    Me.oFlexTable.Rows(rowIndex)("CAPTION") = Me.ColumnInfo.Rows(infoIndex)("CAPTION")
                End If

                ' Zero means unset: a DEFAULT_ORDER of 0 or null keeps the layout's COLUMN_ORDER,
                ' and a WIDTH of 0, null or negative keeps the layout width.
                value = CInt(Nz(Me.ColumnInfo.Rows(infoIndex)("DEFAULT_ORDER"), 0))
                If value <> 0 Then
                    Me.oFlexTable.Rows(rowIndex)("COLUMN_ORDER") = value
                End If

                value = CInt(Nz(Me.ColumnInfo.Rows(infoIndex)("WIDTH"), 0))
                If value > 0 Then
                    Me.oFlexTable.Rows(rowIndex)("WIDTH") = value
                End If

                ' A null flag is stored as 1, so CBool gives True and a column with no saved flag
                ' stays visible; ALLOW_EDIT below works the same way.
                If Convert.IsDBNull(Me.ColumnInfo.Rows(infoIndex)("VISIBLE")) Then
                    Me.ColumnInfo.Rows(infoIndex)("VISIBLE") = 1
                End If
                Me.oFlexTable.Rows(rowIndex)("VISIBLE") = CBool(Nz(Me.ColumnInfo.Rows(infoIndex)("VISIBLE"), 0))

                If Convert.IsDBNull(Me.ColumnInfo.Rows(infoIndex)("ALLOW_EDIT")) Then
                    Me.ColumnInfo.Rows(infoIndex)("ALLOW_EDIT") = 1
                End If
                Me.oFlexTable.Rows(rowIndex)("ALLOW_EDIT") = CBool(Nz(Me.ColumnInfo.Rows(infoIndex)("ALLOW_EDIT"), 0))

                Me.oFlexTable.Rows(rowIndex)("INFO_INDEX") = infoIndex
            Else
                Dim newRow As DataRow = Me.ColumnInfo.NewRow
                newRow("DISPLAY_ORDER") = Me.oFlexTable.Rows(rowIndex)("COLUMN_ORDER")
                newRow("DEFAULT_ORDER") = Me.oFlexTable.Rows(rowIndex)("COLUMN_ORDER")
                newRow("FORM_NAME") = GetType(BangLuongForm).FullName
                newRow("COLUMN_NAME") = Me.oFlexTable.Rows(rowIndex)("COLUMN_NAME")
                newRow("FORMAT") = Me.oFlexTable.Rows(rowIndex)("FORMAT")
                newRow("ALLOW_EDIT") = Me.oFlexTable.Rows(rowIndex)("ALLOW_EDIT")
                newRow("CAPTION") = Me.oFlexTable.Rows(rowIndex)("CAPTION")
                newRow("VISIBLE") = Me.oFlexTable.Rows(rowIndex)("VISIBLE")
                newRow("USER_ORDER") = newRow("DEFAULT_ORDER")
                ' Rows.Count before Add is the index the new row will get; with 10 existing rows
                ' it gets index 10.
                Me.oFlexTable.Rows(rowIndex)("INFO_INDEX") = Me.ColumnInfo.Rows.Count
                Me.ColumnInfo.Rows.Add(newRow)
            End If
        Next
    End Sub

    Public Sub SetBangLuongLayout()
        ' oFlexTable must already be filled by LoadBangLuongLayout, because it drives the
        ' formatting.
        Me.FlexData.DataSource = Me.VTN7mXTvIp
        FormatGrid(Me.FlexData, Me.oFlexTable, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
        ' Frozen takes the column index of EMPLOYEE_NAME as its value.
        Me.FlexData.Cols.Frozen = Me.FlexData.Cols("EMPLOYEE_NAME").Index
        Me.FlexLookup.DataSource = Me.ColumnInfo
        FormatGrid(Me.FlexLookup, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
        Me.FlexLookup.AutoSizeCols()
    End Sub

#Region " Keydown handling "

    ''' <summary>
    ''' F12 and F3 fire their buttons only when visible and enabled; F5 and F6 call their handlers
    ''' unconditionally.
    ''' </summary>
    Private Sub HandlingControlKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.F12
                If Me.ButtonSave.Visible AndAlso Me.ButtonSave.Enabled Then
                    Me.ButtonSave_Click(Me.ButtonSave, e)
                End If

            Case Keys.F3
                If Me.ButtonSearch.Visible AndAlso Me.ButtonSearch.Enabled Then
                    Me.ButtonSearch_Click(Me.ButtonSearch, e)
                End If

            Case Keys.F10
                ' F10 and F1 show the same shortcut notice.
                ShowSummaryInMessage("Notice: Keyboard shortcuts", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

            Case Keys.F1
                ShowSummaryInMessage("Notice: Keyboard shortcuts", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

            Case Keys.Escape
                ' When CurrentAction is 31, Escape cancels through ButtonCancel; otherwise it
                ' closes through ButtonClose.
                If Me.CurrentAction = 31 Then
                    If Me.ButtonCancel.Visible AndAlso Me.ButtonCancel.Enabled Then
                        Me.ButtonCancel_Click(Me.ButtonCancel, e)
                    End If
                Else
                    If Me.ButtonClose.Visible AndAlso Me.ButtonClose.Enabled Then
                        Me.ButtonClose_Click(Me.ButtonClose, e)
                    End If
                End If

            Case Keys.F5
                Me.ButtonRefresh_Click(Me.ButtonRefresh, e)

            Case Keys.F6
                Me.ButtonPrint_Click(Me.ButtonPrint, e)

            Case Else
                ' Other keys go to the shared form handler; the cast fails if the sender is not a
                ' Form.
                HandleFormKeyDown(CType(sender, Form), e)
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Passing True hides the CHECKED column; this does nothing if the grid has no such column.
    ''' </summary>
    Private Sub UncheckControl(ByVal hidden As Boolean)
        If Me.FlexData.Cols("CHECKED") IsNot Nothing Then
            Me.FlexData.Cols("CHECKED").Visible = Not hidden
        End If
    End Sub

    ''' <summary>
    ''' Outside edit mode, year and month are taken from DateWorking and the period resets to 0.
    ''' </summary>
    Private Sub ChiTieuBangLuong_AfterLoad(ByVal sender As Object, ByVal e As EventArgs)
        If Not Me.IsEditing Then
            Me.NumYear.Value = CDate(Me.DateWorking.Value).Year
            Me.NumMonth.Value = CDate(Me.DateWorking.Value).Month
            Me.ComboPeriod.SelectedValue = 0
        End If
    End Sub

    Private Sub FlexData_RowColChange(ByVal sender As Object, ByVal e As C1.Win.TreeView.C1TreeViewEventArgs)
        ' The filter is reapplied on each row or column change unless the form is editing.
        If Not Me.IsEditing Then
            Me.DoFilter()
        End If
    End Sub

End Class
