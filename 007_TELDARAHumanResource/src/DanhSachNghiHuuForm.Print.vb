' Opens a print-options dialog from the print button and builds a filter condition on the selected
' object ID for the report type in Loai_BC. Grid row changes keep m_ID_DT in step with the
' selected row, and that value is passed to the dialog.
Imports System.Windows.Forms
Imports TELDARA.Controls
Imports C1.Win.TreeView.C1TreeView
Imports TELDARA.Controls.frmWaiting
Imports TELDARA.CoreLib

Partial Public Class DanhSachNghiHuuForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' While False, row changes leave m_ID_DT as it is.
    ''' </summary>
    Dim bHasRowCol As Boolean

    Private Sub btnIn_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Try
            ' A True result cancels printing before the dialog opens.
            If System_CheckKyHieuTSB() Then Exit Sub
            Dim Frm_option As New frmPrint_Options_QD_TB(m_ID_DV, m_ID_BP, m_ID_DT)
            Frm_option.Owner = Me
            Frm_option.ShowForm(Nothing, "", False, FormStartPosition.CenterScreen)
        Catch ex As Exception
            frmMsgBox(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            TELDARA.CoreLib.SystemManager.Write_Log(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType, ex)
        End Try
    End Sub
    Public Shared Function StrDK(ByVal m_ID_DT As Integer, Optional mID_BP As Integer = 0) As String
        Dim nd As String = ""
        Try
            Select Case (Loai_BC)
                Case frmPrint_Options_QD_TB.LOAI_BAO_CAO.TB
                    ' With m_ID_DT = 42, this gives "tb.<object ID field> = 42".
                    nd = "tb." & Classes.clsThemTSTheoBP.truong_ID_Doi_Tuong & " = " & m_ID_DT.ToString()
                Case frmPrint_Options_QD_TB.LOAI_BAO_CAO.QD, frmPrint_Options_QD_TB.LOAI_BAO_CAO.XN
                    nd = "dof." & Classes.clsDangKyOffMuaHe.truong_ID_Doi_Tuong & " = " & m_ID_DT.ToString()
            End Select
        Catch ex As Exception
            frmMsgBox(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            TELDARA.CoreLib.SystemManager.Write_Log(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType, ex)
        End Try
        ' Returns an empty string when Loai_BC matches no case or an error occurs.
        Return nd
    End Function

    Private Sub Pheduyet_Changed(sender As Object, e As EventArgs) Handles m_Grid.RowColChange
        If Not bHasRowCol Then Exit Sub
        If Me.m_Grid.Row = -1 Then Exit Sub

        ' Skips grids that have only fixed header rows.
        If Me.m_Grid.Rows.Count - Me.m_Grid.Rows.Fixed <= 0 Then Exit Sub
        ' Reads the ID from the colID_DT cell of the selected row.
        m_ID_DT = CInt(Me.m_Grid.Rows(Me.m_Grid.Row)(colID_DT))
    End Sub

End Class
