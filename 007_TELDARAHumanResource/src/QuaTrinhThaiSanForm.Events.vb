' Handles the form's events: loading the unit list, reacting to unit, tree and list selections,
' and switching between view and edit states for the person in m_ID_DT. The m_bDaLoad flag stays
' false while LoadDonVi runs at load, so the selection handlers skip their reloads until the form
' is ready. Selecting a row in c1gDanhSach loads that person's records through
' LoadQuaTrinhThaiSan. Delete, Edit and Cancel act on m_ID_DT and the tables m_dtThaiSan and
' m_dtChiTiet, then reload or reset the buttons. KiemTraDuLieu checks each non-deleted row of
' m_dtThaiSan and reports the row numbers that fail.
Imports TELDARA.CoreSystem
Imports TELDARA.ExcelHelper
Imports TELDARA.CoreLib
Imports TELDARA.ExtensionAttribute

Imports TELDARA.Dictionary
Imports TELDARA.HumanResource.BusinessFacade
Partial Public Class QuaTrinhThaiSanForm
    Inherits CoreLib.FormBase16

    ''' <summary>
    ''' Business object used here only to delete every record of m_ID_DT in one call.
    ''' </summary>
    Private m_QtrThaiSan As New bit2QtrThaiSan
    Private m_dtThaiSan As DataTable
    Private m_dtChiTiet As DataTable
    ''' <summary>
    ''' Read by the unit and list selection handlers; they do nothing while it is False.
    ''' </summary>
    Private m_bDaLoad As Boolean

    ''' <summary>
    ''' Returns True only when every non-deleted row has ID_LOAI_NGHI_THAISAN, PHAN_TRAM and
    ''' SO_NGAY_NGHI present and above zero. Otherwise it shows one message listing the failing row
    ''' numbers and returns False. A row that fails several columns has its number added once per
    ''' failing column. An empty table passes.
    ''' </summary>
    Private Function KiemTraDuLieu() As Boolean
        Dim bKetQua As Boolean
        Dim sLoi As String
        Dim soDongXoa As Short
        Dim soDong, j As Integer
        Dim sLoiDong As String

        sLoi = ""
        ' The validation loop below counts the rows marked Deleted as it goes, so each row number in
        ' the error list is shifted only by the deleted rows above it.
        soDongXoa = 0
        soDong = m_dtThaiSan.Rows.Count - 1
        For j = 0 To soDong
            If m_dtThaiSan.Rows(j).RowState <> DataRowState.Deleted Then
                sLoiDong = ""

                ' The empty check comes first, so CDbl below only sees non-empty values. A
                ' non-numeric value makes CDbl throw instead of being listed.
                If String.IsNullOrEmpty(CostConverter.ToString(m_dtThaiSan.Rows(j)("ID_LOAI_NGHI_THAISAN"))) Then
                    If j = 0 Then
                        sLoiDong = sLoiDong & "" & CStr(j + 1) & ""
                    Else
                        ' The reported number is the row position minus every deleted row above it. For
                        ' example, index 5 with 2 deleted rows above it is reported as row 4 (5 + 1 - 2).
                        ' The first row is always reported as 1.
                        sLoiDong = sLoiDong & "" & CStr(j + 1 - soDongXoa) & ""
                    End If
                ElseIf CDbl(m_dtThaiSan.Rows(j)("ID_LOAI_NGHI_THAISAN")) <= 0 Then
                    If j = 0 Then
                        sLoiDong = sLoiDong & "" & CStr(j + 1) & ""
                    Else
                        sLoiDong = sLoiDong & "" & CStr(j + 1 - soDongXoa) & ""
                    End If
                End If

                If String.IsNullOrEmpty(CostConverter.ToString(m_dtThaiSan.Rows(j)("PHAN_TRAM"))) Then
                    If j = 0 Then
                        sLoiDong = sLoiDong & "" & CStr(j + 1) & ""
                    Else
                        sLoiDong = sLoiDong & "" & CStr(j + 1 - soDongXoa) & ""
                    End If
                ElseIf CDbl(m_dtThaiSan.Rows(j)("PHAN_TRAM")) <= 0 Then
                    If j = 0 Then
                        sLoiDong = sLoiDong & "" & CStr(j + 1) & ""
                    Else
                        sLoiDong = sLoiDong & "" & CStr(j + 1 - soDongXoa) & ""
                    End If
                End If

                If String.IsNullOrEmpty(CostConverter.ToString(m_dtThaiSan.Rows(j)("SO_NGAY_NGHI"))) Then
                    If j = 0 Then
                        sLoiDong = sLoiDong & "" & CStr(j + 1) & ""
                    Else
                        sLoiDong = sLoiDong & "" & CStr(j + 1 - soDongXoa) & ""
                    End If
                ElseIf CDbl(m_dtThaiSan.Rows(j)("SO_NGAY_NGHI")) <= 0 Then
                    If j = 0 Then
                        sLoiDong = sLoiDong & "" & CStr(j + 1) & ""
                    Else
                        sLoiDong = sLoiDong & "" & CStr(j + 1 - soDongXoa) & ""
                    End If
                End If

                If sLoiDong <> "" Then
                    sLoi = sLoi & sLoiDong
                End If
            Else
                ' Reading the current values of a Deleted DataRow throws, so such rows are only
                ' counted here.
                soDongXoa = CShort(soDongXoa + 1)
            End If
        Next

        If sLoi = "" Then
            bKetQua = True
        Else
            MessageBoxEx.Show("" & sLoi, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            bKetQua = False
        End If
        Return bKetQua
    End Function

    Private Sub QuaTrinhThaiSanForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        grdLuoi.SetGridStyle()
        c1gDanhSach.SetGridStyle()
        ' Cleared around LoadDonVi so that SelectedValueChanged, which filling the unit box can
        ' raise, is ignored.
        m_bDaLoad = False
        LoadDonVi()
        m_bDaLoad = True
    End Sub

    Private Sub cboDonVi_SelectedValueChanged(sender As Object, e As EventArgs) Handles obbDonVi.SelectedValueChanged
        If m_bDaLoad Then
            ' When the unit may not change, the previous text kept in the combo's Tag is put back,
            ' and the method returns before LoadBoPhan.
            If Not CoTheDoiDonVi() Then
                MessageBoxEx.Show("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                obbDonVi.Text = CostConverter.ToString(obbDonVi.Tag)
                Return
            End If
            ' The department list is reloaded only outside the Insert and Edit states.
            If Not (_state = FormState.Insert Or _state = FormState.Edit) Then
                LoadBoPhan()
            End If
        End If
    End Sub

    Private Sub btnDanhSach_Click(sender As Object, e As EventArgs)
        ' Shows the list form only if it has been created; otherwise the click does nothing.
        If m_frmDanhSach IsNot Nothing Then
            m_frmDanhSach.Show()
        End If
    End Sub

    Private Sub btnDong_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub tvDSHDLD_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeDataEntry.AfterSelect
        c1gDanhSach_Load()
    End Sub

    Private Sub c1gDanhSach_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1gDanhSach.AfterSelChange
        ' Skipped during form load, so LoadQuaTrinhThaiSan runs only for selections the user makes
        ' afterwards.
        If m_bDaLoad Then
            LoadQuaTrinhThaiSan()
        End If
    End Sub

    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles tbtXoa.Click
        ' A value of 0 means no person is selected, so nothing is deleted.
        If m_ID_DT = 0 Then
            MessageBoxEx.Show("Bạn chưa chọn người lao động", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        If MessageBoxEx.Show("" & lblNV.Text & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
            ' The grid is reloaded after this whether or not the user confirmed.
            m_QtrThaiSan.Delete_AllQTNP(m_ID_DT)
        End If
        LoadQuaTrinhThaiSan()
    End Sub

    Private Sub btnSua_Click(sender As Object, e As EventArgs) Handles tbtSua.Click
        ' The Thai_San check runs only for a selected person. With m_ID_DT at 0 the form still
        ' enters Edit.
        If m_ID_DT > 0 Then
            If Not bit2QTrHDLD.Thai_San(m_ID_DT) Then
                MessageBoxEx.Show("Người lao động này chưa có thông tin theo dõi lao động", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
        End If
        _state = FormState.Edit
        SetButtonsState(_state)
    End Sub

    Private Sub btnBoQua_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' RejectChanges returns both tables to their last accepted state, undoing added, edited
        ' and deleted rows before the reload.
        If m_dtThaiSan IsNot Nothing Then
            m_dtThaiSan.RejectChanges()
        End If
        If m_dtChiTiet IsNot Nothing Then
            m_dtChiTiet.RejectChanges()
        End If
        _state = FormState.View
        LoadQuaTrinhThaiSan()
        SetButtonsState(_state)
    End Sub

    Private Sub FPGrid3_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            ' F8 or Delete removes the current row only while the grid allows editing.
            If grdLuoi.AllowEditing And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                ' A row whose key cell is empty is removed without asking. Otherwise the user must
                ' confirm, and a No answer leaves the row and reselects the current cell.
                If String.IsNullOrEmpty(CostConverter.ToString(grdLuoi.GetData(grdLuoi.Row, ""))) OrElse grdLuoi.GetData(grdLuoi.Row, "") Is Nothing Then
                    grdLuoi.RemoveItem(grdLuoi.Row)
                ElseIf MessageBoxEx.Show("" & lblNV.Text & "" & obbDonVi.SelectedItem("") & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then
                    grdLuoi.Select(grdLuoi.Row, grdLuoi.Col)
                Else
                    grdLuoi.RemoveItem(grdLuoi.Row)
                End If
            End If
        Catch ex As Exception
            ' Exceptions are only logged, so a failed removal gives the user no message.
            My.Application.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same removal rules as FPGrid3_KeyDown, but this handler is wired to grdLuoi.KeyDown, and its
    ''' prompt also includes two cells of the row.
    ''' </summary>
    Private Sub Grid3_KeyDown(sender As Object, e As KeyEventArgs) Handles grdLuoi.KeyDown
        Try
            If grdLuoi.AllowEditing And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                If String.IsNullOrEmpty(CostConverter.ToString(grdLuoi.GetData(grdLuoi.Row, ""))) OrElse grdLuoi.GetData(grdLuoi.Row, "") Is Nothing Then
                    grdLuoi.RemoveItem(grdLuoi.Row)
                ElseIf MessageBoxEx.Show("" & grdLuoi.GetData(grdLuoi.Row, "") & "" & grdLuoi.GetData(grdLuoi.Row, "") & "" & lblNV.Text & "" & "" & obbDonVi.SelectedItem("") & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then
                    grdLuoi.Select(grdLuoi.Row, grdLuoi.Col)
                Else
                    grdLuoi.RemoveItem(grdLuoi.Row)
                End If
            End If
        Catch ex As Exception
            My.Application.Log.WriteException(ex)
        End Try
    End Sub
End Class
