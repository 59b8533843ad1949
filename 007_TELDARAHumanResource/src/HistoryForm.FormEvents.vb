' Drives a history-record form. On load it works out which table to show, builds the history
' settings and fills the grid, then maps function keys to button handlers. Form status levels 21
' (add, set by F4) and 31 (edit, set by F3) mark pending changes, and Enter, Escape and closing
' behave differently while either level is active. When the form closes with an OK result outside
' those levels, the selected grid rows are copied into m_SelectedRows; any other outcome leaves
' that array empty.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.ExcelHelper
Imports TELDARA.OpenXML
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports TELDARA.Report.Common

Partial Public Class HistoryForm

    Inherits FormBase16

    ''' <summary>
    ''' Holds the table name, key columns and display settings. Form_Load fills it, and the add
    ''' handler reads its default rows and key columns.
    ''' </summary>
    Private m_History As HistoryClass

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' A table name set before load takes priority. Otherwise the name comes from the form
        ' variable m_viewName, and it stays blank if that variable is absent.
        If m_TableName = "" Then
            If Me.Variables("m_viewName") Is Nothing Then
                m_TableName = ""
            Else
                m_TableName = Me.Variables("m_viewName").ToString
            End If
        End If

        ' Settings are loaded first so that the non-blank form-level values assigned below
        ' override what LoadFxInfo put on m_History; blank values leave the loaded ones in place.
        m_History.LoadFxInfo(Me.GetType.FullName, Trim(m_TableName))

        If Trim(m_TableName) <> "" Then
            m_History.TableName = m_TableName
        End If

        If Trim(m_IDColumn) <> "" Then
            m_History.IDColumn = m_IDColumn
        End If
        If Trim(m_KeyColumnsDescription) <> "" Then
            m_History.KeyColumnsDescription = m_KeyColumnsDescription
        End If

        If Trim(m_NotNullColumnsDescription) <> "" Then
            m_History.NotNullColumnsDescription = m_NotNullColumnsDescription
        End If

        If Trim(m_ShowColumnsDescription) <> "" Then
            m_History.ShowColumnsDescription = m_ShowColumnsDescription
        End If
        If Trim(m_Title) <> "" Then
            m_History.DicTitle = m_Title
        End If
        If Trim(m_UpperColumnsDescription) <> "" Then
            m_History.UpperColumnsDescription = m_UpperColumnsDescription
        End If
        If Trim(m_CellEditDefaultValuesDescription) <> "" Then
            m_History.CellEditDefaultValuesDescription = m_CellEditDefaultValuesDescription
        End If
        If Trim(m_DefaultRowsDescription) <> "" Then
            m_History.DefaultRowsDescription = m_DefaultRowsDescription
        End If

        ' Without loaded settings the form cannot build its grid, so it shows a message and closes
        ' before any grid loading or status change.
        If IsNothing(m_History.FxInfo) Then
            ShowMessage("", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Me.Close()
            Exit Sub
        End If

        Me.Text = m_History.DicTitle

        Dim historyLIb As New bit2NhanSuHoSo
        historyLIb.Load(m_HistoryValue)
        ' The heading joins the dictionary title with the code and name of the record loaded from
        ' m_HistoryValue, and uppercases the result.
        Me.lblTitle.Text = UCase("" & m_History.DicTitle & historyLIb.MA_DT & historyLIb.TEN_DT)

        ' The grid is filled before SetFormStatus(0) puts the form into its browse state.
        c1gList_Load()
        SetFormStatus(0)
    End Sub

    Private Sub Form_KeyDown(sender As Object, i As KeyEventArgs) Handles Me.KeyDown
        If i.KeyCode = Keys.F1 Then
            Call HelpKeyDown(Me)
        ElseIf i.KeyCode = Keys.F3 And Me.btnEdit.Enabled And Me.btnEdit.Visible Then
            btnF3_Click(Me.btnEdit, i)
        ElseIf i.KeyCode = Keys.F4 And Me.btnAdd.Enabled And Me.btnAdd.Visible Then
            btnF4_Click(Me.btnAdd, i)
        ElseIf i.KeyCode = Keys.F7 And Me.btnF7.Enabled Then
            btnF7_Click(Me.btnF7, i)
        ElseIf (i.Control AndAlso i.KeyCode = Keys.F8) And Not Me.btnDelete.Enabled Then
            btnDelete_Click(Me.btnDelete, i)
        ElseIf i.KeyCode = Keys.F10 And Not Me.btnAdd.Enabled Then
            btnF10_Click(Me.btnSave, i)
        ElseIf i.KeyCode = Keys.F11 Then
            If Me.WindowState <> FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
        ElseIf i.KeyCode = Keys.F12 And Me.btnF12.Enabled Then
            btnF12_Click(Me.btnF12, i)
        ElseIf i.KeyCode = Keys.Return Then
            ' Enter saves only outside the add and edit levels and only when the grid does not
            ' have focus, so pressing Enter inside the grid does not save.
            If Not Me.Level = 21 And Not Me.Level = 31 And Not Me.c1gList.Focused And Me.btnSave.Enabled Then
                btnF10_Click(Me.btnSave, i)
            End If
        ElseIf i.KeyCode = Keys.Escape Then
            ' In add or edit mode, Escape calls CommandDelete_Click only when no cell editor is
            ' open; while an editor is open, the key does nothing here.
            If Me.Level = 21 Or Me.Level = 31 Then
                If Me.c1gList.Editor Is Nothing Then
                    CommandDelete_Click(Me.btnDelete, i)
                End If
            Else
                btnEsc_Click(Me.btnEsc, i)
            End If
        Else
            ' Keys not handled above go to the shared parent handler.
            Parent_KeyDown(CType(sender, Form), i)
        End If

    End Sub

    Private Sub Form_Closing(sender As Object, e As FormClosingEventArgs) Handles Me.Closing
        Dim iRow0 As Integer
        Dim iRow_bs1 As Integer
        Dim rowtemp As DataRow
        Dim cellrange As C1.Win.C1FlexGrid.CellRange
        Dim row0 As Integer

        ' While adding or editing, the close goes ahead only on a Yes to the save prompt; any
        ' other answer cancels it. In either case no selection is captured.
        If (Me.Level = 21 Or Me.Level = 31) Then
            If ShowMessage(GetSaveMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
            End If
            Exit Sub
        End If

        Try
            If Me.DialogResult = Windows.Forms.DialogResult.OK Then
                ' An invalid current cell blocks an OK close so the error can be corrected first.
                If CheckCellError(Me.c1gList, Me.c1gList.Row, Me.c1gList.Col) Then
                    e.Cancel = True
                    Exit Sub
                End If

                If Me.c1gList.Rows.Count - Me.c1gList.Rows.Fixed > 0 Then
                    iRow0 = Me.c1gList.Row
                    ' ReDim takes the upper bound, so a selection from grid row 3 to row 5 gives
                    ' three slots, numbered 0 to 2.
                    ReDim m_SelectedRows(Me.c1gList.Selection.BottomRow - Me.c1gList.Selection.TopRow)

                    iRow_bs1 = 0
                    cellrange = Me.c1gList.Selection

                    For row0 = cellrange.TopRow To Me.c1gList.Selection.BottomRow
                        ' DataIndex maps the grid row to its position in the data source's default
                        ' view, so the matching DataRow is found even after the grid is sorted or
                        ' filtered.
                        rowtemp = m_DataSource.DefaultView(Me.c1gList.Rows(row0).DataIndex).Row

                        m_SelectedRows(iRow_bs1) = rowtemp
                        If row0 = iRow0 Then
                            iRow0 = iRow_bs1
                        End If
                        iRow_bs1 = iRow_bs1 + 1
                    Next row0
                Else
                    ' ReDim with upper bound -1 leaves an empty array. This is the result for a
                    ' grid with no data rows, a non-OK close or an exception.
                    ReDim m_SelectedRows(-1)
                End If
            Else
                ReDim m_SelectedRows(-1)
            End If
        Catch ex As Exception
            LogException(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ReDim m_SelectedRows(-1)
        End Try

    End Sub

    Private Sub Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    Private Sub Form_FormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed

        ' Only an MDI child removes its menu entry from the parent.
        If Not Me.MdiParent Is Nothing Then
            MDIUnloadFormMenu(MdiParent)
        End If

    End Sub

    Private Sub btnF4_Click(sender As Object, e As EventArgs)
        Dim listRows As ArrayList
        Dim values As Hashtable
        Dim rowIndex As Integer
        Dim newRow As DataRow
        Dim found As Boolean
        Dim dataIndex As Integer
        Dim keyIndex As Integer

        ' Add mode is entered before the defaults check, so the form switches to level 21 even
        ' when there are no default rows.
        SetFormStatus(21)

        If m_History.DefaultRowsDescription = "" Then Exit Sub

        ' Each list entry describes one row as key=value pairs that name columns of m_DataSource.
        listRows = StringToArrayList(m_History.DefaultRowsDescription, "", "")

        For rowIndex = 0 To listRows.Count - 1
            newRow = m_DataSource.NewRow()
            values = StringToHashtable(CStr(listRows(rowIndex)), "", "="c, "")

            For Each key As String In values.Keys
                newRow(key) = values(key)
            Next

            ' A default row is skipped when an existing row matches it on every column in
            ' KeyArray. The inner loop stops at the first key that differs, and the outer loop
            ' stops on the iteration after a full match. With an empty KeyArray, found stays False
            ' and every default row is added.
            found = False
            For dataIndex = 0 To m_DataSource.Rows.Count - 1
                If found Then Exit For
                For keyIndex = 0 To m_History.KeyArray.Length - 1
                    found = m_DataSource.Rows(dataIndex)(m_History.KeyArray(keyIndex)).Equals(newRow(m_History.KeyArray(keyIndex)))
                    If Not found Then Exit For
                Next keyIndex
            Next dataIndex

            If Not found Then
                m_DataSource.Rows.Add(newRow)
            End If
        Next rowIndex
    End Sub

    Private Sub btnF3_Click(sender As Object, e As EventArgs)
        ' Edit mode is entered only when the grid has data rows beyond its fixed header rows.
        If Me.c1gList.Rows.Count - Me.c1gList.Rows.Fixed > 0 Then
            SetFormStatus(31)
        End If
    End Sub

End Class
