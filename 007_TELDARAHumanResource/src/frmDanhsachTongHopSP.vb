' Builds a per-period summary grid: each row is one "matk" value, each column is one "Ten" value
' from the query result, and the cells hold "ps" amounts. Showing the form sets default dates,
' backs up grid captions and fills the department combo. OK or F12 clears the grid and runs a
' query for the date range and the optional department. It then pivots the rows into the grid,
' adds a row total column "Tong" and appends sum rows below the data. Escape closes the form.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Extensions

Partial Public Class frmDanhsachTongHopSP
    Dim mdt As DataTable
    Dim Iscombo As Boolean = False

#Region "Load combo"
    ''' <summary>
    ''' Reloaded on every Shown event; the combo shows "Ten" and returns "Bophan" as its value.
    ''' </summary>
    Public Sub Loadcombo()
        With cmbBophan
            .LoadingType = 1
            .DataColumns = New String() {"Ten", "Bophan"}
            .DisplayMember = "Ten"
            .ValueMember = "Bophan"
            .Datasource = CoreLib.Db.LoadTable("GetDepartmentByConectionStringId", False)

        End With

    End Sub
#End Region

#Region "Events"
    'Nhấn enter thì qua control tiếp theo trên form
    Private Sub frmNhapXuatton_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 Then
            Me.btnOK_Click(Me.btnOK, e)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.btnClose_Click(Me.btnClose, e)
        Else
            Call CoreLib.Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    Private Sub frmNhapXuatton_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Captions are backed up before any query rebuilds the columns.
        Call CoreLib.Fx.SetDateDefault(c1dTU_NGAY, c1dDEN_NGAY) : c1gPSCT.BackupCaption()
        Loadcombo()

    End Sub

#End Region

    ''' <summary>
    ''' Any earlier subtotal rows are cleared before the new sums are added, so repeated runs do not
    ''' stack totals.
    ''' </summary>
    Private Sub SetSubtotal()
        Try
            c1gPSCT.Subtotal(AggregateEnum.Clear)
            c1gPSCT.SubtotalPosition = SubtotalPositionEnum.BelowData
            Dim kStart As Integer
            Dim kEnd As Integer
            Dim ind As Integer
            ' The +2 skips the STT and matk columns that btnOK_Click adds after the fixed columns.
            ' With one fixed column, sums start at column 3 and run to the last column, Tong
            ' included.
            kStart = c1gPSCT.Cols.Fixed + 2
            kEnd = CInt(c1gPSCT.Cols.Count - 1)
            ind = kStart

            Do While ind <= kEnd
                c1gPSCT.Subtotal(AggregateEnum.Sum, 0, 0, 0, ind, "")
                ' "#,#" adds thousands separators, and a zero shows as blank.
                c1gPSCT.Cols(ind).Format = "#,#"

                ind = ind + 1
            Loop
        Catch ex As Exception

            ' The exception reaches btnOK_Click's handler, which alerts and logs it.
            Throw ex

        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    'Tổng hợp
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Iscombo = False
        Dim s As String, i, idx, j As Integer, dtb As DataTable, ggfromgrid As Double, csHeader As CellStyle
        s = ""
        dtb = Nothing
        ggfromgrid = -1
        Dim idBP As Integer = CoreLib.SessionHelper.ID_BP
        ' The "Header" style is reused if it exists, otherwise created; it is applied to the Tong
        ' column.
        csHeader = c1gPSCT.Styles("Header")
        If csHeader Is Nothing Then
            csHeader = c1gPSCT.Styles.Add("Header")
        End If
        csHeader.BackColor = Color.DimGray
        csHeader.Font = New Font(Me.Font, FontStyle.Bold)
        csHeader.ForeColor = Color.White
        Dim dtTemp As New DataTable

        Try
            'Clear grid
            c1gPSCT.Rows.RemoveRange(c1gPSCT.Rows.Fixed, (c1gPSCT.Rows.Count - 1))
            c1gPSCT.Cols.RemoveRange(c1gPSCT.Cols.Fixed, (c1gPSCT.Cols.Count - 1))

            If rdsp.Checked Then
                s = "" & CoreLib.Fx.FormatDateSQL(c1dTU_NGAY.Value) & "" & CoreLib.Fx.FormatDateSQL(c1dDEN_NGAY.Value) & ""
                If cmbBophan.SelectedInfo IsNot Nothing Then
                    ' Apostrophes are doubled so the department value stays inside one quoted SQL
                    ' literal.
                    s &= "" & Replace(CStr(cmbBophan.SelectedValue), "'", "''") & ""
                End If
                s &= ""
            Else
                s = "" & CoreLib.Fx.FormatDateSQL(c1dTU_NGAY.Value) & "" & CoreLib.Fx.FormatDateSQL(c1dDEN_NGAY.Value) & ""
                If cmbBophan.SelectedInfo IsNot Nothing Then
                    s &= "" & Replace(CStr(cmbBophan.SelectedValue), "'", "''") & ""
                End If
                s &= ""
            End If
            dtb = CoreLib.Db.LoadTable(s, False)

            If dtb.Rows.Count > 0 Then
                'Thêm cột
                c1gPSCT.Cols.Add()
                c1gPSCT.Cols(c1gPSCT.Cols.Count - 1).Name = "STT"
                c1gPSCT.Cols(c1gPSCT.Cols.Count - 1).Caption = "STT"
                c1gPSCT.Cols.Add()
                c1gPSCT.Cols(c1gPSCT.Cols.Count - 1).Name = "matk"
                c1gPSCT.Cols(c1gPSCT.Cols.Count - 1).Caption = ""

                ' The rows must arrive grouped by matk, because a new grid row opens only when
                ' matk differs from the previous record. ggfromgrid starts at -1 so the first
                ' record always opens a row. For example, matk 5,5,7 gives two grid rows, and a
                ' later repeat of 5 would give a third.
                For i = 0 To dtb.Rows.Count - 1
                    If ggfromgrid <> dtb.Rows(i)("matk") Then
                        ggfromgrid = CDbl(dtb.Rows(i)("matk"))
                        c1gPSCT.Rows.Add()
                        ' STT is the new row's index, so with one fixed row it reads 1, 2, 3 and
                        ' so on.
                        c1gPSCT(c1gPSCT.Rows.Count - 1, "STT") = c1gPSCT.Rows.Count - 1
                        c1gPSCT(c1gPSCT.Rows.Count - 1, "matk") = dtb.Rows(i)("matk")
                        ' A column is created the first time a "Ten" value appears; it is named by
                        ' Ten and captioned by Bophan. Later rows reuse it.
                        If Not c1gPSCT.Cols.Contains(dtb.Rows(i)("Ten")) Then
                            c1gPSCT.Cols.Add()
                            c1gPSCT.Cols(c1gPSCT.Cols.Count - 1).Name = CStr(dtb.Rows(i)("Ten"))
                            c1gPSCT.Cols(c1gPSCT.Cols.Count - 1).Caption = CStr(dtb.Rows(i)("Bophan"))
                        End If
                        c1gPSCT.Item(c1gPSCT.Rows.Count - 1, dtb.Rows(i)("Ten")) = dtb.Rows(i)("ps")
                    Else
                        If Not c1gPSCT.Cols.Contains(dtb.Rows(i)("Ten")) Then
                            c1gPSCT.Cols.Add()
                            c1gPSCT.Cols(c1gPSCT.Cols.Count - 1).Name = CStr(dtb.Rows(i)("Ten"))
                            c1gPSCT.Cols(c1gPSCT.Cols.Count - 1).Caption = CStr(dtb.Rows(i)("Bophan"))
                        End If
                        c1gPSCT.Item(c1gPSCT.Rows.Count - 1, dtb.Rows(i)("Ten")) = dtb.Rows(i)("ps")
                    End If
                Next
            End If

            ' Tong is added even when the query returns no rows.
            c1gPSCT.Cols.Add()
            c1gPSCT.Cols(c1gPSCT.Cols.Count - 1).Name = "Tong"
            c1gPSCT.Cols(c1gPSCT.Cols.Count - 1).Caption = ""
            c1gPSCT.Cols(c1gPSCT.Cols.Count - 1).Style = csHeader

            For idx = c1gPSCT.Rows.Fixed To c1gPSCT.Rows.Count - 1
                ' The loop stops at Count-2 so Tong is not added into itself. A row with 3 and 4
                ' in two data columns gets Tong 7.
                For j = c1gPSCT.Cols.Fixed + 2 To c1gPSCT.Cols.Count - 2
                    c1gPSCT(idx, "Tong") = DataHelper.GetValue(c1gPSCT(idx, "Tong"), 0) + DataHelper.GetValue(c1gPSCT(idx, j), 0)
                Next
            Next

            ' Subtotals run after Tong is filled, so Tong also gets a sum row.
            SetSubtotal()
            Call c1gPSCT.AutoSizeCols()
        Catch ex As Exception
            ' Any failure while building the grid shows this alert and writes the full exception
            ' to the log file.
            CoreLib.Fx.Alert("Hiển thị công khó 'Bảng tổng hợp sản phẩm:ф Order cum jarNgathu'", 5, System.Windows.Forms.MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
            CoreLib.LogHelper.SaveToFile(ex.ToString(), "", "")
        End Try
    End Sub

End Class
