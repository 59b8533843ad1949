Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary

Partial Public Class QuaTrinhNghiPhepForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Private Methods"

    ''' <summary>
    ''' Adds up one column over the selected rows; selected cells in other columns are skipped by
    ''' the name check.
    ''' </summary>
    Private Sub btnTongTGNghi_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dTotal As Double
        Dim iColFrom As Integer
        Dim iColTo As Integer
        Dim iRow As Integer
        Dim iCol As Integer
        Dim sColName As String

        ' This only warns and does not return, so the sum still runs on the grid selection.
        If Me.c1TabMain.SelectedTab.Name <> Me.C1TP_QTNghiPhep.Name Then
            ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End If
        dTotal = 0
        iColFrom = Me.c1gQTNghiPhep.Selection.LeftCol
        iColTo = Me.c1gQTNghiPhep.Selection.RightCol
        ' Both bounds are inclusive, so a single selected cell gives one pass.
        For iRow = Me.c1gQTNghiPhep.Selection.TopRow To Me.c1gQTNghiPhep.Selection.BottomRow
            For iCol = iColFrom To iColTo
                sColName = Me.c1gQTNghiPhep.Cols(iCol).Name.ToString
                If sColName = "" Then
                    dTotal = dTotal + Me.c1gQTNghiPhep(iRow, "")
                End If
            Next
        Next
        ShowNotify("" & dTotal, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Sub

    ''' <summary>
    ''' Shows the ratio of two column sums over the selected rows.
    ''' </summary>
    Private Sub TrungBToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dDenominator As Double
        Dim dNumerator As Double
        Dim iColFrom As Integer
        Dim iColTo As Integer
        Dim iRow As Integer
        Dim iCol As Integer

        If Me.c1TabMain.SelectedTab.Name <> Me.C1TP_QTNghiPhep.Name Then
            ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End If
        dDenominator = 0
        dNumerator = 0
        iColFrom = Me.c1gQTNghiPhep.Selection.LeftCol
        iColTo = Me.c1gQTNghiPhep.Selection.RightCol
        For iRow = Me.c1gQTNghiPhep.Selection.TopRow To Me.c1gQTNghiPhep.Selection.BottomRow
            For iCol = iColFrom To iColTo
                dDenominator = dDenominator + Me.c1gQTNghiPhep(iRow, "")
                dNumerator = dNumerator + Me.c1gQTNghiPhep(iRow, "")
            Next
        Next
        ' Double division never throws: a zero denominator gives Infinity or NaN, and 3 / 12 shows
        ' 0.25.
        ShowNotify("" & (dNumerator / dDenominator), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Sub

    Private Sub MenuSub_NghiOm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

#End Region
End Class
