' Validation and setup for a form that edits a table of insurance-record rows. SetComboBox fills
' the unit picker. KiemTraDuLieuBatBuoc checks the header controls one at a time and stops at the
' first empty one. TestUpdate then walks every non-deleted row of m_dtSourCeBHXH and gathers one
' message per failing row into a single dialog. Both checks return True when nothing failed. The
' remaining members store grid selection positions and expose a save flag through properties.
Imports TELDARA.Common
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Report.Common
Imports C1.C1Excel
Imports TELDARA.ExcelHelper.ExcelSupport
Imports C1.Win.C1FlexGrid
Imports TELDARA.ExcelHelper
Partial Public Class QuaTrinhBHXHForm
    Inherits FormBase16
#Region "Khai bao bien"
    ''' <summary>
    ''' Row data checked by TestUpdate. Its rows keep their RowState, so deleted rows stay in the
    ''' collection until changes are accepted.
    ''' </summary>
    Dim m_dtSourCeBHXH As DataTable
    ''' <summary>
    ''' The four selection fields are only read and written through the matching public properties
    ''' below.
    ''' </summary>
    Dim m_Before_Sel_Col As Integer
    Dim m_After_Sel_Col As Integer
    Dim m_Before_Sel_Row As Integer
    Dim m_After_Sel_Row As Integer
    ''' <summary>
    ''' Exposed read-only as DieuKien, so outside code can read this flag but cannot change it.
    ''' </summary>
    Dim m_bolUserClickSave As Boolean
#End Region

    ''' <summary>
    ''' Shows both the Ma_DonVi and Ten_DonVi columns in the drop-down, displays Ten_DonVi in the
    ''' box, and makes SelectedValue the chosen row's ID_Company. KiemTraDuLieuBatBuoc tests that
    ''' value for Nothing.
    ''' </summary>
    Private Sub SetComboBox()
        Dim dtCombo As DataTable
        dtCombo = ComboDanhMuc("DM_DonVi", False)
        cboDonVi.SetDataSourceType(BitsComboBox.enmDataSourceType.Datasource)
        cboDonVi.AddColumnNameForComboBox(New String() {"Ma_DonVi", "Ten_DonVi"})
        cboDonVi.ValueMember = "ID_Company"
        cboDonVi.DisplayMember = "Ten_DonVi"
        SetDataSourceForCombo(cboDonVi, dtCombo)
    End Sub

#Region "Xu ly nut Save"
    ''' <summary>
    ''' Stops at the first empty required field in the order below, marks it, shows its message and
    ''' moves focus there. Returns True only when every field is filled.
    ''' </summary>
    Private Function KiemTraDuLieuBatBuoc() As Boolean
        Dim bolResult As Boolean
        Dim intState As Integer
        Dim strMsg As String

        strMsg = ""
        intState = 0
        ' Clears the marks left by an earlier run before any new one is set, so at most one
        ' control is marked afterwards.
        ErrorProvider1.Clear()
        ResetErrorProvider(ErrorProvider1, True)

        If Trim(txtInsuranceBookNo.Text) = "" Then
            intState = 1
        ElseIf DateLoSo.IsEmpty Then
            intState = 2
        ElseIf Trim(cboFBookNo.Text) = "" Then
            intState = 3
        ElseIf DateGhiTang.IsEmpty Then
            intState = 4
        ElseIf DateGhiGiam.IsEmpty Then
            intState = 5
        ElseIf cboDonVi.SelectedValue Is Nothing Then
            intState = 6
        End If

        Select Case intState
            Case 1
                strMsg = "Số thẻ BHXH chưa nhập hoặc không đúng khuôn dạng. Vui lòng nhập Số thẻ BHXH để tiếp tục."
                SetErrorProvider(txtInsuranceBookNo, ErrorProvider1, "Số thẻ BHXH không thể trống.", ErrorIconAlignment.MiddleLeft)
                SetFocusControl(txtInsuranceBookNo)
            Case 2
                strMsg = "Ngày lập sổ không thể trống."
                SetErrorProvider(DateLoSo, ErrorProvider1, "Ngày lập sổ không thể trống.", ErrorIconAlignment.MiddleLeft)
                SetFocusControl(DateLoSo)
            Case 3
                strMsg = "Số sổ BHXH không thể trống."
                SetErrorProvider(cboFBookNo, ErrorProvider1, "Số sổ BHXH không thể trống.", ErrorIconAlignment.MiddleLeft)
                SetFocusControl(cboFBookNo)
            Case 4
                strMsg = "Ngày ghi tăng không thể trống."
                SetErrorProvider(DateGhiTang, ErrorProvider1, "Ngày ghi tăng không thể trống.", ErrorIconAlignment.MiddleLeft)
                SetFocusControl(DateGhiTang)
            Case 5
                strMsg = "Ngày ghi giảm không thể trống."
                SetErrorProvider(DateGhiGiam, ErrorProvider1, "Ngày ghi giảm không thể trống.", ErrorIconAlignment.MiddleLeft)
                SetFocusControl(DateGhiGiam)
            Case 6
                strMsg = "Đơn vị không hợp lệ. Vui lòng chọn đơn vị."
                SetErrorProvider(cboDonVi, ErrorProvider1, "Vui lòng chọn đơn vị.", ErrorIconAlignment.MiddleLeft)
                SetFocusControl(cboDonVi)
            ' With no missing field, strMsg stays empty and the message box below is skipped.
            Case 0
                strMsg = ""
        End Select
        If strMsg <> "" Then ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)

        If intState = 0 Then
            bolResult = True
        Else
            bolResult = False
        End If
        Return bolResult
    End Function


    ''' <summary>
    ''' Checks each live row and collects one message per failing row. An empty table makes TongDong
    ''' -1, the loop does not run, and the result is True.
    ''' </summary>
    Private Function TestUpdate() As Boolean
        Dim bolResult As Boolean
        Dim strMsg As String
        Dim intSoDongXoa As Short
        Dim TongDong As Integer
        Dim DongHienTaiTrenLuoi As Integer
        Dim strLoi As String

        strMsg = ""

        ' Row numbers in messages are the table index plus one minus the count of deleted rows
        ' before it. For example, index 4 with 2 deleted rows before it is reported as row 3.
        intSoDongXoa = 0
        TongDong = m_dtSourCeBHXH.Rows.Count - 1
        For DongHienTaiTrenLuoi = 0 To TongDong
            ' Deleted rows are skipped because reading their field values through the current
            ' version would throw. They are counted instead so that later row numbers match the
            ' visible rows.
            If m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi).RowState <> DataRowState.Deleted Then
                ' Each check below assigns strLoi rather than appending to it. A row that fails
                ' several checks is reported with the last failing one in this order: increase
                ' date, decrease date, date order, employee, unit.
                strLoi = ""
                If IsDBNull(m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi)("FDateIncrease")) Then
                    strLoi = "Dòng " & CStr(DongHienTaiTrenLuoi + 1 - intSoDongXoa) & ": Ngày ghi tăng không thể trống. "
                End If
                If IsDBNull(m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi)("FDateDecrease")) Then
                    strLoi = "Dòng " & CStr(DongHienTaiTrenLuoi + 1 - intSoDongXoa) & ": Ngày ghi giảm không thể trống. "
                End If
                ' Equal dates pass. For example, an increase date of 01/03 with a decrease date of
                ' 01/03 is accepted, while 02/03 against 01/03 is rejected.
                If Not IsDBNull(m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi)("FDateIncrease")) AndAlso Not IsDBNull(m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi)("FDateDecrease")) AndAlso CDate(m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi)("FDateIncrease")) > CDate(m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi)("FDateDecrease")) Then
                    strLoi = "Dòng " & CStr(DongHienTaiTrenLuoi + 1 - intSoDongXoa) & ": Ngày ghi tăng phải nhỏ hơn hoặc bằng ngày ghi giảm. "
                End If
                If IsDBNull(m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi)("ID_Employee")) Then
                    strLoi = "Dòng " & CStr(DongHienTaiTrenLuoi + 1 - intSoDongXoa) & ": Nhân viên không thể trống. "
                ElseIf m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi)("ID_Employee") = 0 Then
                    strLoi = "Dòng " & CStr(DongHienTaiTrenLuoi + 1 - intSoDongXoa) & ": Nhân viên không hợp lệ. "
                End If
                If IsDBNull(m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi)("ID_Company")) Then
                    strLoi = "Dòng " & CStr(DongHienTaiTrenLuoi + 1 - intSoDongXoa) & ": Đơn vị không thể trống. "
                ElseIf m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi)("ID_Company") = 0 Then
                    strLoi = "Dòng " & CStr(DongHienTaiTrenLuoi + 1 - intSoDongXoa) & ": Đơn vị không hợp lệ. "
                End If
                If strLoi <> "" Then
                    strMsg = strMsg & strLoi
                    ' A newly added row that failed any check gets ID_Insurance set from m_ID_BHXH
                    ' before the dialog is shown.
                    If m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi).RowState = DataRowState.Added Then
                        m_dtSourCeBHXH.Rows(DongHienTaiTrenLuoi)("ID_Insurance") = m_ID_BHXH
                    End If
                End If
            Else
                intSoDongXoa += 1
            End If
        Next

        ' All row messages are joined into one string, so the user sees every failing row in a
        ' single dialog.
        If strMsg <> "" Then
            ShowMessage("Lỗi: " & strMsg, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            bolResult = False
        Else
            bolResult = True
        End If
        Return bolResult
    End Function

#End Region

    Public Property Before_Sel_Col() As Integer
        Get
            Return m_Before_Sel_Col
        End Get
        Set(ByVal value As Integer)
            m_Before_Sel_Col = value
        End Set
    End Property

    Public Property After_Sel_Col() As Integer
        Get
            Return m_After_Sel_Col
        End Get
        Set(ByVal value As Integer)
            m_After_Sel_Col = value
        End Set
    End Property

    Public Property Before_Sel_Row() As Integer
        Get
            Return m_Before_Sel_Row
        End Get
        Set(ByVal value As Integer)
            m_Before_Sel_Row = value
        End Set
    End Property

    Public Property After_Sel_Row() As Integer
        Get
            Return m_After_Sel_Row
        End Get
        Set(ByVal value As Integer)
            m_After_Sel_Row = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored save flag unchanged. No setter is declared.
    ''' </summary>
    Public ReadOnly Property DieuKien() As Boolean
        Get
            Return m_bolUserClickSave
        End Get
    End Property
End Class
