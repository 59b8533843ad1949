' Holds the event handling for a report-printing form with a personnel tab and a salary tab. Radio
' options copy their checked state into boolean fields, and the unit combo and department tree set
' the selected IDs, before the grids reload. Most handlers return early while m_FormAction is
' NOT_LOADED, so changes made by code during Load do not reload anything. The print button chooses
' the personnel or salary report from the selected tab, then shows and logs any exception.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager

Partial Public Class frmHRM_BC_NS
    Inherits FormBase16

    ''' <summary>
    ''' Mirror the checked state of optBP, optDT and optDV; the handlers update them only after
    ''' load, and Load reads the options directly.
    ''' </summary>
    Private m_bBP As Boolean
    Private m_bDT As Boolean
    Private m_bDV As Boolean
    Private m_ID_DT As Integer
    ''' <summary>
    ''' Rows of this table get their selection flag set or cleared together by chkCheckAll.
    ''' </summary>
    Private m_tblREPORT As DataTable
    Private m_LoaiBCLuong As String

    Friend WithEvents ImgList As System.Windows.Forms.ImageList
    Friend WithEvents rpt As C1.C1Report.C1Report
    Public WithEvents ImgList1 As System.Windows.Forms.ImageList
    Public WithEvents trvBP As TELDARA.Controls.TreeViewControl
    Public WithEvents c1dThang_Nam As C1.Win.C1Input.C1DateEdit

#Region "Form processing"
    ''' <summary>
    ''' Finally restores the cursor even when XuLyBC_Luong throws; the exception still reaches
    ''' btnIn_Click, which shows and logs it.
    ''' </summary>
    Private Sub InBaoCaoLuong()
        Me.Cursor = Cursors.WaitCursor
        Try
            XuLyBC_Luong()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
#Region "Event"
    Private Sub optBP_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optBP.CheckedChanged
        If m_FormAction <> FormAction.NOT_LOADED Then
            m_bBP = optBP.Checked
            m_FormAction = FormAction.REFRESH
            ' Only the department option reloads the grid; the other two options just refresh
            ' control state.
            LoadGrid()
        End If
    End Sub

    Private Sub optDT_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optDT.CheckedChanged
        If m_FormAction <> FormAction.NOT_LOADED Then
            m_bDT = optDT.Checked
            m_FormAction = FormAction.REFRESH
            SetControlState()
        End If
    End Sub

    Private Sub optDV_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optDV.CheckedChanged
        If m_FormAction <> FormAction.NOT_LOADED Then
            m_bDV = optDV.Checked
            m_FormAction = FormAction.REFRESH
            SetControlState()
        End If
    End Sub

    Private Sub frmHRM_BC_NS_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Setting optDV can raise its CheckedChanged handler, but the fields below are read
        ' straight from the controls, so they are correct whether or not that handler ran.
        optDV.Checked = True
        tabMain.SelectedTab = tabNhanSu
        m_bDT = optDT.Checked
        m_bBP = optBP.Checked
        m_bDV = optDV.Checked
        chkCheckAll.Checked = True
        grdData.AutoSizeCols()
        LoadGrid()
        c1dThang_Nam.Value = Now
        SetFormStatus(m_FormAction)
        InitReport()
    End Sub

    Private Sub cmbID_DV_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cmbID_DV.SelectionChangeCommitted
        ' A rejected unit puts back the previous value kept in Tag and returns before the load
        ' guard, so the revert also happens during loading.
        If Not KiemTraDonVi() Then
            ShowMessage("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            cmbID_DV.SelectedValue = cmbID_DV.Tag
            Return
        End If
        If m_FormAction <> FormAction.NOT_LOADED Then
            m_FormAction = FormAction.REFRESH
            ' An empty selection maps m_ID_DV to 0 rather than failing in CInt.
            If cmbID_DV.SelectedValue IsNot Nothing Then
                m_ID_DV = CInt(cmbID_DV.SelectedValue)
            Else
                m_ID_DV = 0
            End If
            LoadGrid()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region
#Region "Form Biến động tăng giảm"
    Private Sub trvBP_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trvBP.AfterSelect
        m_FormAction = FormAction.REFRESH
        Dim _nNodeIndex As Integer = 0
        ' With no node selected, m_ID_BP keeps its previous value and LoadGridBP still runs with
        ' it.
        If trvBP.SelectedNode IsNot Nothing Then
            m_ID_BP = CInt(trvBP.SelectedNode("HR_ID_PHONGBAN"))
        End If
        LoadGridBP()
    End Sub
#End Region
#Region "XuLyMauIn"
    Private Sub btnIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnIn.Click
        Try
            Dim sTabName As String = tabMain.SelectedTab.Name
            ' The match uses tab names; any other tab prints nothing.
            If sTabName = tabNhanSu.Name Then
                XuLyBC_NhanSu()
            ElseIf sTabName = tabLuong.Name Then
                InBaoCaoLuong()
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Logger.WriteLog(MethodBase.GetCurrentMethod().DeclaringType, ex)
        End Try
    End Sub

    Private Sub cmbID_DT_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If m_FormAction = FormAction.NOT_LOADED Then
                Return
            End If
            ' An index of -1 means nothing is selected, which stores 0 as the ID.
            If cmbID_DT.SelectedIndex = -1 Then
                m_ID_DT = 0
            Else
                m_ID_DT = CInt(cmbID_DT.SelectedValue)
            End If
        Catch ex As Exception
            Logger.WriteLog(MethodBase.GetCurrentMethod().DeclaringType, ex)
        End Try
    End Sub

    Private Sub cmbLoaiBCLuong_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbLoaiBCLuong.SelectedIndexChanged
        m_LoaiBCLuong = CStr(cmbLoaiBCLuong.SelectedValue)
    End Sub

    Private Sub tbnBaoCaobtn_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowFormDiaLog(New frmHRM_ReportGroup_Salary(), Me, "", False, FormStartPosition.CenterScreen)
    End Sub

    Private Sub chkCheckAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCheckAll.CheckedChanged
        If m_FormAction = FormAction.NOT_LOADED Then
            Return
        End If
        ' Every row gets the checkbox's current state, and an empty table is left unchanged.
        If chkCheckAll.Checked Then
            For iRow As Integer = 0 To m_tblREPORT.Rows.Count - 1
                m_tblREPORT.Rows(iRow)("") = True
            Next
        Else
            For iRow As Integer = 0 To m_tblREPORT.Rows.Count - 1
                m_tblREPORT.Rows(iRow)("") = False
            Next
        End If
    End Sub

    Private Sub tabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If m_FormAction = FormAction.NOT_LOADED Then
            Return
        End If
        ' Returning to the personnel tab forces the unit option and reloads with RE_LOAD rather
        ' than REFRESH.
        If tabMain.SelectedTab.Name = tabNhanSu.Name Then
            optDV.Checked = True
            m_bDV = optDV.Checked
            m_FormAction = FormAction.RE_LOAD
            LoadGrid()
        End If
    End Sub
#End Region
End Class
