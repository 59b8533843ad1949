' Sums the "NghiOm" and "NghiL" values over the grid's selected rows when the menu item is
' clicked, then shows NghiL divided by NghiOm, rounded, in a timed message.
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem.Xml
Imports TELDARA.Report.Common
Imports System.Data.SqlClient
Imports TELDARA.Win32.MessageBoxApi
Imports C1.Win.C1FlexGrid
Partial Public Class QuaTrinhThaiSanForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Windows Form Designer generated code "
#End Region

    Private Sub TrungBToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrungBToolStripMenuItem.Click

        'Tính tổng
        Dim g As Double = 0
        Dim h As Double = 0

        Dim fromIndex As Integer = GetRangeSelect(Me.grdLuoi).LeftCol
        Dim toIndex As Integer = GetRangeSelect(Me.grdLuoi).RightCol
        For n As Integer = GetRangeSelect(Me.grdLuoi).TopRow To GetRangeSelect(Me.grdLuoi).BottomRow
            ' Each selected column re-adds the same row values, so both totals scale equally and
            ' the ratio is unchanged: two columns, NghiOm 3 and NghiL 9 give 6 and 18, ratio 3.
            For m As Integer = fromIndex To toIndex
                'Tính tổng
                g += GetRowCell(Me.grdLuoi, n, "NghiOm")
                'Tong thoi gian nghi
                h += GetRowCell(Me.grdLuoi, n, "NghiL")
            Next
        Next
        Dim s As String
        ' Math.Round rounds halves to even, so 2.5 shows as 2.
        s = String.Format(GetMessage(464034), Math.Round(h / g))
        Basic.ShowMsg(s, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Sub
End Class
