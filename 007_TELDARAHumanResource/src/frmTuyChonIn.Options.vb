' Handles the print-options form: each of the four option buttons records its choice in
' m_enTUY_CHON and marks m_eTuyChonIn as chosen. It then calls nXuLyLuaChonThamSo, nHienThiTuyChon
' and nCapNhatLuaChon, in that order, around a check that enables the parameter panel. The add and
' clear parameter buttons rebuild the column arrays or the parameters for that same current
' option. Both tree views forward check changes to npc_Tree_NodeChecked. Get_DateTime_NghiViec
' only stores a date range and a flag in fields.
#Region "Imports"

Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem


#End Region

Partial Public Class frmTuyChonIn
    Inherits FormBase16
#Region "Members"
    ''' <summary>
    ''' Column names, column parameters and extra parameters, refilled by nLayThongTinCot each time
    ''' parameters are added.
    ''' </summary>
    Private arr_sTenCot() As String
    Private arr_sThamSoCot() As String
    Private arr_sThamSoThem() As String
    ''' <summary>
    ''' Two-dimensional condition table, passed to nLayThongTinCot without being reset first.
    ''' </summary>
    Private arr_sDieuKien(,) As String
    ''' <summary>
    ''' The current option set by the last option button clicked; the clear and add parameter
    ''' handlers act on this value.
    ''' </summary>
    Private m_enTUY_CHON As TUY_CHON

    ''' <summary>
    ''' Option record whose flags decide panel visibility (bDaChon) and whether the parameter panel
    ''' is enabled for each tab.
    ''' </summary>
    Private m_eTuyChonIn As ThongTinTuyChonIn
    Private m_dtTuNgay As DateTime
    Private m_dtDenNgay As DateTime
    Private m_bNghiViec As Boolean
#End Region
    ''' <summary>
    ''' Only copies the three arguments into fields; nothing here reads them.
    ''' </summary>
    Public Sub Get_DateTime_NghiViec(ByVal dtTuNgay As DateTime, ByVal dtDenNgay As DateTime, ByVal bl As Boolean)
        Try
            m_dtTuNgay = dtTuNgay
            m_dtDenNgay = dtDenNgay
            m_bNghiViec = bl
        Catch ex As Exception
            ' Errors are logged under this method's name, found by reflection, and then shown to
            ' the user; the same pattern repeats in the handlers below.
            AddLogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ShowMessage(GetExceptionMessage(ex), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return
        End Try
    End Sub
#Region "Hàm thủ tục xử lý"
    ''' <summary>
    ''' Joins the array into one string with a separator character made from the INCLUDE_STR
    ''' constant. For {"a","b","c"} the result is "a", sep, "b", sep, "c", with no separator before
    ''' the first item or after the last. An empty array gives "". The array must not be Nothing,
    ''' because reading Length would throw outside any Try.
    ''' </summary>
    Private Function TaoDieuKienTuTreeView(ByVal arrDieuKien() As String) As String
        Const INCLUDE_STR As Int32 = 42002
        Dim sKQ As String
        Dim i, iLen As Int32
        If arrDieuKien.Length > 0 Then
            sKQ = ""
            iLen = arrDieuKien.Length - 1
            For i = 0 To iLen
                ' The first element starts the result and every later element is prefixed with the
                ' separator.
                If i <> 0 Then
                    sKQ &= ChrW(INCLUDE_STR) & CStr(arrDieuKien(i))
                Else
                    sKQ = CStr(arrDieuKien(i))
                End If
            Next
            Return sKQ
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Shows only the tab page that matches the option and selects it, so exactly one page is
    ''' visible for ID_DV, ID_BP, ID_DT and THONG_TIN_KHAC.
    ''' </summary>
    Private Sub nHienThiTuyChon(ByVal enTuyChon As TUY_CHON)
        Try
            Select Case enTuyChon

                Case TUY_CHON.ID_DV
                    tabTuyChon.Visible = True
                    tpgDonVi.Visible = True
                    tpgPhongBan.Visible = False
                    tpgDoiTuong.Visible = False
                    tpgThongTinKhac.Visible = False
                    tabTuyChon.SelectedTab = tpgDonVi
                    Exit Select
                Case TUY_CHON.ID_DT
                    tabTuyChon.Visible = True
                    tpgDonVi.Visible = False
                    tpgPhongBan.Visible = False
                    tpgDoiTuong.Visible = True
                    tpgThongTinKhac.Visible = False
                    tabTuyChon.SelectedTab = tpgDoiTuong
                    Exit Select

                Case TUY_CHON.THONG_TIN_KHAC
                    tabTuyChon.Visible = True
                    tpgDonVi.Visible = False
                    tpgPhongBan.Visible = False
                    tpgDoiTuong.Visible = False
                    tpgThongTinKhac.Visible = True
                    tabTuyChon.SelectedTab = tpgThongTinKhac
                    Exit Select
                ' NONE hides the whole tab control and leaves the page visibility flags as they
                ' were.
                Case TUY_CHON.NONE

                    tabTuyChon.Visible = False
                    Exit Select
                Case TUY_CHON.ID_BP

                    tabTuyChon.Visible = True
                    tpgDonVi.Visible = False
                    tpgPhongBan.Visible = True
                    tpgDoiTuong.Visible = False
                    tpgThongTinKhac.Visible = False
                    tabTuyChon.SelectedTab = tpgPhongBan
                    Exit Select
            End Select

            ' Once any option button has set bDaChon, the parameter panel is hidden here.
            If m_eTuyChonIn.bDaChon Then
                pnlThamSo.Visible = False
            Else
                pnlThamSo.Visible = True
            End If

            ' Reads the field rather than the parameter; in every call shown the two hold the same
            ' value.
            If m_enTUY_CHON = TUY_CHON.ID_DT Then
                pnlDoiTuong.Visible = True
            Else
                pnlDoiTuong.Visible = False
            End If
        Catch ex As Exception
            TELDARA.LogManager.AddLogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ShowMessage(TELDARA.LogManager.GetExceptionMessage(ex), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return
        End Try
    End Sub
#End Region

#Region "Xử lý dữ liệu"
   
#End Region

#Region "Sự kiện Form"

    Private Sub btnDonVi_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Acts only when Utility.IsClick returns True for the button.
            If Utility.IsClick(btnDonVi) = True Then
                Me.m_enTUY_CHON = TUY_CHON.ID_DV
                ' The chosen flag must be set before nHienThiTuyChon, which reads it to decide
                ' whether pnlThamSo is visible.
                m_eTuyChonIn.bDaChon = True
                nXuLyLuaChonThamSo(m_enTUY_CHON)
                nHienThiTuyChon(m_enTUY_CHON)
                ' The panel is enabled only when the record has parameters and allows them for the
                ' unit tab; each of the other buttons tests its own flag in the same way.
                If m_eTuyChonIn.bCoThamSo AndAlso m_eTuyChonIn.bDonVi Then
                    pnlThamSo.Enabled = True
                Else
                    pnlThamSo.Enabled = False
                End If
                nCapNhatLuaChon(sender, e)
            End If
        Catch ex As Exception
            TELDARA.LogManager.AddLogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ShowMessage(TELDARA.LogManager.GetExceptionMessage(ex), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return
        End Try
    End Sub

    Private Sub btnPhongBan_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If Utility.IsClick(btnPhongBan) = True Then
                Me.m_enTUY_CHON = TUY_CHON.ID_BP
                m_eTuyChonIn.bDaChon = True
                nXuLyLuaChonThamSo(m_enTUY_CHON)
                nHienThiTuyChon(m_enTUY_CHON)
                If m_eTuyChonIn.bCoThamSo AndAlso m_eTuyChonIn.bPhongBan Then
                    pnlThamSo.Enabled = True
                Else
                    pnlThamSo.Enabled = False
                End If
                nCapNhatLuaChon(sender, e)
            End If
        Catch ex As Exception
            TELDARA.LogManager.AddLogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ShowMessage(TELDARA.LogManager.GetExceptionMessage(ex), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return
        End Try
    End Sub

    Private Sub btnDoiTuong_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            If Utility.IsClick(btnDoiTuong) = True Then
                Me.m_enTUY_CHON = TUY_CHON.ID_DT
                m_eTuyChonIn.bDaChon = True
                nXuLyLuaChonThamSo(m_enTUY_CHON)
                nHienThiTuyChon(m_enTUY_CHON)
                If m_eTuyChonIn.bCoThamSo AndAlso m_eTuyChonIn.bDoiTuong Then
                    pnlThamSo.Enabled = True
                Else
                    pnlThamSo.Enabled = False
                End If
                nCapNhatLuaChon(sender, e)
            End If
        Catch ex As Exception
            TELDARA.LogManager.AddLogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ShowMessage(TELDARA.LogManager.GetExceptionMessage(ex), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return
        End Try
    End Sub

    Private Sub btnThongTinKhac_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If Utility.IsClick(btnThongTinKhac) = True Then
                m_enTUY_CHON = TUY_CHON.THONG_TIN_KHAC
                m_eTuyChonIn.bDaChon = True
                nXuLyLuaChonThamSo(m_enTUY_CHON)
                nHienThiTuyChon(m_enTUY_CHON)
                ' Both operands are Boolean, so And gives the same result as AndAlso here; only
                ' the short-circuiting differs.
                If m_eTuyChonIn.bCoThamSo And m_eTuyChonIn.bThongTinKhac Then
                    pnlThamSo.Enabled = True
                Else
                    pnlThamSo.Enabled = False
                End If
                nCapNhatLuaChon(sender, e)
            End If
        Catch ex As Exception
            TELDARA.LogManager.AddLogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ShowMessage(TELDARA.LogManager.GetExceptionMessage(ex), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the visible tab first, then clears the parameters, then reprocesses the selection
    ''' for the current option.
    ''' </summary>
    Private Sub BtnXoaThamSo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        nHienThiTuyChon(m_enTUY_CHON)
        nXoaThamSo()
        nXuLyLuaChonThamSo(m_enTUY_CHON)

    End Sub

    Private Sub BtnThemThamSo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The three arrays are reset to empty so that nLayThongTinCot starts from nothing, and the
        ' grid is then reloaded from them.
        arr_sTenCot = New String() {}
        arr_sThamSoCot = New String() {}
        arr_sThamSoThem = New String() {}
        nLayThongTinCot(m_enTUY_CHON, arr_sTenCot, arr_sThamSoCot, arr_sThamSoThem, arr_sDieuKien)
        nLoadLuoi()
    End Sub

    Private Sub btnDong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDong.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Forwards the node's new checked state, with False as the third argument. Each node must be a
    ''' TreeNodeEx, because a failed cast is caught and reported.
    ''' </summary>
    Private Sub tvwSapXep_NodeChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Try
            If e.Node.Checked Then
                npc_Tree_NodeChecked(CType(e.Node, TELDARA.Controls.TreeNodeEx), True, False)
            Else
                npc_Tree_NodeChecked(CType(e.Node, TELDARA.Controls.TreeNodeEx), False, False)
            End If
        Catch ex As Exception
            TELDARA.LogManager.AddLogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ShowMessage(TELDARA.LogManager.GetExceptionMessage(ex), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Same forwarding as the ascending tree, with identical arguments.
    ''' </summary>
    Private Sub tvwSapXepGiam_NodeChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Try
            If e.Node.Checked Then
                npc_Tree_NodeChecked(CType(e.Node, TELDARA.Controls.TreeNodeEx), True, False)
            Else
                npc_Tree_NodeChecked(CType(e.Node, TELDARA.Controls.TreeNodeEx), False, False)
            End If
        Catch ex As Exception
            TELDARA.LogManager.AddLogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ShowMessage(TELDARA.LogManager.GetExceptionMessage(ex), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return
        End Try
    End Sub

#End Region

End Class
