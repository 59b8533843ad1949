' Supplies the option logic for a print form: it fills the category combo with seven fixed
' entries, switches inputs among three report modes, and validates the entries before printing.
' Radio buttons for a single month, a month range and a category each enable their own inputs and
' clear and disable the others, so only the checked mode's values are set. CheckSaveData reads the
' same radio states to choose which inputs to check, then requires at least one ticked row in
' grdData.
Imports TELDARA.Controls
Imports TELDARA.Report
Imports TELDARA.InfName.Column
Imports TELDARA.InfName.Param
Imports C1.Win.C1Report
Imports TELDARA.CoreLib
Imports TELDARA.ExcelHelper
Imports TELDARA.Extensions
Partial Public Class frmPrint_Luong_BP
    Inherits TELDARA.CoreLib.FormBase16

#Region "Các hàm tạo sẵn khi gọi Forms Lương"
    ''' <summary>
    ''' Builds an in-memory table of category codes and binds it to cmbLOAI; codes are assigned as
    ''' integers but stored in string columns, so choosing "Hợp đồng" makes SelectedValue the string
    ''' "2".
    ''' </summary>
    Private Sub AddRowType()
        Dim dc As DataColumn
        Dim dr As DataRow
        Dim dt As New DataTable
        'tạo cột mã loại
        dc = New DataColumn
        dc.ColumnName = strID
        dc.DataType = System.Type.GetType("System.String")
        dc.Caption = strID
        dt.Columns.Add(dc)
        'tạo cột tên loại
        dc = New DataColumn
        dc.ColumnName = strNAME
        dc.DataType = System.Type.GetType("System.String")
        dc.Caption = strNAME
        dt.Columns.Add(dc)


        dr = dt.NewRow
        ' Code 0, labelled "Toàn bộ", is first so rdoLOAI_CheckedChanged selects it by index 0.
        dr(strID) = 0
        dr(strNAME) = "Toàn bộ"
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr(strID) = 1
        dr(strNAME) = "Công chức"
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr(strID) = 2
        dr(strNAME) = "Hợp đồng"
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr(strID) = 3
        dr(strNAME) = "Thuê ngoài"
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr(strID) = 4
        dr(strNAME) = "Khác"
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr(strID) = 5
        dr(strNAME) = "Nghỉ Dưỡng sức"
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr(strID) = 6
        dr(strNAME) = "Tạm đình chi"
        dt.Rows.Add(dr)

        With cmbLOAI
            .DataSource = dt
            .ValueMember = strID
            .DisplayMember = strNAME
            ' Leaves the combo empty until the category mode is chosen.
            .SelectedIndex = -1
        End With
    End Sub
#End Region

#Region "Các hàm tạo sẵn khi gọi Forms"
    Private Sub rdoFROMTOMONTH_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Acts only for the radio that became checked; the unchecking radio's event does nothing.
        If rdoFROMTOMONTH.Checked Then
            txtFROMMONTH.Enabled = True
            txtTOMONTH.Enabled = True
            ' Defaults to the whole year, months 01 through 12, which passes the range check in
            ' CheckSaveData.
            txtFROMMONTH.Text = "01"
            txtTOMONTH.Text = "12"
            txtMONTH.Text = ""
            cmbLOAI.Text = ""
            txtMONTH.Enabled = False
            cmbLOAI.Enabled = False
        End If
    End Sub
    Private Sub rdoLOAI_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If rdoLOAI.Checked Then
            cmbLOAI.Enabled = True
            ' Selecting the first entry gives cmbLOAI non-empty text, so the category check in
            ' CheckSaveData passes unless the user clears it; this relies on AddRowType having
            ' bound the list.
            cmbLOAI.SelectedIndex = 0
            txtMONTH.Text = ""
            txtMONTH.Enabled = False
            txtFROMMONTH.Text = ""
            txtTOMONTH.Text = ""
            txtFROMMONTH.Enabled = False
            txtTOMONTH.Enabled = False
        End If
    End Sub
    Private Sub rdoMONTH_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If rdoMONTH.Checked Then
            txtMONTH.Enabled = True
            txtMONTH.Text = "01"
            txtFROMMONTH.Enabled = False
            txtFROMMONTH.Text = ""
            txtTOMONTH.Enabled = False
            txtTOMONTH.Text = ""
            cmbLOAI.Enabled = False
            cmbLOAI.Text = ""
        End If
    End Sub
#End Region


#Region "KIỂM TRA DỮ LIỆU NHẬP"

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, warning the user and focusing the
    ''' offending control; True only when every check passes.
    ''' </summary>
    Private Function CheckSaveData() As Boolean
        Dim res As Boolean
        Dim count As Integer = 0

        If txtYEAR.Text = "" Then
            MsgPopupWarning("Xin vui lòng nhập năm.", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            txtYEAR.Focus()
            res = False
            Return res
        End If

        ' Month fields are checked only for the checked mode, because the other modes clear them
        ' to "".
        If rdoMONTH.Checked Then
            If txtMONTH.Text = "" Then
                MsgPopupWarning("Xin vui lòng nhập tháng.", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                txtMONTH.Focus()
                res = False
                Return res
            End If
        End If

        If rdoFROMTOMONTH.Checked Then
            If txtFROMMONTH.Text = "" Or txtTOMONTH.Text = "" Then
                MsgPopupWarning("Chọn Xin vui lòng chon giá trị cho Từ tháng và Đến tháng.", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                txtFROMMONTH.Focus()
                res = False
                Return res
            ElseIf txtFROMMONTH.Text <> "" And txtTOMONTH.Text <> "" Then
                ' Compares months as integers, so "05" to "03" is rejected (5 > 3) while equal
                ' months such as "04" to "04" pass.
                If CInt(txtFROMMONTH.Text) > CInt(txtTOMONTH.Text) Then
                    MsgPopupWarning("Giá trị Đến tháng phải lớn hơn từ tháng", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                    txtTOMONTH.Focus()
                    res = False
                    Return res
                End If
            End If
        End If

        If rdoLOAI.Checked Then
            If cmbLOAI.Text = "" Then
                MsgPopupWarning("Xin vui lòng chọn loại.", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                cmbLOAI.Focus()
                res = False
                Return res
            End If
        End If

        With grdData
            If .Rows.Count > 0 Then
                ' Counts ticked rows in the CHON column; an empty grid leaves count at 0 and falls
                ' into the warning below.
                For i As Integer = 0 To .Rows.Count - 1
                    If .Rows(i)("CHON") = True Then
                        count += 1
                    End If
                Next
            End If
        End With

        ' One ticked row is enough to accept the input.
        If count >= 1 Then
            res = True
        Else
            MsgPopupWarning("Xin vui lòng chọn ít nhất một bộ phận.", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            res = False
        End If

        Return res
    End Function

#End Region

End Class
