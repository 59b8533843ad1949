' A form that loads an insurance adjustment list from bit2QTrTangGiamLuong into a C1FlexGrid and
' locks or unlocks the grid according to the action state. When the form is shown, it applies
' permissions and saves the grid captions. It then calls CapNhapDanhSach, which loads the main
' table, adds a checked "Selected" column, loads two further tables and binds the grid. The mFind
' flag is shared by the loader, the row-change handler and KhoaMoDieuKhien, so grid events fired
' during binding are ignored. Closing while in Edit or Add asks the user to confirm first.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.ExcelHelper
Imports TELDARA.Report.Common
Imports C1.Win.C1FlexGrid


Public Class DanhSachDieuChinhBaoHiemForm
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Every table on this form comes from this object: dtSource, dt_PhuCap and dt_VuotKhung.
    ''' </summary>
    Public HRM_DSDC_BHXH_BHYT As New bit2QTrTangGiamLuong
    Public bit2NhanSuDanhSach As New bit2NhanSuHoSo
    ''' <summary>
    ''' Holds the constructor's m_ID_DT as text. It stays at its initial value when the
    ''' parameterless constructor is used.
    ''' </summary>
    Public m_ID_DTs As String = ""
    ''' <summary>
    ''' When False, row changes, grid locking and reloads are all skipped. CapNhapDanhSach sets it
    ''' False while it rebinds the grid.
    ''' </summary>
    Dim mFind As Boolean
    ''' <summary>
    ''' id_dt of the current grid row, set in c1gDanhSach_RowColChange.
    ''' </summary>
    Dim viT As Integer
    ''' <summary>
    ''' dtSource is the grid's data source. The other two tables are filled by LayPhuCap and
    ''' LayPhuCapVuotKhung on each reload.
    ''' </summary>
    Dim dtSource, dt_PhuCap, dt_VuotKhung As DataTable

#Region "Contructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Only m_ID_DT is kept, as m_ID_DTs. The other two arguments are not stored.
    ''' </summary>
    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ID_DTs = m_ID_DT.ToString()
    End Sub

#End Region

    ''' <summary>
    ''' The action state is always recorded, but the grid is changed only while mFind is True. Edit
    ''' and Add show the "Selected" column and allow editing and deleting, but never adding rows.
    ''' Any other state hides the column, locks the grid and clears the error icons. The "Selected"
    ''' column must exist, which CapNhapDanhSach ensures.
    ''' </summary>
    Private Sub KhoaMoDieuKhien(ByVal iActionState As Integer)
        Me.ActionState = iActionState
        If mFind Then
            If Me.ActionState = enumActionState.Edit Or Me.ActionState = enumActionState.Add Then
                c1gDanhSach.Cols("Selected").Visible = True
                c1gDanhSach.AllowEditing = True
                c1gDanhSach.AllowDelete = True
                c1gDanhSach.AllowAddNew = False
                c1gDanhSach.Focus()
            Else
                c1gDanhSach.Cols("Selected").Visible = False
                c1gDanhSach.AllowEditing = False
                c1gDanhSach.AllowDelete = False
                c1gDanhSach.AllowAddNew = False
                ErrorProvider1.Clear()
            End If
        End If
    End Sub

#Region "Event Handler"
    ''' <summary>
    ''' Runs on Shown, not Load, so the grid exists when it is bound. BackupCaption must come before
    ''' binding so that RestoreCaption can put the captions back after DataSource replaces the
    ''' columns.
    ''' </summary>
    Private Sub FormView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.SetPermission(Me, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' mFind gates both CapNhapDanhSach and RowColChange. CapNhapDanhSach acts only while it is
        ' True and clears it itself while it binds the grid.
        mFind = True
        c1gDanhSach.BackupCaption()

        CapNhapDanhSach()

        mFind = True
    End Sub

    ''' <summary>
    ''' In Edit or Add, Escape never closes the form. Otherwise it closes through btnClose_Click, so
    ''' the FormClosing check still applies.
    ''' </summary>
    Private Sub FormView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Me.ActionState = enumActionState.Edit Or Me.ActionState = enumActionState.Add Then
                If c1gDanhSach.Editor IsNot Nothing Then Exit Sub
            Else
                btnClose_Click(btnClose, e)
            End If
        End If
    End Sub

    Private Sub FormView_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.ActionState = enumActionState.Edit Or Me.ActionState = enumActionState.Add Then
            ' Answering No cancels the close and keeps the pending edits. Yes lets the form close.
            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub FormView_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Gives focus back to the owning form when there is one.
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub c1gDanhSach_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1gDanhSach.KeyDown

        Try
            If c1gDanhSach.AllowEditing And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then

            End If

        Catch ex As Exception

            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
        End Try


    End Sub

    ''' <summary>
    ''' Opens the report form centred, passing this form to Fx.ShowForm. A failure is both shown to
    ''' the user and logged.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            Dim rm As New DanhSachTuyenDungReportForm
            Fx.ShowForm(rm, Me, "", False, FormStartPosition.CenterScreen)
        Catch ex As Exception
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
        End Try
    End Sub


    Private Sub c1gDanhSach_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1gDanhSach.RowColChange
        If mFind Then

            ' Row is -1 when no cell is current, for example on an empty grid.
            If Me.c1gDanhSach.Row <> -1 Then

                ' Fixed header rows are counted in Rows.Count. id_dt is read only when at least
                ' one data row exists. CInt throws if id_dt is DBNull.
                If (Me.c1gDanhSach.Rows.Count - Me.c1gDanhSach.Rows.Fixed) > 0 Then
                    viT = CInt(Me.c1gDanhSach.Rows(Me.c1gDanhSach.Row).Item("id_dt"))
                End If

            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Returns at once while mFind is False, so a reload cannot start inside another one. Because
    ''' the new column has a DefaultValue, every loaded row starts with "Selected" = True. For
    ''' example, 10 loaded rows all start checked.
    ''' </summary>
    Private Sub CapNhapDanhSach()
        Dim col As DataColumn
        If mFind Then
            ' Cleared before DataSource changes, so the RowColChange events raised by binding do
            ' not read id_dt from a half-bound grid.
            mFind = False
            dtSource = HRM_DSDC_BHXH_BHYT.Load_DSDC_BHXH_BHYT()
            If Not dtSource.Columns.Contains("Selected") Then
                col = New DataColumn("Selected", GetType(Boolean))
                col.DefaultValue = True
                dtSource.Columns.Add(col)
            End If

            LayPhuCap()
            LayPhuCapVuotKhung()

            ' Auto-resizing is paused during binding. Columns are then sized once, to all cells,
            ' by RestoreCaption before it is turned back on.
            c1gDanhSach.AutoResize = False
            c1gDanhSach.DataSource = dtSource
            c1gDanhSach.RestoreCaption(Nothing, AutoSizeModeEnum.AllCells)
            c1gDanhSach.AutoResize = True
            c1gDanhSach.SelectionMode = SelectionModeEnum.Default
            mFind = True
        End If
    End Sub


    Private Sub LayPhuCap()
        ' Gets its own table from the same load call that dtSource uses. For each source row,
        ' column values are copied into a row made by NewRow on that same table.
        dt_PhuCap = HRM_DSDC_BHXH_BHYT.Load_DSDC_BHXH_BHYT()
        If dt_PhuCap.Rows.Count > 0 Then
            For i As Integer = 0 To dt_PhuCap.Rows.Count - 1
                Dim dr As DataRow = dt_PhuCap.NewRow()
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column2") = dt_PhuCap.Rows(i)("Column2")
                dr("Column3") = dt_PhuCap.Rows(i)("Column3")
                dr("Column4") = dt_PhuCap.Rows(i)("Column4")
                dr("Column5") = dt_PhuCap.Rows(i)("Column5")
                dr("Column6") = dt_PhuCap.Rows(i)("Column6")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
                dr("Column1") = dt_PhuCap.Rows(i)("Column1")
            Next
        End If
    End Sub

    Private Sub LayPhuCapVuotKhung()
        ' Loaded from Load_DSDC_PHUCAP rather than the main list. An empty result skips the loop
        ' entirely.
        dt_VuotKhung = HRM_DSDC_BHXH_BHYT.Load_DSDC_PHUCAP()
        For i As Integer = 0 To dt_VuotKhung.Rows.Count - 1
            Dim dr As DataRow = dt_VuotKhung.NewRow()
            dr("Column7") = dt_VuotKhung.Rows(i)("Column7")
            dr("Column3") = dt_VuotKhung.Rows(i)("Column3")
        Next
    End Sub

End Class
