''' <summary>
''' What QuaTrinhThangGiamCapForm's pieces call and no piece writes: the mode (read as Mode and
''' FunctionMode), the unit/department/staff/history loading (written from the other history forms
''' for the piece that stays out: hidden strings), the user's unit and rights, messages, saving the
''' history rows, and the export button.
''' </summary>
Partial Public Class QuaTrinhThangGiamCapForm
    Friend WithEvents cmdExport As New System.Windows.Forms.ToolStripButton With {.Text = "Xuất Excel"}

    ''' <summary>A list of choices refreshed when an item is ticked (none on this layout).</summary>
    Private c1List As Control

    Private Enum eFunction
        eNone = 0
        eThangChuc_InsertNew = 21
        eThangChuc_UpdateNew = 31
    End Enum

    ''' <summary>21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property Mode As Integer

    Private Property FunctionMode As eFunction
        Get
            Return CType(Mode, eFunction)
        End Get
        Set(ByVal value As eFunction)
            Mode = value
        End Set
    End Property

    Private Sub SetMode(ByVal value As Integer)
        Mode = value
    End Sub

    Private Sub SetControlState(ByVal value As Integer)
        ToggleButton(value)
    End Sub

    Private NotInheritable Class AdminCommon
        ''' <summary>The department the signed-in user manages (the one the form opens on).</summary>
        Public Shared ReadOnly Property GetSysUserManagedLevel As Integer
            Get
                Return GetDefaultID_BP()
            End Get
        End Property
    End Class

    ''' <summary>The program's messages by their keys, from the language file.</summary>
    Private NotInheritable Class SMSG
        Public Shared ReadOnly Property SMSG_00001 As String
            Get
                Return LocaleHelper.GetLocalized("SMSG_00001", "")
            End Get
        End Property
        Public Shared ReadOnly Property SMSG_00006 As String
            Get
                Return LocaleHelper.GetLocalized("SMSG_00006", "")
            End Get
        End Property
        Public Shared ReadOnly Property SMSG_00026 As String
            Get
                Return LocaleHelper.GetLocalized("SMSG_00026", "")
            End Get
        End Property
        Public Shared ReadOnly Property SMSG_00063 As String
            Get
                Return LocaleHelper.GetLocalized("SMSG_00063", "")
            End Get
        End Property
        Public Shared ReadOnly Property SMSG_00067 As String
            Get
                Return LocaleHelper.GetLocalized("SMSG_00067", "")
            End Get
        End Property
    End Class

    Private NotInheritable Class MessageBox2
        Public Shared Function Show(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
            Return MessageBoxEx.Show(text, buttons, icon, align, caption, defaultButton)
        End Function

        Public Shared Sub Warning(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
            Fx.Alert(text, seconds, icon, align)
        End Sub
    End Class

    ''' <summary>Texts of the user's language (Dictionary.GetText(keys, default)).</summary>
    Private ReadOnly Property Language As LanguageTexts
        Get
            Return New LanguageTexts
        End Get
    End Property

    Private NotInheritable Class LanguageTexts
        Public ReadOnly Property Dictionary As LanguageTexts
            Get
                Return Me
            End Get
        End Property

        Public Function GetText(ByVal keys As Object(), ByVal defaultText As Object) As String
            Return LocaleHelper.GetLocalized(String.Join(".", Array.ConvertAll(keys, Function(k) CStr(k))), CStrSafe(defaultText))
        End Function
    End Class

    ''' <summary>Writes the changed salary-grade rows to their table (key ID_QTTGL); returns the rows written.</summary>
    Private NotInheritable Class DataProvider
        Public Shared Function UpdateTable(ByVal name As String, ByVal table As DataTable, ByVal parameters As Object) As Integer
            Return Db.SaveTable(table, "QD_TANGLUONG", "ID_QTTGL")
        End Function
    End Class

    Private Function Msg(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
        Return MessageBoxEx.Show(text, buttons, icon, align, caption, defaultButton)
    End Function

    Private Sub InitButtons(ByVal frm As Form, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByVal b4 As Object, ByVal b5 As Object, ByVal b6 As Object, ByVal b7 As Object, ByVal b8 As Object, ByVal b9 As Object)
        SetPermission(frm, b1, b2, b3, b4, b5, b6, b7, b8, b9)
    End Sub

    ''' <summary>
    ''' True whenever the selected unit differs from the login unit. For the login's own unit it
    ''' records that unit in the combo's Tag and returns True only for an administrator (64).
    ''' </summary>
    Private Function CanChangeFilter() As Boolean
        If Not (SessionHelper.ID_DV = CIntDef(cboDonVi.SelectedValue, 0)) Then Return True
        cboDonVi.Tag = SessionHelper.ID_DV
        Return GetQuyenNguoiDung() = 64
    End Function

    ''' <summary>The units; the one the form was opened on is picked, then its departments are loaded.</summary>
    Public Sub LoadDonVi()
        m_bLoading = False
        cboDonVi.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        cboDonVi.DisplayMember = "TEN_DV"
        cboDonVi.ValueMember = "ID_DV"
        cboDonVi.DataSource = New TELDARA.Dictionary.DonViClass().LoadTable()
        If cboDonVi.Items.Count > 0 Then
            If m_ID_DV <> 0 Then cboDonVi.SelectedValue = m_ID_DV
            If cboDonVi.SelectedIndex = -1 Then cboDonVi.SelectedIndex = 0
        End If
        m_bLoading = True
        LoadBoPhan()
    End Sub

    ''' <summary>The departments of the picked unit; the last department is picked again.</summary>
    Public Sub LoadBoPhan()
        m_ID_DV = If(cboDonVi.SelectedIndex = -1, 0, CIntDef(cboDonVi.SelectedValue, 0))
        m_dtList = m_BoPhan.LoadTableByDonVi(m_ID_DV)
        tvwDonVi.Nodes.Clear()
        tvwDonVi.AddTreeNode(m_dtList, "TEN_BP", "ID_BP", "ID_BP_ME")
        If m_ID_BP <> 0 Then
            Dim node As Object = tvwDonVi.SearchNode(m_ID_BP, tvwDonVi.Nodes)
            If node IsNot Nothing Then tvwDonVi.SelectedNode = CType(node, TreeNode)
        End If
        tvwDonVi.ExpandAll()
        c1gDanhSach_Load()
    End Sub

    ''' <summary>The staff of the picked department; the last person is picked again.</summary>
    Public Sub c1gDanhSach_Load()
        ' Each department node carries its row (RowInfo).
        Dim bp As DataRow = If(tvwDonVi.SelectedNode Is Nothing, Nothing, TryCast(tvwDonVi.SelectedNode, TELDARA.Controls.TreeNodeEx)?.RowInfo)
        If bp IsNot Nothing AndAlso bp.Table.Columns.Contains("ID_BP") Then m_ID_BP = CIntDef(bp("ID_BP"), m_ID_BP)
        m_dtData = m_ThongTinNhanSu.LoadDanhSach(m_ID_DV, m_ID_BP)
        grdNhanVien.DataSource = m_dtData
        grdNhanVien.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        If m_ID_DT <> 0 AndAlso grdNhanVien.Cols.Contains("ID_DT") Then
            Dim row As Integer = grdNhanVien.FindRow(m_ID_DT, grdNhanVien.Rows.Fixed, grdNhanVien.Cols("ID_DT").Index, False)
            If row >= 0 Then grdNhanVien.Select(row, grdNhanVien.Cols.Fixed)
        End If
        LoadQuaTrinh()
    End Sub

    Private Sub grdNhanVien_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdNhanVien.AfterRowColChange
        If e.OldRange.TopRow <> e.NewRange.TopRow Then LoadQuaTrinh()
    End Sub

    ''' <summary>The salary-grade history of the person under the staff list's cursor.</summary>
    Private Sub LoadQuaTrinh()
        m_ID_DT = 0
        lblNhanVien.Text = ""
        If grdNhanVien.Row >= grdNhanVien.Rows.Fixed AndAlso grdNhanVien.Cols.Contains("ID_DT") Then
            m_ID_DT = CIntDef(grdNhanVien(grdNhanVien.Row, "ID_DT"), 0)
            If grdNhanVien.Cols.Contains("HO_TEN") Then lblNhanVien.Text = CStrSafe(grdNhanVien(grdNhanVien.Row, "HO_TEN"))
        End If
        dtQuaTrinh = HRM_QTrThangCap.LoadID_DT(m_ID_DT)
        m_DataTable = dtQuaTrinh
        grdQuaTrinh.DataSource = dtQuaTrinh
        grdQuaTrinh.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        SetEnabled(m_ID_DT <> 0, btnAddNew)
        SetEnabled(dtQuaTrinh.Rows.Count > 0, btnEdit, btnDelete)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        Me.FunctionMode = eFunction.eThangChuc_UpdateNew
        Me.SetControlState(Me.FunctionMode)
    End Sub
End Class

''' <summary>The salary-grade record under the other names QuaTrinhThangGiamCapForm sets (NgayHieuLuc and SoQuyetDinh are HoSoForm's, in bit2QTrTangGiamLuong.HoSoForm.vb).</summary>
Partial Public Class bit2QTrTangGiamLuong
    Public Property ID_DoiTuong As Integer
        Get
            Return ID_DT
        End Get
        Set(ByVal value As Integer)
            ID_DT = value
        End Set
    End Property

    Public Property HeSoLuong As Decimal
        Get
            Return HE_SO_LUONG
        End Get
        Set(ByVal value As Decimal)
            HE_SO_LUONG = value
        End Set
    End Property

    Public Property GhiChu As String
        Get
            Return GHI_CHU
        End Get
        Set(ByVal value As String)
            GHI_CHU = value
        End Set
    End Property

    ''' <summary>The decision's content (no column holds it).</summary>
    Public Property NoiDung As String
End Class

''' <summary>Init: loads the employee's labour contract (Load_HDLD), as the salary-grade form calls it.</summary>
Partial Public Class bit2QTrHDLD
    Public Sub Init(ByVal ID_DT As Integer)
        Load_HDLD(ID_DT)
    End Sub
End Class
