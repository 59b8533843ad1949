' Collects optional department and category filters from two lookup drop-downs, builds a query
' over NS_NHANSU and opens a report preview in the chosen language. Each drop-down's Tag is reset
' to 0 when its code is cleared, and btnOK_Click treats a Tag of 0 as no filter for that field.
' The Vietnamese radio button is checked when the form is shown, so one language is already picked
' before the first run.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common
Imports System.Windows.Forms.Cursors

Public Class frmNhanSuDanhSach_Report

  Dim dtBOPHAN As DataTable
  Dim dtDOITUONG As DataTable

#Region "Bien thiet lap cau hinh"

  Private Sub frmNhanSuDanhSach_Report_KeyDown(ByVal sender As Object, _
                                               ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    ' F12 runs the report and Escape closes the form. Every other key goes to Fx.HandleNextTAB.
    Select Case e.KeyCode
      Case Keys.F12
        Call btnOK_Click(btnOK, e)
      Case Keys.Escape
        Call btnClose_Click(btnClose, e)
      Case Else
        Fx.HandleNextTAB(sender, e)
    End Select
  End Sub

  Private Sub frmNhanSuDanhSach_Report_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    rdTIENG_VIET.Checked = True
  End Sub

  Private Sub txtTITLE2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTITLE2.TextChanged
    ' Setting Text raises this event again, but the box is then non-empty, so the refill stops
    ' after one pass.
    If txtTITLE2.Text = "" Then txtTITLE2.Text = "DANH SÁCH NHÂN SỰ"
  End Sub
#End Region

#Region "Ket thuc win form"
  Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles btnClose.Click
    Me.Close()
  End Sub
#End Region

#Region "Bo phan"
  Private Sub c1ddMA_BP2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_BP2.ModalButtonClick
    Dim i As New TELDARA.Dictionary.BoPhanClass
    i.SelectList(Me, sender, dtBOPHAN, "MA_BP", "TEN_BP", Nothing, False, 0)
  End Sub

  Private Sub c1ddMA_BP2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_BP2.Validated
    ' A cleared code sets Tag to 0, so btnOK_Click skips the department condition.
    If sender.Text = "" Then
      sender.Tag = 0
      txtTEN_BP2.Text = ""
    End If
  End Sub

  Private Sub c1ddMA_BP2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_BP2.Validating
    ' An empty code passes validation, and the Validated handler then clears Tag and the name.
    If sender.Text = "" Then Exit Sub
    Dim i As New TELDARA.Dictionary.BoPhanClass
    ' Passing the typed value makes SelectList look that code up in dtBOPHAN. A result of Nothing
    ' means no match.
    Dim dr As DataRow = i.SelectList(Me, sender, dtBOPHAN, "MA_BP", "TEN_BP", sender.Value, False, 0)
    If dr IsNot Nothing Then
      txtTEN_BP2.Text = dr("TEN_BP")
    Else
      sender.ErrorInfo.ShowErrorMessage = False
      ' Cancelling keeps focus in the drop-down until a known code is entered, and the control's
      ' own error message is turned off.
      e.Cancel = True
    End If
  End Sub

#End Region

#Region "Doi tuong"
  Private Sub c1ddMA_DT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT2.ModalButtonClick
    Dim i As New bit2NhanSuHoSo_Class
    i.SelectList(Me, sender, dtDOITUONG, "MA_DT", "TEN_DT", Nothing, False)
  End Sub

  Private Sub c1ddMA_DT2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddMA_DT2.Validated
    If sender.Text = "" Then
      sender.Tag = 0
      txtTEN_DT2.Text = ""
    End If
  End Sub

  Private Sub c1ddMA_DT2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_DT2.Validating
    ' Same rule as the department drop-down: an empty code is accepted here and cleared in
    ' Validated.
    If sender.Text = "" Then Exit Sub
    Dim i As New bit2NhanSuHoSo_Class
    Dim dr As DataRow = i.SelectList(Me, sender, dtDOITUONG, "MA_DT", "TEN_DT", sender.Value, False)
    If dr IsNot Nothing Then
      txtTEN_DT2.Text = dr("TEN_DT")
    Else
      sender.ErrorInfo.ShowErrorMessage = False
      e.Cancel = True
    End If
  End Sub
#End Region

#Region "Bao cao"

  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Try
      Me.Cursor = Cursors.WaitCursor
      Dim sql As String = ""
      ' With WHERE 1 = 1, each optional filter can be added with AND. For example, department A'B
      ' plus a category Tag of 5 gives WHERE 1 = 1 AND MA_BP = 'A''B' AND ID_DT = 5 ORDER BY
      ' MA_BP.
      sql = "SELECT * FROM NS_NHANSU WHERE 1 = 1"
      If DataHelper.GetValue(c1ddMA_BP2.Tag, 0) <> 0 Then
        sql = sql & " AND MA_BP = '" & c1ddMA_BP2.Value.ToString().Replace("'", "''") & "'"
      End If
      If DataHelper.GetValue(c1ddMA_DT2.Tag, 0) <> 0 Then
        ' The category filter uses the drop-down's Tag value, not its displayed code.
        sql = sql & (" AND ID_DT = " & c1ddMA_DT2.Tag)
      End If
      sql = sql & " ORDER BY MA_BP"

      Dim report As New ReportsClass
      report.DefinitionFile = App.ReportFolder & "rptNS_DM_NHANSU.xml"
      If rdENGLISH.Checked = True Then
        report.Name = "rptNS_DM_Personnel_List_E.xml"
      End If
      If rdTIENG_VIET.Checked = True Then
        report.Name = "rptNS_DM_NHANSU.xml"
      End If
      report.Title = txtTITLE2.Text
      report.ReportSource = sql
      ' The cursor is restored before the preview opens.
      Me.Cursor = Cursors.Default
      report.ShowPreview(Me)
    Catch ex As Exception
      ' Any failure while building or showing the report is shown through Fx.Alert instead of
      ' being passed on.
      Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Try
  End Sub

#End Region
End Class
