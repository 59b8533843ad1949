' Partial class for a history form that manages a C1FlexGrid list. It exposes the selected data
' rows, toggles buttons and grid editing between add/edit and browse modes, and validates rows
' before saving. Two checks read their column lists from m_HistoryClass: one compares key columns
' for duplicates, the other reports empty required columns. UpdateUI must set the mode before
' reading CurrentMode. The ShowDialog overload can record a search column and value, shows the
' form modally, then restores the old database data.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib

Partial Public Class HistoryForm
    Inherits FormBase16

#Region "Declarations"


#End Region

#Region "Property"
    ''' <summary>
    ''' Gives only the first selected row, even with multi-select on, and returns Nothing when the
    ''' array is Nothing or empty.
    ''' </summary>
    Public Overloads ReadOnly Property RowInfo() As DataRow
        Get
            If Not Me.m_SelectedRows Is Nothing AndAlso Me.m_SelectedRows.Length > 0 Then
                Return Me.m_SelectedRows(0)
            End If
            Return Nothing
        End Get
    End Property
    'm_SelectedRows is used to get selected datarows, It is array of datarow
    Public ReadOnly Property SelectedRows() As DataRow()
        Get
            ' Replaces Nothing with an empty array so callers can read Length without a null
            ' check; the field keeps that empty array afterwards.
            If Me.m_SelectedRows Is Nothing Then
                'select none for default
                Me.m_SelectedRows = New DataRow() {}
            End If
            Return Me.m_SelectedRows
        End Get
    End Property

    ' user want to multiselect
    Public Property MultiSelect() As Boolean
        Get
            Return Me.MultiSelectRow
        End Get
        Set(ByVal Value As Boolean)
            Me.MultiSelectRow = Value
        End Set
    End Property
#End Region

#Region "Events"
#End Region

#Region "Functions"
    ''' <summary>
    ''' The branch below depends on CurrentMode, so SetCurrentMode has to run first. Add/Edit locks
    ''' the navigation buttons, enables Save/Cancel and opens the grid for editing. Any other mode
    ''' does the reverse.
    ''' </summary>
    Private Sub UpdateUI(ByVal iIndex As Integer)
        Me.SetCurrentMode(iIndex)

        If Me.CurrentMode = GUIFormActionMode.iAdd Or Me.CurrentMode = GUIFormActionMode.iEdit Then
            Me.SetFormState(False, btnAdd, btnEdit, btnCopy, btnDelete, btnSelect, Nothing, Nothing, Nothing, Nothing)
            Me.SetFormState(True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            Me.c1gList.AllowEditing = True
            If Me.CurrentMode = GUIFormActionMode.iAdd Then
                Me.c1gList.AllowAddNew = True
                ' In add mode the cursor moves to the last grid row, which is the new-row line
                ' while AllowAddNew is on, and to the first non-fixed column.
                Me.c1gList.Row = Me.c1gList.Rows.Count - 1
                Me.c1gList.Col = Me.c1gList.Cols.Fixed
            End If

            ' With AutoSearch off, keystrokes go to the cell editor instead of jumping between
            ' rows. Row deletion stays off while editing.
            Me.c1gList.AutoSearch = AutoSearchEnum.None
            Me.c1gList.SelectionMode = SelectionModeEnum.Cell
            If Me.c1gList.AllowDelete Then
                Me.c1gList.AllowDelete = False
            End If
        Else
            Me.SetFormState(True, btnAdd, btnEdit, btnCopy, btnDelete, btnSelect, Nothing, Nothing, Nothing, Nothing)
            Me.SetFormState(False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            ' The Select button stays enabled only when the form is in select mode.
            If Me.CurrentMode <> GUIFormActionMode.iSelect Then
                Me.SetFormState(False, btnSelect, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If

            Me.c1gList.AllowAddNew = False
            Me.c1gList.AllowEditing = False
            ' Grid deletion follows the Delete button. When deletion is allowed, RowRange
            ' selection lets several rows be picked at once.
            Me.c1gList.AllowDelete = btnDelete.Enabled
            If Me.c1gList.AllowDelete Then
                Me.c1gList.SelectionMode = SelectionModeEnum.RowRange
            Else
                Me.c1gList.SelectionMode = SelectionModeEnum.ListBox
            End If

            Me.c1gList.AutoSearch = AutoSearchEnum.FromTop
        End If

        Me.c1gList.AutoSizeCols()
    End Sub

    ''' <summary>
    ''' Scans rows bottom-up and returns "[n] " for the first other row whose key columns all match
    ''' row iRow, or an empty string otherwise. n counts data rows from 1: with one fixed row, grid
    ''' row 5 gives "[5] ".
    ''' </summary>
    Public Function CheckDuplicate(ByVal iRow As Integer) As String
        Dim j As Integer
        Dim bCheckDupRow As Boolean
        Dim sCheckDup As String
        Dim i As Integer

        If Me.m_HistoryClass.KeyArray.Length > 0 Then
            sCheckDup = ""
        Else
            Return String.Empty
        End If

        For i = Me.c1gList.Rows.Count - 1 To Me.c1gList.Rows.Fixed Step -1
            ' The new-row placeholder is never compared.
            If Me.c1gList.Rows(i).IsNew Then
                Continue For
            End If
            If i <> iRow Then
                bCheckDupRow = True
                For j = 0 To Me.m_HistoryClass.KeyArray.Length - 1
                    ' For the key column being edited, the editor's uncommitted text is compared,
                    ' because the cell does not hold it yet.
                    If Me.c1gList.Cols(Me.m_HistoryClass.KeyArray(j)).Index = Me.c1gList.Col AndAlso Me.c1gList.Editor IsNot Nothing Then
                        bCheckDupRow = Me.c1gList(i, Me.m_HistoryClass.KeyArray(j)).Equals(Me.c1gList.Editor.Text)
                    Else
                        bCheckDupRow = Me.c1gList(i, Me.m_HistoryClass.KeyArray(j)).Equals(Me.c1gList(iRow, Me.m_HistoryClass.KeyArray(j)))
                    End If
                    If bCheckDupRow = False Then
                        Exit For
                    End If
                Next
                If bCheckDupRow = True Then
                    sCheckDup = sCheckDup & "[" & CStr(i - Me.c1gList.Rows.Fixed + 1) & "] "
                    Return sCheckDup
                End If
            End If
        Next

        Return sCheckDup
    End Function

    ''' <summary>
    ''' Returns True when no columns are required. Otherwise it counts the empty required columns in
    ''' each row. Rows with every required column empty are removed, and partly empty rows are
    ''' listed in one message.
    ''' </summary>
    Public Function ValidInput() As Boolean
        Dim iCheck As Integer
        Dim sCheckEmpty As String
        Dim sRowEmpty As String
        Dim i As Integer, j As Integer, iNoKeys As Integer

        If Me.m_HistoryClass.NotNullColumns.Length > 0 Then
            sCheckEmpty = ""

            'check empty
            For i = Me.c1gList.Rows.Count - 1 To Me.c1gList.Rows.Fixed Step -1
                iCheck = 0
                sRowEmpty = ""
                iNoKeys = Me.m_HistoryClass.NotNullColumns.Length - 1
                For j = 0 To iNoKeys
                    If Me.c1gList.GetDataDisplay(i, Me.m_HistoryClass.NotNullColumns(j)) = "" Then
                        Fx.AddString(sRowEmpty, Me.m_dicMessage.Item(CoreMsg.MsgBlock36) & Me.c1gList.Cols(Me.m_HistoryClass.NotNullColumns(j)).Caption, Me.m_dicMessage.Item(CoreMsg.MsgBlock37))
                        iCheck = iCheck + 1
                    End If
                Next

                If iCheck > 0 Then
                    If iCheck = Me.m_HistoryClass.NotNullColumns.Length Then
                        'remove empty row
                        If Not Me.c1gList.Rows(i).IsNew Then
                            Me.c1gList.RemoveItem(i)
                        End If
                    ElseIf sRowEmpty <> "" Then
                        ' Uses the raw grid index plus 1, unlike CheckDuplicate, so with one fixed
                        ' row grid row 3 is reported as "Row 4".
                        sCheckEmpty = sCheckEmpty & "Row " & CStr(i + 1) & ": " & sRowEmpty
                    End If
                End If
            Next

            'show error
            If sCheckEmpty = "" Then
                ValidInput = True
            Else
                Fx.ShowMessage("Required data is missing:" & vbCrLf & sCheckEmpty, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                ValidInput = False
            End If
        Else
            ValidInput = True
        End If

    End Function

    'user can use 2  ways to show this form,
    'item 1 just show (same as Backup, close)
    'item 2 show, and find a row (same as search)
    Public Overloads Sub ShowDialog(ByVal oOwner As Object, Optional ByVal sSearchColumn As String = "", _
                                    Optional ByVal oSearchValue As Object = Nothing)
        ' The search column and value replace the stored fields only when they are given, so
        ' earlier values stay otherwise. A Nothing owner falls back to the active form.
        Try
            'item 1 just show (same as Backup, close)
            'item 2 show, and find a row (same as search)
            If sSearchColumn <> "" Then
                Me.m_SearchColumn = sSearchColumn
            End If
            If oSearchValue IsNot Nothing Then
                Me.m_SearchValue = oSearchValue
            End If

            If oOwner Is Nothing Then
                Me.ShowDialog(Form.ActiveForm)
            Else
                Me.ShowDialog(CType(oOwner, Form))
            End If

            ' Runs after the modal dialog has closed.
            Me.RestoreOldDBData()
        Catch ex As Exception
            ' Any failure, including a bad owner cast, is shown to the user and logged instead of
            ' being rethrown.
            Fx.ShowMessage(Me.m_dicMsg.Item(CoreMsg.iErrorOccur) & Me.m_dicSys.Item(SysMsg.iContact) & vbNewLine & ex.ToString, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            LogManager.Logger.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
        End Try
    End Sub
#End Region

#Region "Private"
#End Region

#Region "Public"
    ''' <summary>
    ''' Supplies the KeyArray and NotNullColumns lists read by CheckDuplicate and ValidInput.
    ''' </summary>
    Private m_HistoryClass As HistoryClass
    ''' <summary>
    ''' Nothing until SelectedRows first sets it to an empty array.
    ''' </summary>
    Private m_SelectedRows() As DataRow
    Private MultiSelectRow As Boolean
#End Region

End Class
