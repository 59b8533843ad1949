' Maintains the chart of accounts in one form: a grid shows every account as a tree (or a flat
' list), and a collapsible side panel edits one account at a time. All views share the in-memory
' table m_dtTK; the single account object m_clsTK carries one record between the panel, the
' database and that table. Show copies m_clsTK into the panel controls, Get copies them back,
' ValidInput checks the result, and Save then inserts or updates, patches the grid and runs the
' check-and-fix pass. That pass rebuilds parent links, levels and detail flags for every row from
' code prefixes and saves only the rows it changed.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports Newtonsoft.Json.Linq
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem

Public Class TaiKhoanForm: Inherits FormBase16

    ''' <summary>
    ''' Copies m_clsTK into the panel controls. The parent combo is rebound only when it has no
    ''' source yet or an add or edit is starting, so browsing rows does not rebuild its list each
    ''' time.
    ''' </summary>
    Private Sub bit1TaiKhoan_Show()
        If cmbID_tk_me.DataSource Is Nothing Or Me.ActionState = EnumAction.Add Or Me.ActionState = EnumAction.Edit Then
            ' The combo gets a copy of the table, so its row filter cannot hide rows in the grid's
            ' own view of m_dtTK.
            Dim dt As DataTable = m_dtTK.Copy()
            ' While editing, the account itself is filtered out of its own parent list, so it
            ' cannot be picked as its own parent.
            If Me.ActionState = EnumAction.Edit Then dt.DefaultView.RowFilter = "ID_TK<>" & m_clsTK.ID_TK
            cmbID_tk_me.DataSource = dt.DefaultView
        End If
        ' The account ID is kept in the code box's Tag; Get reads it back from there to tell a new
        ' record (0) from an existing one.
        txtMa_tk.Tag = m_clsTK.ID_TK
        ' An ID_TK_ME of 0 means a top-level account with no parent, so the combo is left with
        ' nothing selected.
        If m_clsTK.ID_TK_ME <> 0 Then
            cmbID_tk_me.SelectedValue = m_clsTK.ID_TK_ME
        Else
            cmbID_tk_me.SelectedIndex = -1
            cmbID_tk_me.SelectedIndex = -1
        End If
        txtMa_tk.Text = m_clsTK.MA_TK
        txtTen_tk.Text = m_clsTK.TEN_TK
        chkLT.Checked = m_clsTK.LT

        chkCN.Checked = m_clsTK.CN
        chkCS.Checked = m_clsTK.SP
        chkYTP.Checked = m_clsTK.YTP
        chkCP.Checked = m_clsTK.KM
        chkDA.Checked = m_clsTK.VV
        chkHD.Checked = m_clsTK.HD
        chkDTHU.Checked = m_clsTK.DTHU
        chkHTT.Checked = m_clsTK.HTT
        chkNB.Checked = m_clsTK.NB
        chkLO.Checked = m_clsTK.LO
        ' The label's Tag holds a format pattern, and the account level is filled into its
        ' placeholder.
        lblBAC_TK.Text = String.Format(lblBAC_TK.Tag.ToString(), m_clsTK.BAC_TK)
    End Sub

    ''' <summary>
    ''' Copies the panel controls back into m_clsTK; ValidInput works on the values set here, so
    ''' Save must call this first.
    ''' </summary>
    Private Sub bit1TaiKhoan_Get()

        ' An empty Tag becomes ID 0, which Save treats as a new record.
        m_clsTK.ID_TK = IIf(txtMa_tk.Tag Is Nothing, 0, txtMa_tk.Tag)

        ' No selection in the parent combo is stored as parent ID 0, the top-level case.
        m_clsTK.ID_TK_ME = IIf(cmbID_tk_me.SelectedIndex < 0, 0, cmbID_tk_me.SelectedValue)
        m_clsTK.MA_TK = IIf(txtMa_tk.Text = "", "", txtMa_tk.Text)
        m_clsTK.TEN_TK = IIf(txtTen_tk.Text = "", "", txtTen_tk.Text)
        m_clsTK.LT = chkLT.Checked

        m_clsTK.CN = IIf(chkCN.Checked = False, False, chkCN.Checked) 'chi tiet theo CN
        m_clsTK.SP = IIf(chkCS.Checked = False, False, chkCS.Checked) 'chi tiet theo SP
        m_clsTK.YTP = IIf(chkYTP.Checked = False, False, chkYTP.Checked) 'chi tiet theo yeu to quan tri
        m_clsTK.KM = IIf(chkCP.Checked = False, False, chkCP.Checked) 'chi tiet theo khoan muc chi phi
        m_clsTK.VV = IIf(chkDA.Checked = False, False, chkDA.Checked) 'chi tiet theo vu viec
        m_clsTK.HD = IIf(chkHD.Checked = False, False, chkHD.Checked) 'chi tiet theo hoa don
        m_clsTK.DTHU = IIf(chkDTHU.Checked = False, False, chkDTHU.Checked) 'chi tiet theo hop dong/don thu
        m_clsTK.HTT = IIf(chkHTT.Checked = False, False, chkHTT.Checked) 'chi tiet theo han thanh toan
        m_clsTK.NB = IIf(chkNB.Checked = False, False, chkNB.Checked) 'chi tiet ngoai bang
        m_clsTK.LO = IIf(chkLO.Checked = False, False, chkLO.Checked) 'chi tiet lo hang

        ' A new account starts out as a detail account (CT true); the check-and-fix pass after
        ' saving sets CT false if other codes begin with this one.
        If Me.ActionState = EnumAction.Add Then m_clsTK.CT = True
    End Sub

    ''' <summary>
    ''' Gathers every problem before reporting, so the user sees all failures in one message. Each
    ''' failed check marks its control in ErrorProvider1, and focus goes to the first control that
    ''' failed. Returns False if any check failed.
    ''' </summary>
    Private Function bit1TaiKhoan_ValidInput() As Boolean
        Dim ErrCount As Integer = 0
        Dim strError As String = ""
        Dim currentctrl As Object = Nothing
        If m_clsTK.MA_TK = "" Then
            ErrCount += 1
            ErrorProvider1.SetError(txtMa_tk, "Mã tài khoản không hợp lệ")
            If currentctrl Is Nothing Then currentctrl = txtMa_tk
            strError = strError & vbCrLf & "- Mã tài khoản không hợp lệ"
        End If
        If m_clsTK.TEN_TK = "" Then
            ErrCount += 1
            ErrorProvider1.SetError(txtTen_tk, "Tên tài khoản không hợp lệ")
            If currentctrl Is Nothing Then currentctrl = txtTen_tk
            strError = strError & vbCrLf & "- Tên tài khoản không hợp lệ"
        End If

        ' When the account object reports that the code is already in use, the duplicate-code
        ' error is added.
        If m_clsTK.ExistExID(0, "") Then
            ErrCount += 1
            ErrorProvider1.SetError(txtMa_tk, "Mã tài khoản đã tồn tại")
            If currentctrl Is Nothing Then currentctrl = txtMa_tk
            strError = strError & vbCrLf & "- Mã tài khoản đã tồn tại"
        End If
        ' The parent is read from the combo, not from m_clsTK, so the check uses the current
        ' selection even if it was never copied back.
        Dim ID_TK_ME As Integer = 0
        If cmbID_tk_me.SelectedIndex >= 0 Then ID_TK_ME = cmbID_tk_me.SelectedValue

        ' A parent ID found in the ID_TK column of BITvSoCai2 blocks the save, because the parent
        ' already has postings and cannot be split into sub-accounts.
        If ID_TK_ME <> 0 AndAlso Db.Exist("BITvSoCai2", "ID_TK", ID_TK_ME) Then
            ErrCount += 1
            ErrorProvider1.SetError(txtMa_tk, "Tài khoản mẹ đã có phát sinh giao dịch")
            If currentctrl Is Nothing Then currentctrl = txtMa_tk
            strError = strError & vbCrLf & "- Không thể chia thêm cấp do tài khoản mẹ đã có phát sinh giao dịch: " & cmbID_tk_me.Text
        End If
        If ErrCount > 0 Then

            If strError <> "" Then Fx.ThongBao("Quý vị kiểm tra lại các thông tin sau: " & strError)
            If currentctrl IsNot Nothing Then currentctrl.focus()
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' False while a view is being rebuilt; the code-box TextChanged handler checks it so bulk
    ''' control updates do not start parent lookups.
    ''' </summary>
    Dim m_Loaded As Boolean = False
    ''' <summary>
    ''' The shared account table; the grid, the parent combo, the prefix lookups and the batch save
    ''' all read it.
    ''' </summary>
    Private m_dtTK As DataTable
    ''' <summary>
    ''' Edit buffer for the account shown in the side panel; it also does the inserts, updates,
    ''' deletes and loads.
    ''' </summary>
    Dim m_clsTK As New TaiKhoanClass
    ''' <summary>
    ''' Builds the tree view from m_dtTK. The table is reloaded through m_clsTK only when Refresh is
    ''' set or nothing has been loaded yet; otherwise the in-memory rows, including unsaved edits,
    ''' are redrawn.
    ''' </summary>
    Public Sub ViewAsTree(ByVal Refresh As Boolean)

        m_Loaded = False
        If Refresh Or m_dtTK Is Nothing Then
            m_dtTK = m_clsTK.LoadTable()
        End If
        ' Sorting by code puts each parent ahead of its children before the tree is built.
        m_dtTK.DefaultView.Sort = "MA_TK"
        ' The tree is linked through ID_TK and ID_TK_ME, labelled by MA_TK. The caption string
        ' pairs each column name with the header shown for it.
        c1gData.FillAsTree(0, "Hệ thống tài khoản", m_dtTK, _
                            "MA_TK:Mã tài khoản; TEN_TK:Tên tài khoản; BAC_TK:Bậc; CT:Chi tiết; LT:Lưỡng tính; CN:Đối tượng; CS:Sản phẩm; " & _
                            "CP:Khoản mục; DA:Vụ việc; YTP:Yếu tố; LO:Lô hàng; HD:Hóa đơn; DTHU:Hợp đồng; HTT:Hạn thanh toán; NB:Ngoài bảng", _
                            "MA_TK", "ID_TK", "ID_TK_ME", "", "", "MA_TK")
        ' Integer-typed flag columns get text labels; the lot column uses its own set of labels.
        Map___BIT_TK("CN")
        Map___BIT_TK("CS")
        Map___BIT_TK("CP")
        Map___BIT_TK("DA")
        Map___BIT_TK("YTP")
        Map___BIT_TK_LO("LO")
        Map___BIT_TK("HD")
        Map___BIT_TK("DTHU")


        ' Adds one spare column at the right edge before the columns are auto-sized.
        c1gData.Cols.Add()
        c1gData.AutoSizeCols()
        cmbID_tk_me.DisplayMember = "MA_TK"
        cmbID_tk_me.ValueMember = "ID_TK"
        m_Loaded = True
        c1gData.FocusEx()
    End Sub

    ''' <summary>
    ''' Shows the same table as a flat, styled list. It is reloaded from the database under the same
    ''' rule as the tree view.
    ''' </summary>
    Public Sub ViewAsList(ByVal Refresh As Boolean)

        m_Loaded = False
        If Refresh Or m_dtTK Is Nothing Then
            m_dtTK = m_clsTK.LoadTable()
        End If
        m_dtTK.DefaultView.Sort = ""

        setupGridStyles()
        ' The grid stays busy while it is rebound, so the row-change handler does not load the
        ' panel for each row it passes.
        c1gData.IsBusy = True
        c1gData.DataSource = m_dtTK

        ' Puts back the headers saved by BackupCaption when the form was shown, since FillAsTree
        ' replaced them in tree mode.
        c1gData.RestoreCaption()
        c1gData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default

        c1gData.IsBusy = False
        For row As Integer = c1gData.Rows.Fixed To c1gData.Rows.Count - 1
            setRowStyle(row)
        Next
        ' Accepting here clears the changed state of every row, so a later GetChanges returns only
        ' edits made after this point.
        m_dtTK.AcceptChanges()


        ' Turning the tree style off is what btnDelete and SetFormState test to tell that list
        ' mode is active.
        c1gData.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
        c1gData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.None
        c1gData.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None

        Map___BIT_TK("CN")
        Map___BIT_TK("CS")
        Map___BIT_TK("CP")
        Map___BIT_TK("DA")
        Map___BIT_TK("YTP")
        Map___BIT_TK_LO("LO")
        Map___BIT_TK("HD")
        Map___BIT_TK("DTHU")

        c1gData.Cols("TEN_TK").Visible = True
        c1gData.Cols.Add()
        c1gData.AutoSizeCols()
        cmbID_tk_me.DisplayMember = "MA_TK"
        cmbID_tk_me.ValueMember = "ID_TK"
        m_Loaded = True
        c1gData.FocusEx()
    End Sub
    ''' <summary>
    ''' Replaces the numbers in an Integer flag column with labels: 0 shows "-", 1 shows required,
    ''' 1024 shows optional. Boolean columns are left as they are.
    ''' </summary>
    Private Sub Map___BIT_TK(ByVal colName As String)
        If m_dtTK.Columns(colName).DataType Is GetType(Integer) Then
            Dim ld As New Specialized.ListDictionary
            ld.Add(0, "-")
            ld.Add(1, "Bắt buộc")
            ld.Add(1024, "Tùy chọn")
            c1gData.Cols(colName).DataMap = ld
            c1gData.Cols(colName).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        End If
    End Sub

    ''' <summary>
    ''' Same as Map___BIT_TK for the lot column, with its own value labels. It first checks that the
    ''' table has the column, so a table without it leaves the grid as it was.
    ''' </summary>
    Private Sub Map___BIT_TK_LO(ByVal colName As String)
        If m_dtTK.Columns.IndexOf(colName) >= 0 Then
            If m_dtTK.Columns(colName).DataType Is GetType(Integer) Then
                Dim ld As New Specialized.ListDictionary
                ld.Add(0, "-")
                ld.Add(1, "Số lô")
                ld.Add(2, "Số lô, Hạn dùng")
                ld.Add(4, "Số lô, Ngày lô")
                ld.Add(6, "Số, Ngày, Hạn dùng")
                ld.Add(1024, "Tùy chọn")
                c1gData.Cols(colName).DataMap = ld
                c1gData.Cols(colName).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            End If
        End If

    End Sub
    ''' <summary>
    ''' Creates the named level styles, or reuses them if they already exist, so calling this again
    ''' on each list rebuild does not add a duplicate style name. Each font is built from the grid's
    ''' current font.
    ''' </summary>
    Private Sub setupGridStyles()
        Dim style As C1.Win.C1FlexGrid.CellStyle

        If c1gData.Styles("csMiddleLevel") Is Nothing Then
            style = c1gData.Styles.Add("csMiddleLevel")
        Else
            style = c1gData.Styles("csMiddleLevel")
        End If
        style.Font = New Font(c1gData.Font, FontStyle.Underline)

        If c1gData.Styles("csLevel1") Is Nothing Then
            style = c1gData.Styles.Add("csLevel1")
        Else
            style = c1gData.Styles("csLevel1")
        End If
        style.Font = New Font(c1gData.Font, FontStyle.Bold)

        If c1gData.Styles("csLevel2") Is Nothing Then
            style = c1gData.Styles.Add("csLevel2")
        Else
            style = c1gData.Styles("csLevel2")
        End If
        style.Font = New Font(c1gData.Font, FontStyle.Regular)

        If c1gData.Styles("csLevel3") Is Nothing Then
            style = c1gData.Styles.Add("csLevel3")
        Else
            style = c1gData.Styles("csLevel3")
        End If
        style.Font = New Font(c1gData.Font, FontStyle.Italic)

        If c1gData.Styles("csLevel4") Is Nothing Then
            style = c1gData.Styles.Add("csLevel4")
        Else
            style = c1gData.Styles("csLevel4")
        End If
        style.Font = New Font(c1gData.Font, FontStyle.Italic)
    End Sub

    ''' <summary>
    ''' Chooses a row style in a fixed order of tests. Level 1, or a code of three characters or
    ''' fewer, always gets bold. Otherwise a non-detail account (CT false) gets underline, and
    ''' detail accounts get regular, italic or italic by level. Examples: "111" with CT false is
    ''' bold; "1111" at level 2 with CT true is regular.
    ''' </summary>
    Public Sub SetRowStyle(ByVal _row As Integer)
        Dim _level As Integer = DataHelper.GetValue(c1gData(_row, "BAC_TK"), 1)
        If (c1gData(_row, "BAC_TK") = 1) OrElse (c1gData(_row, "MA_TK").ToString.Length <= 3) Then
            c1gData.Rows(_row).Style = c1gData.Styles("csLevel1")
        ElseIf c1gData(_row, "CT") = False Then
            c1gData.Rows(_row).Style = c1gData.Styles("csMiddleLevel")
        ElseIf c1gData(_row, "BAC_TK") = 2 Then
            c1gData.Rows(_row).Style = c1gData.Styles("csLevel2")
        ElseIf c1gData(_row, "BAC_TK") = 3 Then
            c1gData.Rows(_row).Style = c1gData.Styles("csLevel3")
        Else
            c1gData.Rows(_row).Style = c1gData.Styles("csLevel4")
        End If


    End Sub
    ''' <summary>
    ''' Runs when the form is first shown. Without permission the form closes at once. Otherwise the
    ''' headers are saved for later restoring, the tree is loaded from the database, and the buttons
    ''' are set for the current state.
    ''' </summary>
    Private Sub frmDMTai_khoan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        If Not SetPermission(Me, btnAdd, btnEdit, btnDelete) Then
            Fx.ThongBao(App.Message_NoPermition, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If
        SplitContainer1.Panel2Collapsed = True
        c1gData.BackupCaption()
        ViewAsTree(True)
        Me.IsBusy = False
        SearchPanel1.SetC1FlexGridSearchPanel(c1gData, SearchPanel1)
        SetFormState(Me.ActionState)


    End Sub
    ''' <summary>
    ''' Leaving while an add or edit is open needs a Yes to discard it; any other answer keeps the
    ''' form open.
    ''' </summary>
    Private Sub frmForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.ActionState = EnumAction.Add Or Me.ActionState = EnumAction.Edit Then
            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
            End If

        End If
    End Sub
    Private Sub frmForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub

    ''' <summary>
    ''' Updates the grid after a save or delete without reloading the table from the database. A
    ''' Delete removes the matching grid row. Any other action writes m_clsTK into the table row
    ''' with that ID (adding a new row if none is found), rebuilds the tree, and selects the saved
    ''' account.
    ''' </summary>
    Public Sub UpdateGrid(ByVal ID_TK As Integer, ByVal _action As Integer)
        ' Rows.Find below needs a primary key, so ID_TK is set as the key the first time through.
        If (m_dtTK.PrimaryKey.Length <= 0) Then
            Dim Primarykey(1) As DataColumn
            Primarykey(0) = m_dtTK.Columns("ID_TK")
            m_dtTK.PrimaryKey = Primarykey
        End If

        If _action = EnumAction.Delete Then
            ' FindRow returns a value below Rows.Fixed when the ID is not shown, and then nothing
            ' is removed.
            Dim idx As Integer = c1gData.FindRow(ID_TK, c1gData.Rows.Fixed, c1gData.Cols("ID_TK").Index, False, True, False)
            If idx >= c1gData.Rows.Fixed Then

                c1gData.Rows.Remove(idx)
            End If
        Else
            Dim dr As DataRow = m_dtTK.Rows.Find(ID_TK)
            If dr IsNot Nothing Then    'ghi nhận cập nhật
                m_clsTK.ExportToDR(dr)
            Else    'thêm mới
                dr = m_dtTK.NewRow
                m_clsTK.ExportToDR(dr)
                m_dtTK.Rows.Add(dr)
            End If
            ' Accepting marks the written row as unchanged, so the later check-and-fix pass saves
            ' only the rows it corrects itself.
            m_dtTK.AcceptChanges()
            ViewAsTree(False)

            Dim idx As Integer = c1gData.FindRow(ID_TK, c1gData.Rows.Fixed, c1gData.Cols("ID_TK").Index, False, True, False)
            If idx >= c1gData.Rows.Fixed Then
                c1gData.Row = idx
                ' In tree mode the found row is a node; selecting it and calling EnsureVisible
                ' expands its parents so the saved account can be seen.
                Dim node As C1.Win.C1FlexGrid.Node = c1gData.Rows(c1gData.Row).Node
                If node IsNot Nothing Then
                    node.Select()
                    node.EnsureVisible()
                End If
            End If
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Deletes the selected account only if no other row names it as parent and the ledger does not
    ''' use it; each blocking case shows its own message and stops. After a confirmed delete, the
    ''' same row is removed from the grid and the table.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim ID_TK As Integer = 0
        Try

            ' Fixed header rows hold no account, so ID_TK stays 0 and nothing happens.
            If c1gData.Row >= c1gData.Rows.Fixed Then ID_TK = c1gData(c1gData.Row, "ID_TK")
            If ID_TK <> 0 Then
                If m_dtTK.Select(String.Format("ID_TK_ME={0}", ID_TK)).Length > 0 Then
                    Fx.ThongBao("Xin lỗi, Quý vị không thể xoá danh mục [" & c1gData(c1gData.Row, "TEN_TK") & "]" & vbCrLf & "(Danh mục này chứa tài khoản chi tiết)", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Db.Exist("BITvSoCai2", "ID_TK", ID_TK) Then
                    Fx.ThongBao("Xin lỗi, Quý vị không thể xoá danh mục [" & c1gData(c1gData.Row, "TEN_TK") & "]" & vbCrLf & "(Danh mục này đã được sử dụng trên các chứng từ phát sinh)", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Fx.ThongBao("Quý vị có chắc chắn muốn xóa tài khoản " & c1gData(c1gData.Row, "MA_TK").ToString & "(" & c1gData(c1gData.Row, "TEN_TK").ToString & ") không ?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    m_clsTK.Delete(ID_TK)

                    ' The list view removes the grid row and with it the table row, while the tree view
                    ' removes the node and deletes the table row that the node shows.
                    If c1gData.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None Then
                        c1gData.RemoveItem(c1gData.Row)
                    Else
                        CType(c1gData.Rows(c1gData.Row).UserData, DataRow).Delete()
                        c1gData.Rows(c1gData.Row).Node.RemoveNode()
                    End If
                    ' Accepting drops the deleted row from change tracking, so the next batch save
                    ' does not send it again.
                    m_dtTK.AcceptChanges()


                    SetFormState(EnumAction.Default)
                    ' The owning form is flagged to reload, since its account data no longer
                    ' matches.
                    If Me.Owner IsNot Nothing Then Fx.SetReloadState(Me.Owner)
                End If
            End If
        Catch ex As Exception
            Fx.Alert(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Switches the buttons and panel between editing (add or edit) and browsing. Any other action
    ''' value, such as Default or Cancel, takes the browsing branch.
    ''' </summary>
    Private Sub SetFormState(ByVal action As Integer)
        Me.ActionState = action
        If Me.ActionState = EnumAction.Add Or Me.ActionState = EnumAction.Edit Then
            Me.SetControlsVisible(False, btnAdd, btnEdit, btnDelete, btnPrint, btnCheckAndFix, btnRefresh)
            Me.SetControlsVisible(True, btnSave, btnCancel)
            SplitContainer1.Panel2Collapsed = False
            Me.ActiveControl = Me.txtMa_tk
            txtMa_tk.Select()
            txtMa_tk.Focus()

        Else
            ErrorProvider1.Clear()
            Me.SetControlsVisible(True, btnAdd, btnEdit, btnDelete, btnPrint, btnCheckAndFix, btnRefresh)
            Me.SetControlsVisible(False, btnSave, btnCancel)
            c1gData.AllowEditing = False
            c1gData.AllowAddNew = False
            ' Tree mode comes back after list mode, because the browsing layout expects a tree.
            If c1gData.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None Then c1gData.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.SimpleLeaf
            c1gData.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
            ContextMenuStrip1.Enabled = False
            lblMessage.Visible = False
            SplitContainer1.Panel2Collapsed = True
            c1gData.Select()
            c1gData.FocusEx()
            ' After a save or cancel, the grid cursor returns to the account that was last loaded
            ' in the panel.
            If Not String.IsNullOrEmpty(m_clsTK.MA_TK) Then
                c1gData.FindRow(m_clsTK.MA_TK, c1gData.Rows.Fixed, c1gData.Cols("MA_TK").Index, False)
            End If
        End If
        Me.ActionState = action
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the toolbar. Each shortcut acts only if its button is visible and
    ''' enabled, so the keys follow the same permissions and form state as the buttons.
    ''' </summary>
    Private Sub frmDMTai_khoan_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ActionHelp()
        ElseIf e.KeyCode = Keys.F4 Then
            If btnAdd.Visible AndAlso btnAdd.Enabled Then btnAdd_Click(btnAdd, e)
        ElseIf e.KeyCode = Keys.F3 Then
            If btnEdit.Visible AndAlso btnEdit.Enabled Then btnEdit_Click(btnEdit, e)
        ElseIf e.KeyCode = Keys.F7 Then
            SearchPanel1.Controls(0).Focus()
        ElseIf e.Control And e.KeyCode = Keys.F8 Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = Keys.F9 Then
            ' F9 sets the Sum state before running the check-and-fix pass.
            Me.ActionState = TELDARA.CoreLib.EnumAction.Sum
            btnCheckAndFix_Click(btnCheckAndFix, e)
        ElseIf e.KeyCode = Keys.F12 Then
            If btnSave.Visible AndAlso btnSave.Enabled Then btnSave_Click(btnSave, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.ActionState = EnumAction.Add Or Me.ActionState = EnumAction.Edit Then
                If btnCancel.Visible AndAlso btnCancel.Enabled Then btnCancel_Click(btnCancel, e)
            Else
                If SplitContainer1.Panel2Collapsed Then
                    If btnClose.Visible AndAlso btnClose.Enabled Then btnClose_Click(btnClose, e)
                Else
                    SplitContainer1.Panel2Collapsed = True
                End If
            End If
        Else
            Fx.HandleNextTAB(sender, e)
        End If

    End Sub

    'Xác định đúng quan hệ mẹ con cho các tài khoản trong danh mục sau khi đã thực hiện đồng bộ danh mục
    Private Sub btnCheckAndFix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAndFix.Click
        ' A single pass over all rows works out each account's parent, level and detail flag from
        ' its code, then saves only the rows that changed. On a failed save every change in the
        ' table is rolled back, and the codes that were to be saved are listed in the alert.
        Dim ma_tk_me As System.Collections.Specialized.ListDictionary
        Dim BAC_TK, ID_TK_ME As Integer
        For MyIndex As Integer = 0 To m_dtTK.Rows.Count - 1
            Dim MA_TK = m_dtTK.Rows(MyIndex)("MA_TK").ToString
            ' Spaces in a code are turned into "*" and written back to the row.
            MA_TK = MA_TK.Replace(" ", "*")
            If m_dtTK.Rows(MyIndex)("MA_TK").ToString <> MA_TK Then m_dtTK.Rows(MyIndex)("MA_TK") = MA_TK

            ' Codes of three characters or fewer are roots: FindParent is never called for them,
            ' so they keep whatever ID_TK_ME they already had.
            If MA_TK.Length > 3 Then
                ma_tk_me = FindParent(MA_TK)
                If ma_tk_me.Count > 0 Then
                    ID_TK_ME = Db.GetValue(Of Integer)(ma_tk_me("ID_TK"), 0)
                    If Db.GetValue(Of Integer)(m_dtTK.Rows(MyIndex)("ID_TK_ME"), 0) <> ID_TK_ME Then
                        m_dtTK.Rows(MyIndex)("ID_TK_ME") = ID_TK_ME
                    End If
                End If
            End If

            ' For example, with "111", "1111" and "11111" in the table, "11111" gets level 3, its
            ' parent is "1111", and "1111" has CT set false.
            BAC_TK = GetLevel(MA_TK)
            If Db.GetValue(Of Integer)(m_dtTK.Rows(MyIndex)("BAC_TK"), 0) <> BAC_TK Then
                m_dtTK.Rows(MyIndex)("BAC_TK") = BAC_TK
            End If

            ' An account is a detail account only when no longer code starts with its code; quotes
            ' are doubled so the code is safe inside the filter text.
            If m_dtTK.Select("Len(MA_TK) > " & MA_TK.Length & " AND MA_TK LIKE '" & MA_TK.Replace("'", "''") & "%'").Length > 0 Then
                If m_dtTK.Rows(MyIndex)("CT") = True Then m_dtTK.Rows(MyIndex)("CT") = False
            Else
                If m_dtTK.Rows(MyIndex)("CT") = False Then m_dtTK.Rows(MyIndex)("CT") = True
            End If

        Next
        Dim dt As DataTable = m_dtTK.GetChanges
        If dt IsNot Nothing Then
            Dim errMsg As String = Db.ColumnToString(dt, "MA_TK")
            Try
                Db.SaveTable(dt, "bit1TaiKhoan", "ID_TK", "MA_TK")
                ' After a successful save the tree is rebuilt from the database, so the grid shows
                ' the stored values.
                ViewAsTree(True)
            Catch ex As Exception
                LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
                m_dtTK.RejectChanges()
                Fx.Alert("Xin quý vị lưu ý thuộc tính các tài khoản :" & vbCrLf & errMsg)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Removes one character at a time from the end of the code, down to three characters, and
    ''' returns the first (longest) code in the table that matches, ignoring case. The result holds
    ''' MA_TK, ID_TK and the row index IDX. If nothing matches, or the code has three characters or
    ''' fewer, the dictionary is empty. Example: "1121A" tries "1121", then "112".
    ''' </summary>
    Public Function FindParent(ByVal MA_TK As String) As System.Collections.Specialized.ListDictionary
        Dim sMaTK As String = MA_TK
        Dim rs As New System.Collections.Specialized.ListDictionary

        While sMaTK.Length > 3
            sMaTK = sMaTK.Substring(0, sMaTK.Length - 1)
            For i As Integer = 0 To m_dtTK.Rows.Count - 1
                If String.Equals(m_dtTK.Rows(i)("MA_TK").ToString, sMaTK, StringComparison.InvariantCultureIgnoreCase) Then
                    rs("MA_TK") = m_dtTK.Rows(i)("MA_TK").ToString
                    rs("ID_TK") = Db.GetValue(Of Integer)(m_dtTK.Rows(i)("ID_TK"), 0)
                    rs("IDX") = i
                    Return rs
                End If
            Next
        End While
        Return rs
    End Function

    ''' <summary>
    ''' The level is 1 plus the number of matching rows over all shorter prefixes of three or more
    ''' characters. Example: "11211", with "1121" and "112" present, gives 3. Every matching row
    ''' adds one, so a prefix found in two rows counts twice.
    ''' </summary>
    Public Function GetLevel(ByVal MA_TK As String) As Integer
        Dim BAC_TK As Integer = 1
        Dim sMaTK As String = MA_TK
        While sMaTK.Length > 3
            sMaTK = sMaTK.Substring(0, sMaTK.Length - 1)
            For i As Integer = 0 To m_dtTK.Rows.Count - 1
                If String.Equals(m_dtTK.Rows(i)("MA_TK").ToString, sMaTK, StringComparison.InvariantCultureIgnoreCase) Then
                    BAC_TK += 1
                End If
            Next
        End While
        Return BAC_TK
    End Function

    ''' <summary>
    ''' Opens the separate tree form as a non-modal window.
    ''' </summary>
    Private Sub btnSumary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSumary.Click
        Dim frm As New TaiKhoanTreeForm
        frm.Show()

    End Sub

    ''' <summary>
    ''' Clears the edit buffer and opens the panel in Add mode. The state must be set before Show,
    ''' because Show rebuilds the parent list based on it.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EnumAction.Add
        m_clsTK.ResetValue()
        bit1TaiKhoan_Show()
        SetFormState(Me.ActionState)
    End Sub

    ''' <summary>
    ''' Edit needs a real account under the grid cursor; header rows and an empty grid give ID 0 and
    ''' an alert instead.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim ID_TK As Integer = 0
        If Not (c1gData.Row = -1) And c1gData.Rows.Count - c1gData.Rows.Fixed > 0 Then
            ID_TK = c1gData(c1gData.Row, "ID_TK")
        End If

        If ID_TK <> 0 Then
            Me.ActionState = EnumAction.Edit
            m_clsTK.Load(ID_TK)
            bit1TaiKhoan_Show()
            SetFormState(Me.ActionState)
        Else
            Fx.Alert("Chưa xác định tài khoản cần sửa")
        End If

    End Sub

    ''' <summary>
    ''' Saves the panel. Insert is chosen for Add mode or when the buffer has no ID. After a save
    ''' that reports more than zero, the grid is patched, browsing resumes, the check-and-fix pass
    ''' fixes parent links, levels and detail flags that the new code changed, and the owner form is
    ''' flagged to reload.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim bReload As Boolean = False
        bit1TaiKhoan_Get()
        If bit1TaiKhoan_ValidInput() Then
            If Me.ActionState = EnumAction.Add OrElse m_clsTK.ID_TK = 0 Then
                If m_clsTK.Insert() > 0 Then
                    bReload = True
                    Me.ReLoad = True
                End If
            ElseIf Me.ActionState = EnumAction.Edit Then
                If m_clsTK.Update() > 0 Then bReload = True : Me.ReLoad = False
            End If
            If bReload Then
                UpdateGrid(m_clsTK.ID_TK, Me.ActionState)
                SetFormState(EnumAction.Default)
                btnCheckAndFix_Click(btnCheckAndFix, e)
                If Me.Owner IsNot Nothing Then Fx.SetReloadState(Me.Owner)
            End If
            ' Clears any row filter left on the shared table's default view.
            m_dtTK.DefaultView.RowFilter = ""
        End If


    End Sub

    ''' <summary>
    ''' Batch save for rows edited directly in the grid. Pending cell edits are ended first, then
    ''' every row is recomputed as in the check-and-fix pass and all changed rows are saved at once.
    ''' Unlike that pass, codes of three characters or fewer get parent 0 here.
    ''' </summary>
    Private Sub btnSave2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ma_tk_me As System.Collections.Specialized.ListDictionary
        Dim BAC_TK, ID_TK_ME As Integer

        Fx.EndCurrentEdit(Me)
        For MyIndex As Integer = 0 To m_dtTK.Rows.Count - 1
            Dim MA_TK = m_dtTK.Rows(MyIndex)("MA_TK").ToString
            MA_TK = MA_TK.Replace(" ", "*")
            If m_dtTK.Rows(MyIndex)("MA_TK").ToString <> MA_TK Then m_dtTK.Rows(MyIndex)("MA_TK") = MA_TK

            If MA_TK.Length > 3 Then
                ma_tk_me = FindParent(MA_TK)
                If ma_tk_me.Count > 0 Then
                    ID_TK_ME = Db.GetValue(Of Integer)(ma_tk_me("ID_TK"), 0)
                    If Db.GetValue(Of Integer)(m_dtTK.Rows(MyIndex)("ID_TK_ME"), 0) <> ID_TK_ME Then
                        m_dtTK.Rows(MyIndex)("ID_TK_ME") = ID_TK_ME
                    End If
                End If
            Else
                m_dtTK.Rows(MyIndex)("ID_TK_ME") = 0
            End If

            BAC_TK = GetLevel(MA_TK)
            If Db.GetValue(Of Integer)(m_dtTK.Rows(MyIndex)("BAC_TK"), 0) <> BAC_TK Then
                m_dtTK.Rows(MyIndex)("BAC_TK") = BAC_TK
            End If

            If m_dtTK.Select("Len(MA_TK) > " & MA_TK.Length & " AND MA_TK LIKE '" & MA_TK.Replace("'", "''") & "%'").Length > 0 Then
                If m_dtTK.Rows(MyIndex)("CT") = True Then m_dtTK.Rows(MyIndex)("CT") = False
            Else
                If m_dtTK.Rows(MyIndex)("CT") = False Then m_dtTK.Rows(MyIndex)("CT") = True
            End If

        Next
        Dim dt As DataTable = m_dtTK.GetChanges
        If dt IsNot Nothing Then
            Try
                Db.SaveTable(dt, "bit1TaiKhoan", "ID_TK", "MA_TK")
                ViewAsTree(True)
                Fx.Alert("Đã cập nhật thành công.")
                ' 0 is passed as the action, which takes the browsing branch of SetFormState.
                SetFormState(0)
            Catch ex As Exception
                LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
                Fx.ThongBao("Không thể cập nhật dữ liệu: " & vbCrLf & ex.Message)
            End Try
        Else
            ' With no changes, the tree is still reloaded from the database and browsing resumes.
            ViewAsTree(True)
            SetFormState(0)
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' After the user confirms, every uncommitted change in the table is undone and the tree is
    ''' redrawn from memory without a database reload.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Me.ActionState = EnumAction.Add OrElse Me.ActionState = EnumAction.Edit Then

            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                m_dtTK.RejectChanges()
                ViewAsTree(False)
                SetFormState(EnumAction.Cancel)
            End If
        End If
    End Sub


    Private Sub cmbMa_tk_me_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbID_tk_me.SelectedIndexChanged
        Try
            If Not m_Loaded Then
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills in the parent and level live while a code is typed. For each shorter prefix of three
    ''' or more characters, the first matching row in the default view adds a level. The first match
    ''' found, which is the longest prefix, becomes the parent. Example: "11211", with "1121" and
    ''' "112" present, gives level 3 and the ID of "1121".
    ''' </summary>
    Public Sub UpdateParentInfo(ByVal MA_TK As String)
        Dim sMaTK As String
        Dim ID_TK_ME As Long, BAC_TK As Integer
        ID_TK_ME = 0 : BAC_TK = 1

        sMaTK = MA_TK
        While sMaTK.Length > 3
            sMaTK = sMaTK.Substring(0, sMaTK.Length - 1)

            For i As Integer = 0 To m_dtTK.DefaultView.Count - 1
                If m_dtTK.DefaultView(i)("MA_TK") = sMaTK Then
                    BAC_TK += 1
                    If ID_TK_ME = 0 Then ID_TK_ME = m_dtTK.DefaultView(i)("ID_TK")
                    Exit For
                End If
            Next
        End While
        m_clsTK.ID_TK_ME = ID_TK_ME

        m_clsTK.BAC_TK = BAC_TK
        lblBAC_TK.Text = String.Format(lblBAC_TK.Tag.ToString(), m_clsTK.BAC_TK)
        ' A parent ID of 0 leaves the combo empty, matching how Show treats a top-level account.
        If m_clsTK.ID_TK_ME > 0 Then
            cmbID_tk_me.SelectedValue = m_clsTK.ID_TK_ME
        Else
            cmbID_tk_me.SelectedIndex = -1
            cmbID_tk_me.SelectedIndex = -1
        End If
    End Sub
    ''' <summary>
    ''' Recalculates the parent only while the user is actually typing in an open add or edit panel.
    ''' Loading views, busy states and the closed panel are all skipped.
    ''' </summary>
    Private Sub txtMa_tk_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMa_tk.TextChanged
        If m_Loaded Then
            If Not (Me.IsBusy Or SplitContainer1.Panel2Collapsed) Then
                If Me.ActionState = EnumAction.Add Or Me.ActionState = EnumAction.Edit Then

                    UpdateParentInfo(txtMa_tk.Text)
                End If
            End If
        End If
    End Sub

    Private Sub txtTen_tk_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTen_tk.GotFocus
        txtTen_tk.SelectAll()
    End Sub

    Private Sub frmTaiKhoan_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub

    ''' <summary>
    ''' Loads the grid row under the cursor into the panel. Each grid row carries its DataRow in
    ''' UserData; a row without one clears the buffer. Nothing happens while the form is busy or the
    ''' panel is closed.
    ''' </summary>
    Public Sub loadDetailPanel()
        If Not (Me.IsBusy Or SplitContainer1.Panel2Collapsed) Then
            If Not (c1gData.Row = -1) And c1gData.Rows.Count - c1gData.Rows.Fixed > 0 Then
                Dim dr As DataRow = c1gData.Rows(c1gData.Row).UserData
                If dr IsNot Nothing Then
                    m_clsTK.ImportFromDR(dr)
                Else
                    m_clsTK.ResetValue()
                End If

            End If
            bit1TaiKhoan_Show()
        End If
    End Sub

    ''' <summary>
    ''' After a code is edited in the grid, the same prefix search sets the row's parent to the
    ''' longest matching prefix, its level, and its detail flag. The row is then restyled. Edits to
    ''' other columns are ignored.
    ''' </summary>
    Private Sub c1gData_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles c1gData.AfterEdit
        If e.Col <> c1gData.Cols("MA_TK").Index Then Exit Sub
        Dim ID_TK As Long = 0, BAC_TK As Integer = 1
        Dim MA_TK As String = c1gData.GetDataDisplay(e.Row, e.Col)
        Dim sMA_TK As String = MA_TK.Substring(0, MA_TK.Length - 1)
        Do While sMA_TK.Length >= 3
            For i As Integer = 0 To m_dtTK.DefaultView.Count - 1
                If m_dtTK.DefaultView(i)("MA_TK") = sMA_TK Then
                    BAC_TK += 1
                    ' Setting CT false here is provisional; the prefix test below decides the
                    ' final value.
                    c1gData(e.Row, "CT") = False
                    If ID_TK = 0 Then ID_TK = m_dtTK.DefaultView(i)("ID_TK")
                    Exit For
                End If
            Next
            sMA_TK = sMA_TK.Substring(0, sMA_TK.Length - 1)
        Loop
        If Db.GetValue(Of Integer)(c1gData(e.Row, "ID_TK_ME"), 0) <> ID_TK Then
            c1gData(e.Row, "ID_TK_ME") = ID_TK
        End If
        If m_dtTK.Select("Len(MA_TK) > " & MA_TK.Length & " AND MA_TK LIKE '" & MA_TK.Replace("'", "''") & "%'").Length > 0 Then
            If c1gData(e.Row, "CT") = True Then c1gData(e.Row, "CT") = False
        Else
            If c1gData(e.Row, "CT") = False Then c1gData(e.Row, "CT") = True
        End If
        c1gData(e.Row, "BAC_TK") = BAC_TK
        setRowStyle(e.Row)
        c1gData.Invalidate()
    End Sub

    ''' <summary>
    ''' Reloads the panel only when the row changes, and only while browsing, so moving between
    ''' columns or the grid's own rebinding does not replace the panel's contents.
    ''' </summary>
    Private Sub c1gData_AfterRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1gData.AfterRowColChange
        If Not (Me.IsBusy OrElse Me.ActionState = EnumAction.Add OrElse Me.ActionState = EnumAction.Edit) AndAlso _
           Not c1gData.IsBusy Then
            If e.NewRange.TopRow <> e.OldRange.TopRow Then loadDetailPanel()
        End If
    End Sub

    ''' <summary>
    ''' Double-click, like Enter, opens or closes the panel while browsing and loads the current row
    ''' into it.
    ''' </summary>
    Private Sub c1gData_DoubleClick(sender As Object, e As System.EventArgs) Handles c1gData.DoubleClick
        If Not (Me.ActionState = EnumAction.Add OrElse Me.ActionState = EnumAction.Edit) Then
            SplitContainer1.Panel2Collapsed = Not SplitContainer1.Panel2Collapsed
            loadDetailPanel()
        End If
    End Sub

    ''' <summary>
    ''' Shortcuts inside the grid. Shift+F8 and Ctrl+V work only when grid editing is on; Enter
    ''' toggles the panel while browsing.
    ''' </summary>
    Private Sub c1gData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1gData.KeyDown
        If c1gData.AllowEditing Then
            If e.Shift AndAlso e.KeyCode = Keys.F8 Then
                ' The row number in the prompt counts from 1 after the header: with one fixed row,
                ' grid row 5 shows as "dòng 5".
                If Fx.ThongBao(String.Format(App.Message_ConfirmDelete, "(dòng " & (1 + c1gData.Row - c1gData.Rows.Fixed) & ")"), MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    c1gData.RemoveItem(c1gData.Row)
                End If
            ElseIf e.Control AndAlso e.KeyCode = Keys.V Then
                Try
                    Dim current_row As Integer = c1gData.Row
                    Dim str As String = Clipboard.GetData(DataFormats.Text)
                    str.Replace(Chr(13), vbCrLf)
                    Dim characters(0) As String
                    characters(0) = vbCrLf
                    ' The clipboard text is split into lines so the grid can be given enough rows
                    ' for a multi-line paste starting at the cursor row.
                    Dim rows() As String = str.Split(characters, StringSplitOptions.None)
                    ' The loop runs only when the start value is -1 or lower, adding one row each
                    ' time before Paste fills them.
                    For i As Integer = c1gData.Rows.Count - (c1gData.Row + rows.Length - 1) To -1
                        c1gData.Rows.Add()
                    Next
                    c1gData.Row = current_row
                    c1gData.Paste()
                Catch ex As Exception
                    Fx.ThongBao(ex.Message)
                End Try
            End If
        ElseIf e.KeyCode = Keys.Enter AndAlso Not (Me.ActionState = EnumAction.Add OrElse Me.ActionState = EnumAction.Edit) Then
            SplitContainer1.Panel2Collapsed = Not SplitContainer1.Panel2Collapsed
            loadDetailPanel()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the table from the database and shows it as a tree, dropping any unsaved grid edits.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        ViewAsTree(True)
    End Sub

    ''' <summary>
    ''' Exports the grid under the name "TaiKhoan", with a wait cursor shown during the export.
    ''' </summary>
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        Me.Cursor = Cursors.WaitCursor
        c1gData.SaveExcelByTELDARA("TaiKhoan")
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Checking LT also checks CN; unchecking LT leaves CN as it is.
    ''' </summary>
    Private Sub chkLT_CheckedChanged(sender As Object, e As EventArgs) Handles chkLT.CheckedChanged
        If sender.Checked Then
            chkCN.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Inserts a row into the table next to the current row, either blank or copied from it.
    ''' pos_step 0 puts it before the current row and 1 after. Example: at data index 4, pos_step 1
    ''' inserts at index 5. The ID and parent are reset to 0, so a copy is saved as a new account
    ''' without a parent.
    ''' </summary>
    Private Sub addRowInfo(ByVal pos_step As Integer, ByVal copyData As Boolean)
        Try
            Dim current_row As Integer = c1gData.Rows(c1gData.Row).DataIndex
            Dim newDR As DataRow = m_dtTK.NewRow
            If copyData AndAlso (current_row >= 0) Then
                newDR.ItemArray = m_dtTK.Rows(current_row).ItemArray
            End If
            newDR("ID_TK") = 0
            newDR("ID_TK_ME") = 0
            m_dtTK.Rows.InsertAt(newDR, current_row + pos_step)
        Catch ex As Exception
            Fx.ThongBao(ex.Message)
        End Try
    End Sub

    Private Sub btnDuplicateBefore_Click(sender As Object, e As EventArgs) Handles btnDuplicateBefore.Click
        addRowInfo(0, True)
    End Sub

    Private Sub btnDuplicateAfter_Click(sender As Object, e As EventArgs) Handles btnDuplicateAfter.Click
        addRowInfo(1, True)
    End Sub

    Private Sub btnInsertBefore_Click(sender As Object, e As EventArgs) Handles btnInsertBefore.Click
        addRowInfo(0, False)
    End Sub

    Private Sub btnInsertAfter_Click(sender As Object, e As EventArgs) Handles btnInsertAfter.Click
        addRowInfo(1, False)
    End Sub
End Class
