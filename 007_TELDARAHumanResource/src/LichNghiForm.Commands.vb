' Drives the edit, delete, save, cancel and close commands for the records in grid flx1, and
' copies the selected row into the detail controls. The shared _status field steers the flow: Edit
' sets it to 31, Save calls fOBJ.Update for 31 or fOBJ.Insert for 21, and both paths end back at
' 0. fOBJ carries the selected ID_LICHNGHI between the grid handler and the commands. The grid
' handler ignores row changes while _status is 21, 31, 40 or 70, so the detail fields are not
' overwritten during those states.
Option Explicit On
Imports TELDARA.LogManager
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.Extensions

Partial Public Class LichNghiForm
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Save inserts when this is 21 and updates when it is 31; 0 means neither.
    ''' </summary>
    Private _status As Integer

    ''' <summary>
    ''' Cleared while Save rebinds flx1 to a new DataSource, then set again.
    ''' </summary>
    Private loaded As Boolean
    ''' <summary>
    ''' Holds the table from fOBJ.DBTable() that flx1 is bound to after a save.
    ''' </summary>
    Private mDtLnngay As DataTable

    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEdit.Click
        fOBJ.ID_LICHNGHI = CLng(flx1(flx1.Row, "ID_LICHNGHI"))
        If fOBJ.ID_LICHNGHI <= 0 Then
            MsgboxInfo("Không có dữ liệu !", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End If
        ' The chosen ID is cached under the form's type name, so Cancel can read it back into
        ' mID_LN.
        DefaultCache.SetCache(GetType(LichNghiForm).Name & "", fOBJ.ID_LICHNGHI)
        _status = 31
        UpdateMode(_status)
        ' The grid stays locked on this row; Cancel and Delete set Enabled back to True.
        flx1.Enabled = False
        loaded = True
    End Sub

    Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDelete.Click
        ' Fixed rows are headers, so a count of zero or less means there is no data row to act on.
        If (flx1.Rows.Count - flx1.Rows.Fixed) <= 0 Then Exit Sub
        fOBJ.ID_LICHNGHI = CLng(flx1(flx1.Row, "ID_LICHNGHI"))
        fOBJ.TenNhanVien = CStr(flx1(flx1.Row, ""))
        If fOBJ.ID_LICHNGHI <= 0 Then Exit Sub
        If MsgboxShow("Nghỉ phép [" & fOBJ.TenNhanVien & "]", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            fOBJ.Delete(fOBJ.ID_LICHNGHI)
            ' _status is 40 only while RemoveItem runs, so row changes raised by the removal are
            ' skipped by flx1_AfterRowColChange.
            _status = 40
            flx1.RemoveItem(flx1.Row)
            _status = 0
        End If
        flx1.Enabled = True
        If btnAdd IsNot Nothing Then btnAdd.Visible = True
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click
        ' Both calls commit pending grid and binding edits before validateForm checks the values.
        Me.BindingContext(flx1).EndCurrentEdit()
        flx1.FinishEditing()
        If Not validateForm() Then Exit Sub
        Try
            If _status = 21 Then
                flx1.FinishEditing()
                fOBJ.Insert()
                MsgboxInfo("Đồng ý thông tin nghỉ phép thành công !", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                _status = 0
                UpdateMode(_status)
                Call cmdSearch_Click(eventSender, eventArgs)
            ElseIf _status = 31 Then
                flx1.FinishEditing()
                fOBJ.Update()
                MsgboxInfo("Đồng ý thông tin nghỉ phép thành công !", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                _status = 0
                UpdateMode(_status)
                Call cmdSearch_Click(eventSender, eventArgs)
            End If
            ' Runs whatever _status is, so the grid is refreshed even when neither insert nor
            ' update happened.
            Call cmdSearch_Click(eventSender, eventArgs)

            mDtLnngay = fOBJ.DBTable()
            loaded = False
            flx1.DataSource = mDtLnngay
            prcAutoSizeGrid(flx1, Nothing, AutoSizeModeEnum.AllCells)
            loaded = True
            Call Reset()
            _status = 0
            UpdateMode(_status)
        Catch ex As Exception
            MsgboxShow("", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try

    End Sub

    Private Sub cmdUnsave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        If MsgboxShow("", MessageBoxButtons.YesNo, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
        _status = 0
        UpdateMode(_status)
        ' GetCache returns 0 when Edit never stored an ID under this key.
        mID_LN = DefaultCache.GetCache(Of Integer)(GetType(LichNghiForm).Name & "", 0)
        flx1.Enabled = True
        Call cmdSearch_Click(eventSender, eventArgs)
    End Sub

    Private Sub cmdDismiss_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub flx1_AfterRowColChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs)
        ' These states leave the detail fields as they are.
        If _status = 21 Or _status = 31 Or _status = 70 Or _status = 40 Then Exit Sub
        ' With no usable row, the ID is reset to 0 so commands that check it for 0 or less stop
        ' early.
        If (flx1.DataSource Is Nothing OrElse eventArgs.NewRange.TopRow = -1 Or (flx1.Rows.Count - flx1.Rows.Fixed) <= 0) Or IsEmptyCell(flx1, eventArgs.NewRange.TopRow, flx1.Col) Then
            fOBJ.ID_LICHNGHI = 0
            Exit Sub
        End If
        ' Moving between columns of the same row does not reload the fields.
        If eventArgs.OldRange.TopRow = eventArgs.NewRange.TopRow Then Exit Sub

        fOBJ.ID_LICHNGHI = CLng(Nz(flx1(flx1.Row, ""), 0))
        txtTenNhanVien.Text = flx1(flx1.Row, "").ToString()
        txtTenBoPhan.Text = flx1(flx1.Row, "").ToString()
        cboNhanVien.Value = flx1(flx1.Row, "")
        cboLoaiNghi.Value = flx1(flx1.Row, "")
        txtGhiChu.Text = CStr(Nz(flx1(flx1.Row, ""), ""))

        If flx1(flx1.Row, "") = True Then
            chkNghiSang.Checked = True
        Else
            chkNghiSang.Checked = False
        End If
        If flx1(flx1.Row, "") = True Then
            chkNghiChieu.Checked = True
        Else
            chkNghiChieu.Checked = False
        End If
        If flx1(flx1.Row, "") = True Then
            chkCoPhep.Checked = True
        Else
            chkCoPhep.Checked = False
        End If
        If flx1(flx1.Row, "") = True Then
            chkCoLuong.Checked = True
        Else
            chkCoLuong.Checked = False
        End If
        If flx1(flx1.Row, "") = True Then
            chkDaDuyet.Checked = True
        Else
            chkDaDuyet.Checked = False
        End If

        ' Comma-separated integers: four parts become days, hours, minutes and seconds, so
        ' "1,2,30,0" gives 1 day 02:30:00; three parts become hours, minutes and seconds, so
        ' "8,30,0" gives 08:30:00. Empty text or fewer than three parts falls back to Now.
        Dim values As String = flx1(flx1.Row, "").ToString()
        Dim arr As String()
        If values <> "" Then
            arr = values.Split(","c)
            If arr.Length >= 4 Then
                dteThoiGian.Value = New TimeSpan(CInt(arr(0)), CInt(arr(1)), CInt(arr(2)), CInt(arr(3)))
            ElseIf arr.Length >= 3 Then
                dteThoiGian.Value = New TimeSpan(CInt(arr(0)), CInt(arr(1)), CInt(arr(2)))
            Else
                dteThoiGian.Value = Now
            End If
        Else
            dteThoiGian.Value = Now
        End If

    End Sub


End Class
