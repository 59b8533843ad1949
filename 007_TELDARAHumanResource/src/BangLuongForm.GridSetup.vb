' Prepares the form's shared state and its department tree. ID_BANG_LUONG and ID_BANG_CONG pass
' through to the Data object, ID_DV is read and written through the tvwID_DV tree, and ID_BP comes
' from the node selected in tvw2. SetupGrid loads department rows for ID_DV once, adds a root row
' and binds tvw2 by key and parent key. ColumnInfo loads column settings on first use, and
' GetColInfo finds one of them by column name.
Imports System.ComponentModel
Imports C1.Win.TreeView
Imports TELDARA.Controls.Cells
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib

Partial Public Class BangLuongForm

    Inherits FormBase16

    ''' <summary>
    ''' ID_BANG_LUONG and ID_BANG_CONG read and write this object, so it must be assigned before
    ''' either property is used.
    ''' </summary>
    Private Data As bit2NhanSuBangLuong
    Private dtBoPhan As DataTable
    Private dtColsInfo As DataTable

    Public Property ID_BANG_LUONG As Integer
        Get
            Return Data.ID_BANG_LUONG
        End Get
        Set(ByVal value As Integer)
            Data.ID_BANG_LUONG = value
        End Set
    End Property

    Public Property ID_BANG_CONG As Integer
        Get
            Return Data.ID_BANG_CONG
        End Get
        Set(ByVal value As Integer)
            Data.ID_BANG_CONG = value
        End Set
    End Property

    Public Property ID_DV As Integer
        Get
            Return CInt(CManHinhForm.Get_NodeValueID(tvwID_DV))
        End Get
        Set(ByVal value As Integer)
            CManHinhForm.Set_NodeValueID(tvwID_DV, value)
        End Set
    End Property

    Public ReadOnly Property ID_BP As Integer
        Get
            ' Stays 0 when departments are not loaded, no node is selected or the node has no row;
            ' 0 is also the ID of the added root row.
            Dim _IDBP As Integer
            If dtBoPhan IsNot Nothing Then
                If tvw2.SelectedNodes.Length > 0 Then
                    Dim row = tvw2.SelectedNodes(0).DataRow
                    If Not row Is Nothing Then
                        _IDBP = row(CN.ID_BP)
                    End If
                End If
            End If
            Return _IDBP
        End Get
    End Property

    Public ReadOnly Property ColumnInfo As DataTable
        Get
            ' Loads the table only on the first read; later reads reuse it until LoadColumnInfo is
            ' called again.
            If dtColsInfo Is Nothing Then
                LoadColumnInfo()
            End If
            Return dtColsInfo
        End Get
    End Property

    Public Sub LoadColumnInfo()
        dtColsInfo = (New bit2NhanSuBangLuongCols()).LoadTable(GetType(BangLuongForm).FullName)
        dtColsInfo.DefaultView.Sort = "STT"
    End Sub

    Public Overrides Function ActionLoadSettings() As Boolean
        WindowState = FormWindowState.Maximized

        Return MyBase.ActionLoadSettings()
    End Function

    Private Sub SetupGrid()
        ' Returns early after the first call, so the tree keeps the departments of the first ID_DV
        ' it loaded.
        If dtBoPhan IsNot Nothing Then
            Return
        End If

        dtBoPhan = CType(New BoPhanClass().GetTable(ID_DV), DataTable)

        ' add the root entry for all departments
        If dtBoPhan.Select("ID_BP = 0").Length = 0 Then
            Dim _dr As DataRow = dtBoPhan.NewRow()
            _dr(CN.ID_BP) = 0
            ' A parent key of -1 makes this row a top-level node, and inserting at position 0 puts
            ' it first.
            _dr("ID_BP_CHA") = -1
            _dr("MA_BP") = "ALL"
            _dr(CN.TEN_BP) = "Tất cả"
            dtBoPhan.Rows.InsertAt(_dr, 0)
        End If

        tvw2.Columns.Clear()
        ' Binding is removed while columns and key fields change, and restored after they are set.
        tvw2.BindingInfo.DataSource = Nothing
        tvw2.BindingInfo.DataMember = dtBoPhan.TableName

        Dim tc As New C1TreeColumn
        tc.DisplayFieldName = "MA_BP"
        tc.HeaderText = "Mã bộ phận"
        tvw2.Columns.Add(tc)

        tc = New C1TreeColumn
        tc.DisplayFieldName = CN.TEN_BP
        tc.HeaderText = "Tên bộ phận"
        tvw2.Columns.Add(tc)

        tvw2.BindingInfo.KeyField = CN.ID_BP
        tvw2.BindingInfo.ParentKeyField = "ID_BP_CHA"

        tvw2.TreeLines.Visible = True
        tvw2.TreeLines.Width = 2
        tvw2.TreeLines.Color = Color.Gray
        tvw2.TreeLines.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

        tvw2.BindingInfo.DataSource = dtBoPhan
        tvw2.Nodes(0).Expanded = False
    End Sub

    Public Function GetColInfo(ByVal _ColName As String) As DataRow
        Dim i As Integer = ColumnInfo.FindRowIndex("COL_NAME", _ColName)
        ' A negative index means no row has that COL_NAME, so the caller gets Nothing.
        If i < 0 Then
            Return Nothing
        End If
        Return ColumnInfo.Rows(i)
    End Function

End Class
