''' <summary>
''' Shows a list in a C1FlexGrid bound to the table from Load_DSDC_BHXH_BHYT, and switches grid
''' editing on or off by the form's action state. When the form is shown it applies permissions,
''' backs up the grid captions and binds the data once. The FirstLoad flag gates the grid handlers
''' so they skip their work while binding runs. Moving between rows records the current row's id_dt
''' in ID_GCs. Closing in new or update state asks for confirmation, Escape closes the form in any
''' other state, and Print opens a separate report form owned by this one.
''' </summary>
Public Class DanhSachDeNghiHuongCheDoOmDauForm
    Public HRM_DSDC_BHXH_BHYT As New bit2QTrTangGiamLuong 'Lớp dữ liệu
    Public bit2NhanSuDanhSach As New bit2NhanSuHoSo
    ''' <summary>
    ''' Holds the id passed to the parameterised constructor, as text; it stays empty when the
    ''' parameterless constructor is used.
    ''' </summary>
    Public m_ID_DTs As String = ""
    ''' <summary>
    ''' While False, SettingAction changes no grid settings and RowColChange ignores row moves.
    ''' </summary>
    Private FirstLoad As Boolean
    ''' <summary>
    ''' Set to the id_dt of the grid's current row in RowColChange; it keeps its last value when the
    ''' grid has no data rows.
    ''' </summary>
    Private ID_GCs As Integer
    Private DTbGridDS As DataTable
    Private DTbDS_DVTT As DataTable
    Private DTbDS_PhuCap As DataTable

    ''' <summary>
    ''' Only m_ID_DT is stored, converted to decimal text, so 42 becomes "42" in m_ID_DTs.
    ''' </summary>
    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_ID_DTs = CStr(m_ID_DT)
    End Sub
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Handles Shown rather than Load, so this runs after the form first appears. BackupCaption is
    ''' called before c1gDanhSach_Init, so the backup comes before the DataSource assignment and the
    ''' RestoreCaption call.
    ''' </summary>
    Private Sub DanhSachTuyenDungForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.SetPermission(Me, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' SettingAction and RowColChange do nothing while FirstLoad is False; c1gDanhSach_Init acts
        ' only while it is True and clears it itself while it binds the grid.
        FirstLoad = True
        c1gDanhSach.BackupCaption()
        c1gDanhSach_Init()
        FirstLoad = True
    End Sub

    ''' <summary>
    ''' ActionState is always stored, but grid settings change only while FirstLoad is True. New or
    ''' update shows STT, allows edit and delete and focuses the grid; any other state hides STT,
    ''' locks the grid and clears ErrorProvider1. Adding rows stays off in both branches.
    ''' </summary>
    Private Sub SettingAction(ByVal e As Integer)
        Me.ActionState = e
        If FirstLoad Then
            If (Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate) Then
                c1gDanhSach.Cols("STT").Visible = True
                c1gDanhSach.AllowEditing = True
                c1gDanhSach.AllowDelete = True
                c1gDanhSach.AllowAddNew = False
                c1gDanhSach.Focus()
            Else
                c1gDanhSach.Cols("STT").Visible = False
                c1gDanhSach.AllowEditing = False
                c1gDanhSach.AllowDelete = False
                c1gDanhSach.AllowAddNew = False
                ErrorProvider1.Clear()
            End If
        End If
    End Sub 'end sub

    ''' <summary>
    ''' Fetches its own table with the same Load_DSDC_BHXH_BHYT call as the grid, so DTbDS_DVTT is a
    ''' separate table from DTbGridDS. The loop is skipped when no rows come back.
    ''' </summary>
    Private Sub LoadDS_DVTT()
        Dim i As Integer

        DTbDS_DVTT = HRM_DSDC_BHXH_BHYT.Load_DSDC_BHXH_BHYT()
        If DTbDS_DVTT.Rows.Count > 0 Then
            For i = 0 To DTbDS_DVTT.Rows.Count - 1
                With DTbDS_DVTT.NewRow
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("Ho_va_ten") = DTbDS_DVTT.Rows(i).Item("Ho_va_ten")
                    .Item("Ma_so") = DTbDS_DVTT.Rows(i).Item("Ma_so")
                    .Item("Ma_nv_co") = DTbDS_DVTT.Rows(i).Item("Ma_nv_co")
                    .Item("Ma_nv_moi") = DTbDS_DVTT.Rows(i).Item("Ma_nv_moi")
                    .Item("Ten_chuc_vu") = DTbDS_DVTT.Rows(i).Item("Ten_chuc_vu")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                    .Item("id_dt") = DTbDS_DVTT.Rows(i).Item("id_dt")
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' No row-count check is needed, because For 0 To -1 runs zero times on an empty table.
    ''' </summary>
    Private Sub LoadDS_PhuCap()
        Dim i As Integer

        DTbDS_PhuCap = HRM_DSDC_BHXH_BHYT.Load_DSDC_PHUCAP()
        For i = 0 To DTbDS_PhuCap.Rows.Count - 1
            With DTbDS_PhuCap.NewRow
                .Item("Ngay_sinh") = DTbDS_PhuCap.Rows(i).Item("Ngay_sinh")
                .Item("Ma_so") = DTbDS_PhuCap.Rows(i).Item("Ma_so")
            End With
        Next
    End Sub

    ''' <summary>
    ''' Acts only while FirstLoad is True. It sets the flag False for the whole load, so grid events
    ''' raised by binding are ignored, and sets it True again at the end. A nested call during
    ''' loading does nothing.
    ''' </summary>
    Private Sub c1gDanhSach_Init()
        Dim col As DataColumn

        If FirstLoad Then
            FirstLoad = False
            DTbGridDS = HRM_DSDC_BHXH_BHYT.Load_DSDC_BHXH_BHYT()
            ' STT is added only when the loader did not return it, because adding a column name
            ' that already exists throws.
            If Not DTbGridDS.Columns.Contains("STT") Then
                col = New DataColumn("STT", GetType(Int32))
                col.DefaultValue = True
                DTbGridDS.Columns.Add(col)
            End If
            LoadDS_DVTT()
            LoadDS_PhuCap()
            With Me.c1gDanhSach
                ' AutoResize is off while the data source and captions are set, and column sizing
                ' is asked for once through RestoreCaption with AutoSizeCols.
                .AutoResize = False
                .DataSource = DTbGridDS
                .RestoreCaption(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AutoSizeCols)
                .AutoResize = True
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
            End With
            FirstLoad = True
        End If
    End Sub

    Private Sub DanhSachDeNghiHuongCheDoOmDauForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape goes through btnClose_Click and so through Close, which means FormClosing still
        ' gets its chance to cancel.
        If e.KeyCode = Keys.Escape Then
            If (Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate) Then
                Dim editor As Object = Me.c1gDanhSach.Editor
            Else
                btnClose_Click(btnClose, e)
            End If
        End If
    End Sub

    Private Sub DanhSachDeNghiHuongCheDoOmDauForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate) Then
            ' The confirm box defaults to its second button, so a stray Enter does not discard
            ' edits; only an answer of No cancels the close.
            If TELDARA.CoreLib.Fx.ThongBao(TELDARA.CoreLib.App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub DanhSachDeNghiHuongCheDoOmDauForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' When the form has an owner, focus goes back to it after the close.
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub c1gDanhSach_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1gDanhSach.KeyDown
        Try
            If Me.c1gDanhSach.AllowEditing And (e.KeyCode = System.Windows.Forms.Keys.F8 Or e.KeyCode = System.Windows.Forms.Keys.Delete) Then
            End If
        Catch ex As Exception
            ' Errors here are only logged under the method's name; nothing is shown to the user.
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

#Region "Print "
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            Dim frm As New DanhSachTuyenDungReportForm
            ' The report form is shown with this form passed as its parent, centred on the screen.
            ' Any exception is both shown in an alert and logged.
            TELDARA.CoreLib.Fx.ShowForm(frm, Me, "", False, FormStartPosition.CenterScreen)
        Catch ex As Exception
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

#End Region

    Private Sub c1gDanhSach_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1gDanhSach.RowColChange
        If Me.FirstLoad Then
            ' Row -1 means the grid has no current row.
            If Me.c1gDanhSach.Row = -1 Then
                Exit Sub
            End If

            With Me.c1gDanhSach
                ' Exits when only the fixed header rows exist, before any data row is indexed.
                ' Otherwise id_dt is read by column name, so a current row with id_dt 15 sets
                ' ID_GCs to 15.
                If .Rows.Count - .Rows.Fixed <= 0 Then Exit Sub
                Me.ID_GCs = CInt(.Rows(.Row)("id_dt"))
            End With
        End If
    End Sub
End Class
