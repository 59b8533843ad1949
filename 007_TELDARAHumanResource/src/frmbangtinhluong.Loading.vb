' Code-behind for the payroll calculation form. It fills the unit, currency and formula combo
' boxes, builds the department tree for the chosen unit, binds the formula grid, and switches
' buttons between editing and browsing modes. It also totals an employee's leave days for a year
' and stores them. The chosen unit is shared through m_ID_DV, which Load_Combo sets and LoadBoPhan
' reads. Nhom_BP, daBLuong, daPhep and daTSo must be assigned before the methods that use them
' run.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class frmbangtinhluong
    Inherits FormBase16

#Region "Declare"
    Private bLoad As Boolean
    ''' <summary>
    ''' Holds the department rows from the last LoadBoPhan call; the tree is built from this table.
    ''' </summary>
    Private tbBP As DataTable
    Private tbCT As DataTable
    Private Nhom_BP As BoPhanClass
    Private daBLuong As bit2NhanSuBangLuong_v1
    Private daTSo As bit1ThamSoTinhLuong
    Private daPhep As bit2NhanSuNgayPhep
#End Region

    ''' <summary>
    ''' Returns False when the selected unit equals the global unit, unless the global permission
    ''' value is 64. In that False case it also stores the unit ID in the combo's Tag. Any other
    ''' selected unit returns True.
    ''' </summary>
    Private Function KiemTraDonVi() As Boolean
        Dim ID_DV As Integer = gID_DonVi
        Dim ID_Quyen As Integer = gID_Quyen
        Dim bKhac As Boolean = False
        Dim bKetQua As Boolean = False
        If ID_DV = cboHRM_BangTinhLuong_Viet_Detail.SelectedValue Then
            If bKhac Then
                bKetQua = True
            Else
                bKetQua = False
                cboHRM_BangTinhLuong_Viet_Detail.Tag = ID_DV
            End If
            If ID_Quyen = 64 Then
                bKetQua = True
            End If
        Else
            bKetQua = True
        End If
        Return bKetQua
    End Function

    ''' <summary>
    ''' Adds the Bit13652 column over every leave row the payroll layer returns for the employee and
    ''' year. If a year record already exists, it is overwritten with that total. Otherwise a new
    ''' record is inserted whose allowance is the base parameter plus one day for each full five
    ''' days carried over. When no payroll rows come back, nothing is written.
    ''' </summary>
    Public Sub XuLyNgayNghiPhep(ByVal ID_DT As Integer, ByVal nam As Integer, ByVal thang As Integer)
        Dim tb_PhepNam As DataTable = daBLuong.Load_CongPhep_BangLuong(ID_DT, nam)
        Dim Ngay_Phep_Thang_Nay As Integer = 0
        If tb_PhepNam.Rows.Count > 0 Then
            For i As Integer = 0 To tb_PhepNam.Rows.Count - 1
                Ngay_Phep_Thang_Nay += tb_PhepNam.Rows(i).Item("Bit13652")
            Next
            If daPhep.Exist_Nam_DoiTuong(ID_DT, nam) Then
                daPhep.Update_Nam_DoiTuong(ID_DT, Ngay_Phep_Thang_Nay, nam)
            Else
                Dim tb_PhepN As DataTable = daPhep.LoadPhep_Nam(ID_DT)
                Dim tb_Phepqua As DataTable = daTSo.Load_PHEPN(0)
                If tb_PhepN.Rows.Count > 0 Then
                    Dim Phep_N As Integer
                    ' A null or blank carried-over value counts as zero, so the integer conversion
                    ' below never sees an empty field.
                    If String.IsNullOrEmpty(tb_PhepN.Rows(0).Item("Phep_Nam_Truoc_Chuyen").ToString()) Then
                        Phep_N = 0
                    Else
                        Phep_N = tb_PhepN.Rows(0).Item("Phep_Nam_Truoc_Chuyen")
                    End If
                    Dim Phep_M As Integer
                    ' Worked example: Phep_N = 12 gives DivRem remainder 2, so (12 - 2) / 5 = 2
                    ' extra days. The subtraction leaves a multiple of five, so CInt has no
                    ' fraction to round.
                    Dim Phep_R As Integer
                    Math.DivRem(Phep_N, 5, Phep_R)
                    Phep_M = CInt((Phep_N - Phep_R) / 5)
                    ' The base allowance is the So_Ngay_Phep column of the first parameter row.
                    ' For example, 12 base days plus 2 extra days from the example above stores
                    ' 14.
                    daPhep.Insert_Nam_DoiTuong(ID_DT, nam, Ngay_Phep_Thang_Nay, tb_Phepqua.Rows(0).Item("So_Ngay_Phep") + Phep_M)
                Else
                    gridPhep.Tag = gridPhep.Text & ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Status 21 or 31 is treated as editing: only Save and Cancel stay active. The tree and unit
    ''' combo are locked so the selection cannot change while a record is open. Any other status
    ''' restores browsing controls.
    ''' </summary>
    Private Sub SetTrangThai(ByVal iTrangThai As Integer)
        SetFormStatus(iTrangThai)
        If FormStatus = 21 Or FormStatus = 31 Then
            SetEnableControl(False, btnThem, btnSua, btnXoa)
            SetEnableControl(True, btnLuu, btnHuy)
            trvHRM_BangTinhLuong_Viet_Types.Enabled = False
            cboHRM_BangTinhLuong_Viet_Detail.Enabled = False
        Else
            gridLuong.Refresh()
            SetEnableControl(True, btnThem, btnSua, btnXoa)
            SetEnableControl(False, btnLuu, btnHuy)
            trvHRM_BangTinhLuong_Viet_Types.Enabled = True
            cboHRM_BangTinhLuong_Viet_Detail.Enabled = True
        End If
    End Sub

    Private Sub hidetoolbar()
    End Sub

    Private Sub hidecbooption()
    End Sub

    ''' <summary>
    ''' Selects the formula linked to department m_ID_BP, using the first matching row. If no
    ''' formula is linked, the combo is cleared.
    ''' </summary>
    Private Sub LoadCongThuc_BoPhan()
        Dim tb As DataTable = New clsLST_CongThucLuong_BoPhan().LoadTable(m_ID_BP)
        If tb.Rows.Count <> 0 Then
            cboCongThuc.SelectedValue = tb.Rows(0).Item("ID_CongThuc").ToString()
        Else
            cboCongThuc.SelectedIndex = -1
            cboCongThuc.SelectedIndex = -1
        End If
    End Sub

#Region "Nghiep vu"
    Public Function ValidInput() As Boolean
        Dim i As Integer = 0
        Dim iLoi As Integer = 0
        Dim sMess As String = ""
        If iLoi > 0 Then
            If sMess <> "" Then
                MessageBoxEx.Show("Dữ liệu chưa hợp lệ: " & sMess, MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            ValidInput = False
            Exit Function
        End If
        If i > 0 Then
            ValidInput = True
        Else
            MessageBoxEx.Show("Khong co nhan vien nao", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            ValidInput = False
        End If
    End Function

#End Region

#Region "Load Nghiep vu"
    Public Sub Load_Combo()
        ' bLoad is cleared at the start of loading.
        bLoad = False

        cboHRM_BangTinhLuong_Viet_Detail.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        cboHRM_BangTinhLuong_Viet_Detail.ColumnNames = New String() {"Mã đơn vị", "Tên đơn vị"}
        cboHRM_BangTinhLuong_Viet_Detail.DisplayMember = "Ten_Don_Vi"
        cboHRM_BangTinhLuong_Viet_Detail.ValueMember = "ID_DV"
        cboHRM_BangTinhLuong_Viet_Detail.DataSource = New DonViClass().LoadTable()
        ' If nothing is selected yet, the first unit is picked. This lets m_ID_DV get a value
        ' whenever the unit table has rows.
        If cboHRM_BangTinhLuong_Viet_Detail.Items.Count > 0 Then
            If cboHRM_BangTinhLuong_Viet_Detail.SelectedIndex = -1 Then
                cboHRM_BangTinhLuong_Viet_Detail.SelectedIndex = 0
            End If
        End If
        If cboHRM_BangTinhLuong_Viet_Detail.SelectedIndex <> -1 Then
            m_ID_DV = cboHRM_BangTinhLuong_Viet_Detail.SelectedValue
        End If

        cboTienTe.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        cboTienTe.ColumnNames = New String() {"Mã tiền tệ", "Tên tiền tệ"}
        cboTienTe.DisplayMember = "Ten_Tien_Te"
        cboTienTe.ValueMember = "ID_TT"
        cboTienTe.DataSource = New TienTeClass().LoadTable()
        If cboTienTe.Items.Count > 0 Then
            ' Sets the currency by its display text, so VND is selected only if a row shows
            ' exactly that name.
            cboTienTe.Text = "VND"
        End If
        If cboTienTe.SelectedIndex <> -1 Then
            Dim ID_TT As Integer = cboTienTe.SelectedValue
        End If

        cboCongThuc.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        cboCongThuc.ColumnNames = New String() {"Mã công thức", "Tên công thức"}
        cboCongThuc.DisplayMember = "Ten_Cong_Thuc"
        cboCongThuc.ValueMember = "ID_CT"
        cboCongThuc.DataSource = New clsHRM_CongThuc_TinhLuong_Main().LoadTable()
        If cboCongThuc.Items.Count > 0 Then
            cboCongThuc.SelectedIndex = 0
        Else
            cboCongThuc.SelectedIndex = -1
            cboCongThuc.SelectedIndex = -1
        End If
    End Sub
#End Region


#Region "sourece"
    Public Sub LoadBoPhan()
        ' Re-reads the unit from the combo so the tree matches the current selection. If nothing
        ' is selected, the previous m_ID_DV is kept.
        If Me.cboHRM_BangTinhLuong_Viet_Detail.SelectedIndex <> -1 Then
            m_ID_DV = Me.cboHRM_BangTinhLuong_Viet_Detail.SelectedValue
        End If

        tbBP = Nhom_BP.Load_BoPhan_DonVi(m_ID_DV)

        ' Clearing first stops a reload from adding a second copy of every department node.
        trvHRM_BangTinhLuong_Viet_Types.Nodes.Clear()

        ' Nodes are nested by matching Bit1Ma_Cha to a parent's Bit1Ma, and captions come from the
        ' Vietnamese name column.
        trvHRM_BangTinhLuong_Viet_Types.AddTreeNode(tbBP, "Bit1Ma", "Bit1Ten_Tieng_Viet", "Bit1Ma_Cha", Nothing)

        If trvHRM_BangTinhLuong_Viet_Types.Nodes.Count > 0 Then
            trvHRM_BangTinhLuong_Viet_Types.ExpandAll()
        End If
    End Sub

    ''' <summary>
    ''' Reloads every salary formula into tbCT, binds it to the grid, then sizes the columns to fit
    ''' all cell contents.
    ''' </summary>
    Public Sub Load_CT()
        tbCT = New bit1CongThucTinhLuong().LoadTable()

        gridCT.DataSource = Me.tbCT
        gridCT.AutoSizeCols(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
    End Sub
#End Region

End Class
