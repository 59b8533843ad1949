' Collects a date range, an optional department and an optional second lookup code, then builds a
' source string and previews a report in either a detail or a summary layout. Both drop-down
' lookups follow the same cycle: Validating resolves the typed text through SelectList and stores
' the matched row's ID in the control's Tag, and Validated resets Tag to 0 when the text is
' cleared. btnOK_Click then adds a filter only for a Tag above 0. F12 and Escape are routed to the
' OK and Close handlers.
Imports TELDARA.Dictionary
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.Report.Common
Imports TELDARA.Extensions
Imports TELDARA.CoreSystem

Public Class frmBaoCaoLuongSP
    Dim Ma_DT As String
    Dim Ma_BP As String
    Dim RptHeight As Integer = 0
    ''' <summary>
    ''' Department lookup helper; its SelectList opens the picker from the modal button and also
    ''' returns the matching DataRow for typed codes.
    ''' </summary>
    Private m_BP As TELDARA.Dictionary.BoPhanClass = New TELDARA.Dictionary.BoPhanClass
    Private m_bll_DT As bit2NhanSuHoSo = New bit2NhanSuHoSo

    ''' <summary>
    ''' Each table is passed to every SelectList call for its own lookup and starts as Nothing.
    ''' </summary>
    Private m_dt_BP As DataTable = Nothing
    Private m_dt_DT As DataTable = Nothing


    ''' <summary>
    ''' F12 runs the report and Escape closes the form. Any other key goes to Fx.HandleNextTAB for
    ''' focus movement.
    ''' </summary>
    Private Sub frmBaoCaoDinhMucNhanSu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                Me.btnOK_Click(Me.btnOK, e)
                Exit Sub
            Case Keys.Escape
                btnClose_Click(Me.btnClose, e)
                Exit Sub
            Case Else
                Call Fx.HandleNextTAB(sender, e)
        End Select
    End Sub

    Private Sub frmBaoTinhCam_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Default dates are set when the form first appears. RptHeight is taken from the caller's
        ' Parameters only when that entry exists.
        Fx.SetDateDefault(Me.c1dTU_NGAY, Me.c1dDEN_NGAY)
        If Me.Parameters("RptHeight") IsNot Nothing Then
            RptHeight = CInt(Me.Parameters("RptHeight"))
        End If
    End Sub

    Private Sub txtTITLE_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTITLE.Validated
        If Me.txtTITLE.Text = "" Then
            Me.txtTITLE.Text = ""
        End If
    End Sub

    Private Sub c1ddMA_BP_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_BP.ModalButtonClick
        m_BP.SelectList(Me, sender, m_dt_BP, "MA_BP", "TEN_BP", Me.c1ddMA_BP.Value.ToString(), False, 0)
    End Sub

    Private Sub c1ddMA_BP_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1ddMA_BP.Validated
        ' Clearing the code resets Tag to 0, which btnOK_Click treats as having no department
        ' filter.
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_BP.Text = ""
        End If
    End Sub

    Private Sub c1ddMA_BP_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_BP.Validating
        If Me.c1ddMA_BP.Text <> "" Then
            Dim rowBP As DataRow = m_BP.SelectList(Me, sender, m_dt_BP, "MA_BP", "TEN_BP", sender.Value, False, 0)
            If rowBP Is Nothing Then
                ' When no row matches, cancelling keeps focus on the control until a valid code is
                ' entered or the text is cleared. The control's own error message is suppressed.
                sender.ErrorInfo.ShowErrorMessage = False
                e.Cancel = True
                Exit Sub
            End If
            Me.txtTEN_BP.Text = DataHelper.GetValue(rowBP("TEN_BP"), "")
            ' Tag holds the numeric ID used as the report filter, not the typed code. Its default
            ' is 0.
            sender.Tag = DataHelper.GetValue(rowBP("ID_BP"), 0)
        End If
    End Sub


    Private Sub C1DropDownControl3_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.ModalButtonClick
        m_bll_DT.SelectList(Me, sender, m_dt_DT, "MA_DT", "TEN_DT", sender.Value.ToString(), False)
    End Sub

    Private Sub C1DropDownControl3_Validated_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.Validated
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_DT.Text = ""
        End If
    End Sub

    Private Sub C1DropDownControl3_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_DT.Validating
        If Me.c1ddMA_DT.Text <> "" Then
            ' This uses the same resolve-or-cancel rule as the department lookup, and it stores
            ' ID_DT in Tag.
            Dim rowDT As DataRow = m_bll_DT.SelectList(Me, sender, m_dt_DT, "MA_DT", "TEN_DT", sender.Value.ToString(), False)
            If rowDT Is Nothing Then
                sender.ErrorInfo.ShowErrorMessage = False
                e.Cancel = True
                Exit Sub
            End If
            Me.txtTEN_DT.Text = DataHelper.GetValue(rowDT("TEN_DT"), "")
            sender.Tag = DataHelper.GetValue(rowDT("ID_DT"), 0)
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim rpt As ReportsClass
        Dim strSQL As String
        rpt = New ReportsClass
        strSQL = ""
        ' The rdChitiet radio button selects the detail report name, and anything else selects the
        ' summary name. Each branch starts from both dates converted by Fx.DateToSQL. It then
        ' appends the department and second lookup IDs only when their Tag is above 0.
        If Me.rdChitiet.Checked = True Then
            strSQL = "" & Fx.DateToSQL(Me.c1dTU_NGAY.Value) & "" & Fx.DateToSQL(Me.c1dDEN_NGAY.Value) & ""
            If Me.c1ddMA_BP.Tag > 0 Then
                strSQL &= "" & Me.c1ddMA_BP.Tag & ""
            End If
            If Me.c1ddMA_DT.Tag > 0 Then
                strSQL &= "" & Me.c1ddMA_DT.Tag & ""
            End If
            rpt.Name = "BaoCaoDinhMucNhanSu_LuongSP_CHITIET"
        Else
            strSQL = "" & Fx.DateToSQL(Me.c1dTU_NGAY.Value) & "" & Fx.DateToSQL(Me.c1dDEN_NGAY.Value) & ""
            If Me.c1ddMA_BP.Tag > 0 Then
                strSQL &= "" & Me.c1ddMA_BP.Tag & ""
            End If
            If Me.c1ddMA_DT.Tag > 0 Then
                strSQL &= "" & Me.c1ddMA_DT.Tag & ""
            End If
            ' Only the summary branch adds this final piece to the source string.
            strSQL = strSQL & ""
            rpt.Name = "BaoCaoDinhMucNhanSu_LuongSP_TONGHOP"
        End If
        ' Both report names share one definition file in the application's report folder. The
        ' dates are also passed as report variables alongside the source string.
        rpt.DefinitionFile = TELDARA.CoreLib.App.ReportFolder + "BaoCaoDinhMucNhanSu_LuongSP.xml"
        rpt.Title = Me.txtTITLE.Text
        rpt.varTU_NGAY = Me.c1dTU_NGAY.Value
        rpt.varDEN_NGAY = Me.c1dDEN_NGAY.Value
        rpt.ReportSource = strSQL
        Me.Cursor = Cursors.Default
        rpt.ShowPreview(Me)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
