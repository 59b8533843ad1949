' Loads one production slip by m_ID_PS into header controls and two detail grids, and copies the
' edited header back into the shared blPSSanXuat object. ChitietphieuSP_show reads the header and
' then loads the two detail tables. ChitietphieuSP_Get writes the controls back into the object.
' SetControlState switches the grids and buttons between an editing mode (states 21 and 31) and a
' read-only mode. ValidForm is the check to run before ChitietphieuSP_Get, because that method
' converts the combo's value without guarding it.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class frmChitietphieuSPTrungbinh
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Shared header object: ChitietphieuSP_show loads it, ChitietphieuSP_Get fills it, and
    ''' ValidForm queries it for duplicate numbers.
    ''' </summary>
    Dim blPSSanXuat As bit2PSSanXuat_Class
    Dim blPSSanXuat2DT As bit2PSSanXuat2DT_Class
    Dim blPSSanXuat2SP As bit2PSSanXuat2SP_Class
    Dim dtSP As DataTable
    Dim dtDT As DataTable
    ''' <summary>
    ''' Held False while ChitietphieuSP_show pushes values into the controls, then set True once
    ''' loading ends.
    ''' </summary>
    Dim _IsAddnew As Boolean

#Region "B.NGHIEPVU_CHITIETPS"
    Private Sub LoadBoPhan()
        cmbBoPhan.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataSource
        cmbBoPhan.ColumnNames = New String() {"MA_BOPHAN", "TEN_BOPHAN"}
        cmbBoPhan.DisplayMember = "TEN_BOPHAN"
        cmbBoPhan.ValueMember = "MA_BOPHAN"
        cmbBoPhan.DataSource = New BoPhanClass().GetAll()
    End Sub

    Public Sub Load_ChitietSP()

        Dim colDM As DataColumn
        dtSP = blPSSanXuat2SP.GetPhieusanxuatById(m_ID_PS)
        ' The column is added only when the loaded table lacks it, so a result that already has CK
        ' does not cause a duplicate-column error. Rows already in the table take the column's
        ' default value.
        If Not dtSP.Columns.Contains("CK") Then
            colDM = New DataColumn("CK", GetType(System.Boolean))
            colDM.DefaultValue = 0
            dtSP.Columns.Add(colDM)
        End If
        c1gPSCT_SP.SetDataSource(dtSP)
        c1gPSCT_SP.AutoSizeColumns(Nothing, AutoSizeModeEnum.SetColSizeFromColWidth)
        ' Formatting runs after SetDataSource because the grid columns only exist once the table
        ' is bound.
        FormatGridSP()

    End Sub
    Public Sub Load_ChitietDT()

        Dim colDM As DataColumn
        dtDT = blPSSanXuat2DT.GetPhieusanxuatById(m_ID_PS)
        If Not dtDT.Columns.Contains("CK") Then
            colDM = New DataColumn("CK", GetType(System.Boolean))
            colDM.DefaultValue = 0
            dtDT.Columns.Add(colDM)
        End If
        GridControl1.SetDataSource(dtDT)
        GridControl1.AutoSizeColumns(Nothing, AutoSizeModeEnum.SetColSizeFromColWidth)
    End Sub

    Public Sub ChitietphieuSP_show()
        _IsAddnew = False
        blPSSanXuat.Load(m_ID_PS)
        txtSoChungTu.Value = blPSSanXuat.SO_CT
        dtpNgayChungTu.Value = blPSSanXuat.NGAY_CT
        ' The combo must already be filled by LoadBoPhan for this value to select an item.
        cmbBoPhan.SelectedValue = blPSSanXuat.NHANVIEN_GIAO
        txtDienGiai.Text = blPSSanXuat.DIEN_GIAI
        Load_ChitietDT()
        Load_ChitietSP()
        _IsAddnew = True
    End Sub
    Public Sub ChitietphieuSP_Get()
        blPSSanXuat.SO_CT = CStr(txtSoChungTu.Value)
        blPSSanXuat.NGAY_CT = CDate(dtpNgayChungTu.Value)
        ' CInt fails if nothing is selected, so ValidForm, which rejects SelectedIndex -1, must
        ' pass first.
        blPSSanXuat.NHANVIEN_GIAO = CInt(cmbBoPhan.SelectedValue)
        blPSSanXuat.DIEN_GIAI = txtDienGiai.Text
        blPSSanXuat.PT_TINHLUONG = m_PT_TINHLUONG

    End Sub

#End Region
    Private Sub SetControlState(ByVal intStage As Integer)
        Me.CurrentState = intStage
        ' Only states 21 and 31 unlock both grids. Any other value locks them and restores the
        ' browse buttons.
        If Me.CurrentState = 21 Or Me.CurrentState = 31 Then
            GridControl1.AllowEditing = True
            GridControl1.Enabled = True
            ' Selecting the first non-fixed row and column puts the cursor on the first data cell.
            GridControl1.Select(GridControl1.Rows.Fixed, GridControl1.Cols.Fixed)
            c1gPSCT_SP.AllowEditing = True
            c1gPSCT_SP.Enabled = True
            c1gPSCT_SP.Select(c1gPSCT_SP.Rows.Fixed, c1gPSCT_SP.Cols.Fixed)
            txtSoChungTu.Focus()
            If intStage = 21 Then
                ' Only state 21 stamps the current date and time onto the slip.
                dtpNgayChungTu.Value = Now
            End If
            SetButtonsVisible(False, btnAddNew, btnEdit, btnDelete, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetButtonsVisible(True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            GridControl1.AllowEditing = False
            GridControl1.Enabled = False
            c1gPSCT_SP.AllowEditing = False
            c1gPSCT_SP.Enabled = False
            SetButtonsVisible(True, btnAddNew, btnEdit, btnDelete, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetButtonsVisible(False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub
#Region "Validate Data"
    Dim ERROR_MSG As String

    Public Function ValidForm() As Boolean
        Dim result As Boolean
        Dim baseObj As Object = Nothing

        ERROR_MSG = ""

        If txtSoChungTu.Text = "" Then
            SetErrorProvider(txtSoChungTu, f0ErrProvider, "Số chứng từ không được để trống!", System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
            ERROR_MSG &= "Số chứng từ không được để trống. "
            baseObj = txtSoChungTu
        ElseIf blPSSanXuat.ExistExSo_CT(CStr(txtSoChungTu.Value), m_ID_PS) Then
            SetErrorProvider(txtSoChungTu, f0ErrProvider, "Số chứng từ đã tồn tại!", System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
            ERROR_MSG &= "Số chứng từ đã tồn tại. "
            baseObj = txtSoChungTu
        End If
        ' Each check adds its own message, so the errors accumulate. For example, an empty number
        ' plus no selection shows both messages, and focus ends on cmbBoPhan, the last control to
        ' fail.
        If Me.cmbBoPhan.SelectedIndex = -1 Then
            SetErrorProvider(cmbBoPhan, f0ErrProvider, "Chưa chọn bộ phận!", System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
            ERROR_MSG &= "Chưa chọn bộ phận. "
            baseObj = cmbBoPhan
        End If

        If ERROR_MSG = "" Then
            result = True
        Else
            ShowMessageBox("Dữ liệu không hợp lệ: " & ERROR_MSG, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            ' baseObj is set by every branch that appends to ERROR_MSG, so it is never Nothing
            ' here.
            baseObj.Focus()
            result = False
        End If
        Return result
    End Function
#End Region
End Class
