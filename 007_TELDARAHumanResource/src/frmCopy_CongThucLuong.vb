' Lets the user tick rows from a copy of a caller-supplied table and shows the ticked rows in a
' second grid. The caller sets mDataSource and mFieldAndCaption before showing the form, since all
' setup runs in the Shown handler. Shown copies the table, fills the combo, lays out the columns
' and sets IsLoaded. Each edit in c1gList then rebuilds c1gSelectedList from the rows whose
' SELECTED value is not zero. The buttons and the F12 and Escape keys close the form with OK or
' Cancel.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Public Class frmCopy_CongThucLuong
    Public mFieldAndCaption As String
    Public mDataSource As DataView
    Private mTable As DataTable
    Private mTableTree As DataTable
    Private IsLoaded As Boolean = False
    Private strFilter As String = ""

    ''' <summary>
    ''' Setting SelectedIndex to 0 raises cmbID_CT_SelectedIndexChanged, which binds c1gList to
    ''' mTable.DefaultView, so mTable must already exist when this runs.
    ''' </summary>
    Public Sub Load_Combo()
        cmbID_CT.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.Data
        cmbID_CT.DataColumns = New String() {"ID_CT", "TenCT"}
        cmbID_CT.DisplayMember = "ID_CT"
        cmbID_CT.ValueMember = "ID_CT"
        cmbID_CT.Datasource = New clsHRM_CongThuc_TinhLuong_Main().LoadTable()
        If cmbID_CT.Items.Count <= 0 Then
            cmbID_CT.SelectedIndex = -1
            cmbID_CT.SelectedIndex = -1
            Exit Sub
        End If
        cmbID_CT.SelectedIndex = 0
    End Sub
    Private Sub frmImportFromExcel_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        Dim strFields() As String
        Dim strArr() As String
        Dim col As DataColumn
        Dim i, ii As Integer

        ' Without a data source the form stays empty and IsLoaded stays False, so later edits are
        ' ignored.
        If mDataSource Is Nothing Then
            Exit Sub
        End If
        ' A copy is used, so ticking rows never changes the caller's table.
        mTable = mDataSource.Table.Copy()
        Load_Combo()
        If mTable.Columns("SELECTED") Is Nothing Then
            col = New DataColumn("SELECTED", GetType(Object))
            col.DefaultValue = False
            mTable.Columns.Add(col)
        End If

        ' All non-fixed columns are hidden first, and only the columns named in mFieldAndCaption
        ' are shown again.
        For ii = c1gList.Cols.Fixed To c1gList.Cols.Count - 1
            c1gList.Cols(ii).Visible = False
        Next

        ' The format is name|;caption|;width, with entries joined by #;. For
        ' "SELECTED|;Pick|;40#;Code|;Emp|;x", SELECTED gets width 40 and moves to position
        ' Fixed+0, Code gets width -1 because x is not numeric and moves to Fixed+1, and strFilter
        ' becomes "Code=0".
        mFieldAndCaption = "" & mFieldAndCaption
        strArr = Split(mFieldAndCaption, "#;", -1)
        For i = 0 To strArr.Length - 1
            strFields = Split(strArr(i), "|;", -1)
            If strFields.Length >= 3 Then
                If IsNumeric(strFields(2)) Then
                    c1gList.Cols(strFields(0)).Width = CInt(strFields(2))
                Else
                    c1gList.Cols(strFields(0)).Width = -1
                End If
            End If
            If strFields.Length >= 2 Then
                c1gList.Cols(strFields(0)).Caption = strFields(1)
            End If
            If strFields.Length >= 1 Then
                c1gList.Cols(strFields(0)).Move(c1gList.Cols.Fixed + i)
                c1gList.Cols(strFields(0)).Visible = True
                c1gList.Cols(strFields(0)).AllowEditing = False
                If strFields(0) <> "SELECTED" Then
                    strFilter &= IIf(strFilter <> "", " AND ", "") & strFields(0) & "=" & 0
                End If
            End If
        Next

        ' SELECTED is the only editable column, so AfterEdit only fires after a row is ticked or
        ' unticked.
        c1gList.Cols("SELECTED").AllowEditing = True
        ' The captured captions are reused for the empty clone here and again on every rebuild in
        ' AfterEdit.
        mTableTree = c1gList.BackupCaption()
        c1gSelectedList.DataSource = mTable.Clone()
        c1gSelectedList.RestoreCaption(mTableTree, AutoSizeModeEnum.AllFields)
        c1gSelectedList.AllowEditing = False
        IsLoaded = True
    End Sub
    Private Sub frmImportFromExcel_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim frmOwner As Form = Me.Owner
    End Sub

    Private Sub frmImportFromExcel_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        Me.c1gList.Focus()
    End Sub
    Private Sub frmImportFromExcel_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F12 Then
            btnSelect_Click(btnSelect, e)
        ElseIf e.KeyCode = Keys.Escape Then
            btnClose_Click(btnClose, e)
        End If
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Callers read DialogResult to tell OK from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub c1gList_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles c1gList.AfterEdit
        Dim dv As DataView
        If IsLoaded = False Then Exit Sub
        If mTable Is Nothing Then Exit Sub

        ' Committing the edit before copying means the snapshot includes the value just entered.
        ' Copying keeps the lower grid independent of later edits.
        mTable.AcceptChanges()
        dv = mTable.Copy().DefaultView
        ' False is stored as 0 and True as non-zero, so this keeps only the ticked rows.
        dv.RowFilter = "SELECTED <> 0"

        c1gSelectedList.DataSource = dv
        c1gSelectedList.RestoreCaption(mTableTree, AutoSizeModeEnum.AllFields)

        lblSoBanGhi.Text = String.Format(App.StringFormatSoBanGhi, dv.Count)
    End Sub

    Private Sub txtNameFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNameFilter.TextChanged
        If mTable Is Nothing Then Exit Sub
        If txtNameFilter.Text = "" Then
            mTable.DefaultView.RowFilter = ""
        Else
            mTable.DefaultView.RowFilter = strFilter.Replace("", txtNameFilter.Text.Replace("", ""))
        End If
        c1gList.Refresh()
    End Sub

    Private Sub cmbID_CT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbID_CT.SelectedIndexChanged
        If cmbID_CT.Items.Count > 0 Then
            ' A selected value of zero leaves the current row filter unchanged, but the grid is
            ' still rebound.
            If Not cmbID_CT.SelectedValue = 0 Then
                mTable.DefaultView.RowFilter = "" & cmbID_CT.SelectedValue
            End If
            c1gList.DataSource = mTable.DefaultView
        End If
    End Sub
End Class
