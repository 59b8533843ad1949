' Fills the salary-history part of the payroll form for one employee from three record sources:
' salary changes, insurance and allowances. Each display method builds a fresh loader into its
' form-level field, checks that a record exists for the employee id, loads it and copies the
' values into controls. When no salary-change or insurance record exists, those controls are
' reset. When no allowance record exists, the allowance boxes keep whatever they held before.
Imports TELDARA.Dictionary
Imports TELDARA.Dictionary.Dictionary

Partial Public Class frmBangLuong
    Inherits TELDARA.CoreLib.FormBase16

#Region "COMMON - VARIABLES"
    ''' <summary>
    ''' Each of these three fields is replaced on every display call, so it holds only the last
    ''' employee shown.
    ''' </summary>
    Private m_PhuCap As bit2QTrPhuCap
    Private m_TangGiamLuong As bit2QTrTangGiamLuong
    Private m_BaoHiem As lstBH_CLS
    Private NamHienHanh As Integer
#End Region

#Region "COMMON - FUNCTIONS"
    Private Sub HienThiTangGiamLuong(ByVal t_MaNV As Integer)
        m_TangGiamLuong = New bit2QTrTangGiamLuong
        ' Both the lookup and the load are keyed on the employee.
        If m_TangGiamLuong.Exist_TGL(t_MaNV) Then
            m_TangGiamLuong.Load_TGL(t_MaNV)
            Me.txtNgachLuong.Text = m_TangGiamLuong.NgachLuong.ToString
            Me.txtLuongCB.Text = m_TangGiamLuong.LuongCB.ToString
            Me.txtHeSoLuong.Text = m_TangGiamLuong.HeSoLuong.ToString
        Else
            Me.txtNgachLuong.Text = ""
            Me.txtLuongCB.Text = ""
            Me.txtHeSoLuong.Text = ""
            ' Without a salary record the grade step resets to 1 rather than being left blank.
            Me.numBacLuong.Value = 1
        End If
    End Sub

    ''' <summary>
    ''' Each checkbox shows whether the loaded record has a number, not the number itself.
    ''' </summary>
    Private Sub HienThiBaoHiem(ByVal t_MaNV As Integer)
        Dim BH As lstBH_CLS
        m_BaoHiem = New lstBH_CLS
        BH = m_BaoHiem
        If BH.Exist(t_MaNV) Then
            BH.Load(t_MaNV)
            If BH.SoSoBHXH = "" Then
                Me.chkBHXH.Checked = False
            Else
                Me.chkBHXH.Checked = True
            End If
            If BH.SoTheBHYT = "" Then
                Me.chkBHYT.Checked = False
                ' The care-place box is cleared only here. When a health card number exists, this
                ' method leaves the box as it was.
                Me.txtNoiKCB.Text = ""
            Else
                Me.chkBHYT.Checked = True
            End If
        Else
            Me.chkBHXH.Checked = False
            Me.chkBHYT.Checked = False
            ' The social insurance number box is cleared only when no insurance record exists at
            ' all.
            Me.txtSoSoBHXH.Text = ""
            Me.txtNoiKCB.Text = ""
        End If
        BH = Nothing
    End Sub

    Private Sub HienThiPhuCap(ByVal t_MaNV As Integer)
        Dim DT1 As bit2QTrPhuCap
        m_PhuCap = New bit2QTrPhuCap
        ' When no allowance record exists, nothing is cleared, including the total box.
        If m_PhuCap.Exist_PC(t_MaNV) Then
            m_PhuCap.Load_PC(t_MaNV)
            DT1 = m_PhuCap
            Me.txtPhuCap1.Text = DT1.PhuCap1.ToString
            Me.txtPhuCap2.Text = DT1.PhuCap2.ToString
            Me.txtPhuCap3.Text = DT1.PhuCap3.ToString
            Me.txtPhuCap4.Text = DT1.PhuCap4.ToString
            Me.txtPhuCap5.Text = DT1.PhuCap5.ToString
            Me.txtPhuCap6.Text = DT1.PhuCap6.ToString
            Me.txtPhuCap7.Text = DT1.PhuCap7.ToString
            Me.txtPhuCap8.Text = DT1.PhuCap8.ToString
            Me.txtPhuCap9.Text = DT1.PhuCap9.ToString
            Me.txtPhuCap10.Text = DT1.PhuCap10.ToString
            Me.txtPhuCap11.Text = DT1.PhuCap11.ToString
            Me.txtPhuCap12.Text = DT1.PhuCap12.ToString
            Me.txtPhuCap13.Text = DT1.PhuCap13.ToString
            Me.txtPhuCap14.Text = DT1.PhuCap14.ToString
            Me.txtPhuCap15.Text = DT1.PhuCap15.ToString
            Me.txtPhuCap16.Text = DT1.PhuCap16.ToString
            Me.txtPhuCap17.Text = DT1.PhuCap17.ToString
            Me.txtPhuCap9.Text = DT1.PhuCap9.ToString
            ' The total is written only after every allowance box has been filled.
            Me.txtTongPhuCap.Text = TinhTongPhuCap().ToString
            DT1 = Nothing
        End If
    End Sub

#End Region

End Class
