' Drives a monthly revenue editing screen. Set_Init_Value switches the controls between browsing
' and editing according to an action code, and fills the inputs either with defaults for a new
' record or from the selected grid row. GetData copies the inputs back into a record object.
' Load_GroupBoPhanCoDoanhThu builds a department detail table with check and amount columns, and
' Save_DataDetail writes its rows through cls_DOANHTHU_Bophan using the ID of the shared Data
' record.
Imports System.Math
Imports TELDARA.CoreLib

Partial Public Class frmDoanhThuThang_cty
    Inherits FormBase16
#Region "Declare"
    Private Data As clsHRM_DOANHTHU_THANG
    Private dtData As DataTable
    Private index_row As Integer
    ''' <summary>
    ''' Set_Init_Value exits at once while this is False, so mode changes made before loading
    ''' completes have no effect.
    ''' </summary>
    Private is_Loaded As Boolean
    Private cls_DOANHTHU_Bophan As clsHRM_Doanhthu_Bophan
    Private dtBoPhan As DataTable
    ''' <summary>
    ''' Holds the key passed to the department query: 0 for action 21, otherwise the ID_Row of the
    ''' grid's current row.
    ''' </summary>
    Private I_Control_No_Department As Integer
#End Region

#Region "Methods "
    Private Sub Set_Init_Value(ByVal e As Integer)
        If Not is_Loaded Then Exit Sub
        Me.Action = e
        If Me.Action = 21 Or Me.Action = 31 Then
            btnAdd.Enabled = False
            btnEdit.Enabled = False
            btnDelete.Enabled = False
            btnSave.Enabled = True
            btnCancel.Enabled = True
            txtTime.ReadOnly = False
            txtCoQuan_QuanLy.ReadOnly = False
            txtBo_Phan_QuanLy.ReadOnly = False
            txtKhoi_QuanLy.ReadOnly = False
            txtTime.Focus()
            dgrData.Enabled = False
            pnlSearch.Visible = False
            pnlDetail.Enabled = True
            pnlInput.Enabled = True
        Else
            btnAdd.Enabled = True
            btnEdit.Enabled = True
            btnDelete.Enabled = True
            btnSave.Enabled = False
            btnCancel.Enabled = False
            txtTime.ReadOnly = True
            txtCoQuan_QuanLy.ReadOnly = True
            txtKhoi_QuanLy.ReadOnly = True
            txtBo_Phan_QuanLy.ReadOnly = True
            dgrData.Enabled = True
            pnlDetail.Enabled = False
            pnlInput.Enabled = False
        End If

        ' Action 21 starts a fresh record object. When the grid table has rows, the block field
        ' defaults to Value_Last from its first row.
        If Me.Action = 21 Then
            Data = New clsHRM_DOANHTHU_THANG
            txtTime.Value = Now.Month & "/" & Now.Year
            txtCoQuan_QuanLy.Value = 0
            txtBo_Phan_QuanLy.Value = 0
            If dtData.Rows.Count > 0 Then
                txtKhoi_QuanLy.Value = dtData.Rows(0)("Value_Last")
            Else
                txtKhoi_QuanLy.Value = 6500000000
            End If
            txtCoQuan_QuanLy.Focus()
        Else
            ' Keeps index_row inside the grid. For example, with 5 rows an index of 7 becomes 4.
            ' With an empty grid it becomes -1, so the fields keep their previous values.
            If dgrData.Rows.Count <= 0 Then index_row = -1
            If index_row >= dgrData.Rows.Count Then index_row = dgrData.Rows.Count - 1
            If index_row >= 0 Then
                dgrData.Rows(index_row).Selected = True
                dgrData.Rows(index_row).Visible = True
                ' The fields are filled from the grid's current row through Data, not from the
                ' index_row row directly.
                Data.SetData(CType(dgrData.CurrentDataRow, DataRow))
                txtCoQuan_QuanLy.Value = Data.ID_Unit
                txtKhoi_QuanLy.Value = Data.ID_Block
                txtBo_Phan_QuanLy.Value = Data.ID_Department
                txtTime.Value = Data.Times
            End If
            If Me.Action = 31 Then
                txtTime.Focus()
            Else
                dgrData.Focus()
            End If
        End If
    End Sub

    Private Sub GetData(ByRef e As clsHRM_DOANHTHU_THANG)
        e.Times = txtTime.Text.Trim
        e.ID_Unit = txtCoQuan_QuanLy.Text.Trim
        e.ID_Block = txtKhoi_QuanLy.Text.Trim
        e.ID_Department = txtBo_Phan_QuanLy.Text.Trim
    End Sub

    Private Sub Load_GroupBoPhanCoDoanhThu()
        Dim col1, col2, col3, col4 As DataColumn
        If Me.Action = 21 Then
            I_Control_No_Department = 0
        Else
            ' This needs a current grid row. An empty grid fails here.
            I_Control_No_Department = CInt(dgrData.CurrentDataRow("ID_Row"))
        End If
        dtBoPhan = cls_DOANHTHU_Bophan.LoadTable_BoPhan_CoDoanhThu(I_Control_No_Department)

        ' The extra columns are added after the query with defaults of False and 0, so loaded rows
        ' start unchecked with a zero amount.
        col1 = New DataColumn("Check_1", GetType(Boolean))
        col2 = New DataColumn("Check_2", GetType(Boolean))
        col3 = New DataColumn("Check_3", GetType(Boolean))
        col4 = New DataColumn("Amount", GetType(Decimal))
        col1.DefaultValue = False
        col2.DefaultValue = False
        col3.DefaultValue = False
        col4.DefaultValue = 0
        dtBoPhan.Columns.Add(col1)
        dtBoPhan.Columns.Add(col2)
        dtBoPhan.Columns.Add(col3)
        dtBoPhan.Columns.Add(col4)

        dgrDetail.DataSource = dtBoPhan
        dgrDetail.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
    End Sub

    ''' <summary>
    ''' Joins the Text_Value of every row whose ID_Key equals id. It returns "" when nothing
    ''' matches, and concatenated text for duplicates.
    ''' </summary>
    Private Function Get_Name_ByID(ByVal id As Integer, ByVal dt As DataTable) As String
        Dim result As String = ""
        For x As Integer = 0 To dt.Rows.Count - 1
            If id = dt.Rows(x)("ID_Key") Then
                result = result & dt.Rows(x)("Text_Value")
            End If
        Next
        Return result
    End Function

    Private Sub Save_DataDetail()
        Try
            ' Pending cell edits must be pushed into dtBoPhan first; otherwise GetChanges could
            ' miss the last edit.
            dgrDetail.FinishEditing(False)
            Me.BindingContext(dtBoPhan).EndCurrentEdit()
            If dtBoPhan.GetChanges IsNot Nothing Then
                ' When any row has changed, every row is sent, not only the changed ones. Each row
                ' is tied to Data.ID, so Data must already carry its ID.
                For i As Integer = 0 To dtBoPhan.Rows.Count - 1
                    cls_DOANHTHU_Bophan.ID_DOANHTHU_THANG = Data.ID
                    cls_DOANHTHU_Bophan.ID_Department = CInt(dtBoPhan.Rows(i)("ID_Key"))
                    cls_DOANHTHU_Bophan.UpdateData()
                Next
            End If
            ' Clears the change flags so the next save sees no changes. Errors are shown to the
            ' user and not rethrown.
            dtBoPhan.AcceptChanges()
        Catch ex As Exception
            ShowErrorMessage(ErrorTitle & ex.Message, "", "")
        End Try
    End Sub
#End Region

End Class
