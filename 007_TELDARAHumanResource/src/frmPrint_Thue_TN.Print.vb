' Prints a tax report built from the rows a user ticks in a grid. ConfigGridUI clears the month
' and year boxes and fills uGRDData row by row from dtDate. F12 and Esc route to the print and
' exit handlers. Printing first runs uKiemTraRaThond, then joins the key column of the ticked rows
' into str2. It then builds a semicolon-separated filter from month, year and str2 and hands a
' configured frmBaoCao1 to LDR202, with loaiIn choosing how the report is set up.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.Report.Common
Imports C1.C1Excel
' ReSharper disable LocalizableElement
Partial Public Class frmPrint_Thue_TN
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Holds the table last loaded by ConfigGridUI; grid row i is copied from dtDate row i.
    ''' </summary>
    Private dtDate As DataTable
    Private thang As Integer

    ''' <summary>
    ''' Blanks the month and year boxes on each load, so the user must enter them again before
    ''' uKiemTraRaThond lets a print proceed.
    ''' </summary>
    Private Sub ConfigGridUI(sender As Object, e As EventArgs)
        Dim i As Integer
        Dim dongcuoi As Integer
        Dim gr As Row
        Me.uTextthang.Text = ""
        Me.uTextnam.Text = ""
        dtDate = CType(GetDataTable("", False), DataTable)
        If dtDate.Rows.Count > 0 Then
            ' The grid gets exactly one row per data row, so index i addresses the same record in
            ' both. An empty table empties the grid.
            Me.uGRDData.Rows.Count = dtDate.Rows.Count
            dongcuoi = dtDate.Rows.Count - 1
            ' Runs from 0 to Count - 1, so a three-row table fills grid rows 0, 1 and 2.
            For i = 0 To dongcuoi
                gr = CType(Me.uGRDData.Rows(i), Row)
                gr("Kết chuyển đóng thuế") = dtDate.Rows(i)("Kết chuyển đóng thuế").ToString
                gr("") = dtDate.Rows(i)("").ToString
                If dtDate.Rows(i)("") = 1 Then
                    gr("") = dtDate.Rows(i)("").ToString
                Else
                    gr("") = "" & dtDate.Rows(i)("").ToString
                End If
                gr = Nothing
            Next
        Else
            Me.uGRDData.Rows.Count = 0
        End If
    End Sub

    Private Sub frmPrintDSThauXayDung_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

    End Sub

    ''' <summary>
    ''' F12 prints and Esc closes. Each exits early, so those keys never also reach the shared
    ''' FormKeyDown handler. The KeyEventArgs is passed on as the click handlers' EventArgs.
    ''' </summary>
    Private Sub frmPrint_Thue_TN_KeyDown(ByVal sender As Object, ByVal i As KeyEventArgs) Handles MyBase.KeyDown
        If i.KeyCode = Keys.F12 Then
            uToolIn_Click(Me.uToolIn, i)
            Exit Sub
        ElseIf i.KeyCode = Keys.Escape Then
            uToolThoat_Click(Me.uToolThoat, i)
            Exit Sub
        Else
            FormKeyDown(CType(sender, Form), i)
        End If
    End Sub

    ''' <summary>
    ''' Validation runs before the wait cursor is set, so a rejected print returns with the cursor
    ''' unchanged.
    ''' </summary>
    Private Sub uToolIn_Click(ByVal sender As Object, ByVal i As EventArgs)
        Dim str2 As String = ""
        Dim str_loai_chung_tu As String
        Dim str_dieu_kien_loc As String
        Dim str_ma_in As String
        Dim dem As Integer
        Dim so_dong As Integer
        Dim ctl As GridControl
        Dim rpt As frmBaoCao1

        If Not Me.uKiemTraRaThond() Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ctl = CType(Me.uGRDData, GridControl)
        If ctl.Rows.Count > 0 Then
            so_dong = ctl.Rows.Count - 1
            ' Appends the key column of each ticked row in grid order. uKiemTraRaThond has already
            ' ensured at least one row is ticked, so str2 is not empty here.
            For dem = 0 To so_dong
                If ctl.Rows(dem)("Có hay không in chi tiết dưới phú lục bảng kê") = True Then
                    str2 = str2 & "" & ctl.Rows(dem)("Kết chuyển đóng thuế")
                End If
            Next
        End If
        ctl = Nothing

        ' loaiIn holds the chosen report type. Zero is rejected by uKiemTraRaThond, Case 3 opens
        ' nothing, and values outside 1 to 7 fall through with no report.
        Select Case loaiIn

            Case 1
                str_loai_chung_tu = ""
                ' CInt then CStr normalises the typed values: month text "03" becomes "3", giving
                ' "1;3;5;<year>;7;<str2>;1;". Non-numeric text makes CInt throw.
                str_dieu_kien_loc = "1;" & CStr(CInt(Me.uTextthang.Text)) & ";5;" & CStr(CInt(Me.uTextnam.Text)) & ";7;" & str2 & ";1;"
                LDR202(New frmBaoCao1 With {.strDataSource = str_loai_chung_tu & str_dieu_kien_loc, .tuthang = Me.uTextthang.Text, .nam = Me.uTextnam.Text, .Loai_bao_cao = ""})

            Case 2
                str_loai_chung_tu = ""
                str_dieu_kien_loc = "1;" & CStr(CInt(Me.uTextthang.Text)) & ";5;" & CStr(CInt(Me.uTextnam.Text)) & ";7;" & str2 & ";1;"
                str_ma_in = ""
                ' Cases 2 and 5 append str_ma_in to the data source; cases 1, 4 and 6 pass only
                ' the type and filter strings.
                LDR202(New frmBaoCao1 With {.strDataSource = str_loai_chung_tu & str_dieu_kien_loc & str_ma_in, .tuthang = Me.uTextthang.Text, .nam = Me.uTextnam.Text, .Loai_bao_cao = ""})

            Case 3

            Case 4
                str_loai_chung_tu = ""
                str_dieu_kien_loc = "1;" & CStr(CInt(Me.uTextthang.Text)) & ";5;" & CStr(CInt(Me.uTextnam.Text)) & ";7;" & str2 & ";1;"
                LDR202(New frmBaoCao1 With {.strDataSource = str_loai_chung_tu & str_dieu_kien_loc, .tuthang = Me.uTextthang.Text, .nam = Me.uTextnam.Text, .Loai_bao_cao = ""})

            Case 5
                str_loai_chung_tu = ""
                str_dieu_kien_loc = "1;" & CStr(CInt(Me.uTextthang.Text)) & ";5;" & CStr(CInt(Me.uTextnam.Text)) & ";7;" & str2 & ";1;"
                str_ma_in = ""
                LDR202(New frmBaoCao1 With {.strDataSource = str_loai_chung_tu & str_dieu_kien_loc & str_ma_in, .tuthang = Me.uTextthang.Text, .nam = Me.uTextnam.Text, .Loai_bao_cao = ""})

            Case 6
                str_loai_chung_tu = ""
                str_dieu_kien_loc = "1;" & CStr(CInt(Me.uTextthang.Text)) & ";5;" & CStr(CInt(Me.uTextnam.Text)) & ";7;" & str2 & ";1;"
                LDR202(New frmBaoCao1 With {.strDataSource = str_loai_chung_tu & str_dieu_kien_loc, .tuthang = Me.uTextthang.Text, .nam = Me.uTextnam.Text, .Loai_bao_cao = ""})

            Case 7
                ' Unlike the other cases, the filter string goes into DK while strDataSource gets
                ' only a fixed value.
                rpt = New frmBaoCao1
                With rpt
                    .strDataSource = ""
                    .DK = "1;" & CStr(CInt(Me.uTextthang.Text)) & ";5;" & CStr(CInt(Me.uTextnam.Text)) & ";7;" & str2 & ";1;"
                    .tuthang = Me.uTextthang.Text
                    .nam = Me.uTextnam.Text
                    .Loai_bao_cao = ""
                End With
                LDR202(rpt)

        End Select

        ' Reached after any Case, including 3 and unmatched values, so the cursor is always
        ' restored once validation has passed.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Checks in a fixed order: report type, month, year, then ticked rows. The first failure shows
    ''' a message, focuses the offending control where one is named, and returns False. It returns
    ''' True only when every check passes.
    ''' </summary>
    Private Function uKiemTraRaThond() As Boolean
        Dim g As GridControl
        Dim i As Integer
        Dim dem As Integer
        Dim bln_1 As Boolean
        Dim lastrow As Integer

        dem = 0
        If loaiIn = 0 Then
            ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Me.uBaoThueTN.Focus()
            bln_1 = False
            Return bln_1
        End If

        If Me.uTextthang.Text = "" Then
            ThongBao("Chưa nhập tháng", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Me.uTextthang.Focus()
            bln_1 = False
            Return bln_1
        End If

        If Me.uTextnam.Text = "" Then
            ThongBao("Chưa nhập năm ", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Me.uTextnam.Focus()
            bln_1 = False
            Return bln_1
        End If

        g = CType(Me.uGRDData, GridControl)
        ' Counts rows whose tick column is True, the same column uToolIn_Click reads to build
        ' str2.
        If g.Rows.Count > 0 Then
            lastrow = g.Rows.Count - 1
            For i = 0 To lastrow
                If g.Rows(i)("Có hay không in chi tiết dưới phú lục bảng kê") = True Then
                    dem = dem + 1
                End If
            Next
        End If
        g = Nothing

        ' A single ticked row is enough; zero ticked rows shows a message and blocks printing.
        If dem >= 1 Then
            bln_1 = True
        Else
            ThongBao("", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            bln_1 = False
        End If

        Return bln_1
    End Function

    ''' <summary>
    ''' Also reached from the Esc key through the KeyDown handler.
    ''' </summary>
    Private Sub uToolThoat_Click(ByVal sender As Object, ByVal i As EventArgs)
        Me.Close()
    End Sub

End Class
' ReSharper restore LocalizableElement
