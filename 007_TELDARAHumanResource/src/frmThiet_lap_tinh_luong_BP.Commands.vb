' Handles the commands of a form that edits eighteen salary formulas per record, keyed by an id
' plus the year and month of the current pay period in modGlobal.KyLuong. Each command handler
' builds a fresh bit2CongThucLuongBP in the shared data field and calls Exist before it loads,
' saves or deletes. loadData copies stored formulas into txtCongThuc1 to txtCongThuc18. The fields
' idCheDoCu, idCheDoMoi and arrchedo, set elsewhere in the class, decide which records a save
' updates, rejects or removes, and enableb(False) follows every save outcome and the cancel.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports TELDARA.Dictionary
Imports DTP = TELDARA.CoreLib.NVDataCollection.DataTypeCollection
Imports TELDARA.ExcelHelper

Partial Public Class frmThiet_lap_tinh_luong_BP
    Inherits FormBase16
#Region " Class data "
    ''' <summary>
    ''' Replaced by a new instance at the start of loadData, btnUpdate_Click and btnDel_Click, so no
    ''' loaded state carries over between commands.
    ''' </summary>
    Private data As bit2CongThucLuongBP
    ''' <summary>
    ''' Id that cancel reloads, that the save's Update-or-Insert choice checks, and that delete
    ''' removes.
    ''' </summary>
    Private idCheDoCu As Integer
    ''' <summary>
    ''' Id checked on save: if a record already exists under it for the period, the save is refused
    ''' and its tree node is selected.
    ''' </summary>
    Private idCheDoMoi As Integer
    ''' <summary>
    ''' Ids held as text: on save each one is converted with CInt, so every entry must be numeric
    ''' text.
    ''' </summary>
    Private arrchedo As String()
#End Region
#Region " Class property "

#End Region
#Region " Class event "
#End Region
#Region " Class function & procedure "
    ''' <summary>
    ''' Fills the formula boxes only when a record exists for id, nam and thang; otherwise the boxes
    ''' keep their previous text and only the status label changes.
    ''' </summary>
    Private Sub loadData(ByVal id As Integer, ByVal nam As Integer, ByVal thang As Integer)
        data = New bit2CongThucLuongBP()
        With data
            If .Exist(id, nam, thang) Then
                .Load(id, nam, thang)
                txtCongThuc1.Text = .sCongThuc1.ToString()
                txtCongThuc2.Text = .sCongThuc2.ToString()
                txtCongThuc3.Text = .sCongThuc3.ToString()
                txtCongThuc4.Text = .sCongThuc4.ToString()
                txtCongThuc5.Text = .sCongThuc5.ToString()
                txtCongThuc6.Text = .sCongThuc6.ToString()
                txtCongThuc7.Text = .sCongThuc7.ToString()
                txtCongThuc8.Text = .sCongThuc8.ToString()
                txtCongThuc9.Text = .sCongThuc9.ToString()
                txtCongThuc10.Text = .sCongThuc10.ToString()
                txtCongThuc11.Text = .sCongThuc11.ToString()
                txtCongThuc12.Text = .sCongThuc12.ToString()
                txtCongThuc13.Text = .sCongThuc13.ToString()
                txtCongThuc14.Text = .sCongThuc14.ToString()
                txtCongThuc15.Text = .sCongThuc15.ToString()
                txtCongThuc16.Text = .sCongThuc16.ToString()
                txtCongThuc17.Text = .sCongThuc17.ToString()
                txtCongThuc18.Text = .sCongThuc18.ToString()
                lblThongBao.Text = "Hoàn tất"
            Else
                lblThongBao.Text = "Khi load dữ liệu phát sinh lỗi "
            End If
        End With
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        data = New bit2CongThucLuongBP()
        ' A record under id 0 for the period blocks any save, and the tree selection is cleared so
        ' no item stays chosen.
        If data.Exist(0, modGlobal.KyLuong.iNam, modGlobal.KyLuong.iThang) Then
            ShowMessage("Vui lòng kéo module phụ cấp/thưởng vào tính lương", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            TreeView1.SelectedNode = Nothing
            TreeView1.Focus()
            enableb(False)
        ElseIf data.Exist(idCheDoMoi, modGlobal.KyLuong.iNam, modGlobal.KyLuong.iThang) Then
            ShowMessage("Dữ liệu đã tồn tại trước đó.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            TreeView1.Focus()
            Dim nodeFound As TreeNodeEx = Nothing
            ' SearchNode finds the node for idCheDoMoi and makes it the selection, pointing the
            ' user at the existing record.
            TreeView1.SelectedNode = TreeView1.SearchNode(idCheDoMoi, TreeView1.Nodes, nodeFound)
            enableb(False)
        Else
            ' Called before the ID check and the writes below, so whatever it puts into data is
            ' what gets saved.
            getDataFromForm()
            With data
                ' A zero ID means none is assigned yet, so one is created for the current year and
                ' month before writing.
                If .ID = 0 Then
                    .CreateID(modGlobal.KyLuong.iNam, modGlobal.KyLuong.iThang)
                End If
                ' Each listed id's record for this period is removed before the write; Exist is
                ' checked first so only present records are deleted.
                If arrchedo.Length > 0 Then
                    For i As Integer = 0 To arrchedo.Length - 1
                        If .Exist(CInt(arrchedo(i)), modGlobal.KyLuong.iNam, modGlobal.KyLuong.iThang) Then
                            .Delete(CInt(arrchedo(i)), modGlobal.KyLuong.iNam, modGlobal.KyLuong.iThang)
                        End If
                    Next
                End If
                ' Update when a record under idCheDoCu exists for the period, Insert otherwise;
                ' this check runs after the deletions above.
                If .Exist(idCheDoCu, modGlobal.KyLuong.iNam, modGlobal.KyLuong.iThang) Then
                    .Update()
                Else
                    .Insert()
                End If
                lblThongBao.Text = "Hoàn tất"
            End With
            enableb(False)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        enableb(False)
        ' Discards edits by reloading idCheDoCu's stored formulas; if none exist the boxes keep
        ' the unsaved text.
        loadData(idCheDoCu, modGlobal.KyLuong.iNam, modGlobal.KyLuong.iThang)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        data = New bit2CongThucLuongBP()
        ' Deletes only after the user answers Yes; with no record under idCheDoCu the user is told
        ' there is nothing to delete.
        If data.Exist(idCheDoCu, modGlobal.KyLuong.iNam, modGlobal.KyLuong.iThang) Then
            If ShowMessage(Constants.MSG020, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                data.Delete(idCheDoCu, modGlobal.KyLuong.iNam, modGlobal.KyLuong.iThang)
                ' Only the status label is cleared, so the formula boxes still show the deleted
                ' values.
                lblThongBao.Text = Constants.EMPTY
                grdDanhSach.Focus()
            End If
        Else
            ShowMessage("Không có dữ liệu để xóa.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End If
    End Sub

    Private Sub txtThutu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub
#End Region
End Class
