' Handles the commands of a form that shows rows from a loaded table in a grid and opens a report
' for a chosen month, month range or year. Refresh loads the table, copies it into the grid and
' resets the period inputs. Marking a row records its id in the shared Great_Id field, and
' printing appends that id to the report's data source string. F12 and Escape are routed to
' printing and closing; other keys go on to the shared key handler.
Imports System.Data.SqlClient
Imports TELDARA.LogManager

Partial Public Class frmPrint_Luong_BP

    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Holds the table from the last refresh, so each grid row index matches a row index here.
    ''' </summary>
    Private dtb As DataTable
    ''' <summary>
    ''' Set only by cmdAdd_Click, so the print commands use whatever row was last marked; before any
    ''' mark it is still Nothing.
    ''' </summary>
    Private Great_Id As String
    
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs)

        Dim i As Integer
        Dim row As C1.Win.C1FlexGrid.Row = Nothing

        ' The rows are copied into the grid one cell at a time rather than bound, so the grid
        ' holds only the four columns set below.
        dtb = GetDataTable("", False)
        If dtb.Rows.Count > 0 Then
            ' Sizing the grid to the table keeps grid row i matched to table row i; with no rows
            ' the grid is emptied.
            gridDetail.Rows.Count = dtb.Rows.Count
            For i = 0 To dtb.Rows.Count - 1
                row = gridDetail.Rows(i)
                '' set row contents
                row.Item(COL_MANV) = dtb.Rows(i).Item(COL_MANV).ToString
                row.Item(COL_BP_danhgia_id) = dtb.Rows(i).Item(COL_BP_danhgia_id).ToString
                row.Item(COL_Diem_tu_chamcong) = dtb.Rows(i).Item(COL_Diem_tu_chamcong).ToString

                If dtb.Rows(i).Item(COL_BP_danhgia_id) = 0 Then
                    row.Item(COL_Diem_dvsx) = dtb.Rows(i).Item(COL_Diem_dvsx).ToString
                Else
                    row.Item(COL_Diem_dvsx) = "" & dtb.Rows(i).Item(COL_Diem_dvsx).ToString
                End If

                row = Nothing
            Next
        Else
            gridDetail.Rows.Count = 0
        End If

        ' The inputs are reset after the grid is filled, so every refresh leaves month mode
        ' selected with empty year and month boxes.
        InitControls()
        optThang.Checked = True
        txtNam.Text = ""
        txtThang.Text = ""
    End Sub

    Private Sub frmPrint_Luong_BP_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub frmPrint_Luong_BP_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' F12 and Escape return after their command so they do not also reach Frm_KeyDown.
        If e.KeyCode = Keys.F12 Then
            cmdIN_Click(cmdIN, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.Escape Then
            cmdHuy_Click(cmdHuy, e)
            Exit Sub
        End If
        Frm_KeyDown(sender, e)
    End Sub

#Region "Get value"



#End Region

    Private Sub cmdIN_Click(sender As Object, e As EventArgs)
        ' Nothing happens, not even the cursor change, unless CheckInput passes; the CInt calls
        ' below depend on the boxes holding whole numbers.
        If CheckInput() Then
            Me.Cursor = Cursors.WaitCursor
            Dim frm As New frmBaoCao1

            If optThang.Checked Then
                frm.Tieude = "" & txtThang.Text & "" & txtNam.Text
                ' Month mode passes txtThang twice, as both start and end of the range, so a
                ' single month is sent in the same shape as the range built for optTuThang.
                frm.strDataSource = "" & CInt(txtThang.Text) & "" & CInt(txtThang.Text) & "" & CInt(txtNam.Text) & "" & Great_Id & ""
            ElseIf optTuThang.Checked Then
                frm.strDataSource = "" & CInt(txtTuThang.Text) & "" & CInt(txtDenThang.Text) & "" & CInt(txtNam.Text) & "" & Great_Id & ""
                frm.Tieude = "" & txtTuThang.Text & "" & txtDenThang.Text & "" & txtNam.Text
            ElseIf optNam.Checked Then
                ' If the selected type is outside 0 to 6, no data source or title is set before
                ' the report opens.
                Select Case CInt(cboLoai.SelectedValue)
                    Case 0
                        frm.strDataSource = "" & CInt(txtNam.Text) & "" & Great_Id & ""
                        frm.Tieude = "" & txtNam.Text & ""
                    Case 1
                        frm.strDataSource = "" & CInt(txtNam.Text) & "" & Great_Id & ""
                        frm.Tieude = "" & txtNam.Text & ""
                    Case 2
                        frm.strDataSource = "" & CInt(txtNam.Text) & "" & Great_Id & ""
                        frm.Tieude = "" & txtNam.Text & ""
                    Case 3
                        frm.strDataSource = "" & CInt(txtNam.Text) & "" & Great_Id & ""
                        frm.Tieude = "" & txtNam.Text & ""
                    Case 4
                        frm.strDataSource = "" & CInt(txtNam.Text) & "" & Great_Id & ""
                        frm.Tieude = "" & txtNam.Text
                    Case 5
                        frm.strDataSource = "" & CInt(txtNam.Text) & "" & Great_Id & ""
                        frm.Tieude = "" & txtNam.Text
                    Case 6
                        frm.strDataSource = "" & CInt(txtNam.Text) & "" & Great_Id & ""
                        frm.Tieude = "" & txtNam.Text & ""
                    Case Else
                End Select
            End If

            frm.Loai_bao_cao = ""
            ' ShowDialog blocks until the report closes, so the wait cursor stays on until then.
            frm.ShowDialog()
            frm = Nothing
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub cmdHuy_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub cmdDel_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub cmdUpdate_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs)
        Dim grid As TELDARA.Controls.GridControl = gridDetail
        ' A negative Row means no current row, and then nothing changes.
        If grid.Row >= 0 Then
            ' Only a checked current row is acted on; unchecking a row leaves Great_Id holding the
            ' last id chosen.
            If grid.Rows(grid.Row).Item("") = True Then
                Great_Id = "" & grid.Rows(grid.Row).Item(COL_BP_danhgia_id) & ""
                ' Clearing the cell on every other row keeps at most one row marked, so Great_Id
                ' always matches the single checked row.
                For i As Integer = 0 To grid.Rows.Count - 1
                    If i <> grid.Row Then
                        grid.Rows(i).Item("") = False
                    End If
                Next
            End If
            grid = Nothing
        End If
    End Sub 


End Class
