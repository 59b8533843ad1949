' Sums or averages values in the selected block of the C1NSNghiPhep grid and shows the result in a
' ShowNotify popup. Both click handlers walk the grid's current Selection, rows then columns, and
' add into local Doubles.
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

    Private Sub btnTongTGNghi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTongTGNghi.Click
        Dim dTotal As Double
        Dim iColFrom As Integer
        Dim iColTo As Integer
        Dim iRow As Integer
        Dim iCol As Integer
        Dim sColName As String

        If Me.tabMain.SelectedTab.Name <> Me.C1TP_QTNghiPhep.Name Then
            ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End If
        dTotal = 0
        iColFrom = Me.C1NSNghiPhep.Selection.LeftCol
        iColTo = Me.C1NSNghiPhep.Selection.RightCol
        ' Selection bounds are inclusive, so a one-cell selection runs each loop once.
        For iRow = Me.C1NSNghiPhep.Selection.TopRow To Me.C1NSNghiPhep.Selection.BottomRow
            For iCol = iColFrom To iColTo
                sColName = Me.C1NSNghiPhep.Cols(iCol).Name.ToString
                ' The cell is read by column name, not by iCol, so each matching column in the
                ' selection adds that row's named cell again.
                If sColName = "" Then
                    dTotal = dTotal + Me.C1NSNghiPhep(iRow, "")
                End If
            Next
        Next
        ' The Double is turned into text with the current culture's number format.
        ShowNotify("" & dTotal, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Sub

    Private Sub TrungBToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrungBToolStripMenuItem.Click
        Dim dDenominator As Double
        Dim dNumerator As Double
        Dim iColFrom As Integer
        Dim iColTo As Integer
        Dim iRow As Integer
        Dim iCol As Integer

        If Me.tabMain.SelectedTab.Name <> Me.C1TP_QTNghiPhep.Name Then
            ShowNotify("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End If
        dDenominator = 0
        dNumerator = 0
        iColFrom = Me.C1NSNghiPhep.Selection.LeftCol
        iColTo = Me.C1NSNghiPhep.Selection.RightCol
        For iRow = Me.C1NSNghiPhep.Selection.TopRow To Me.C1NSNghiPhep.Selection.BottomRow
            ' iCol is never read, so each row's cell is added once per selected column: two rows
            ' holding 4 and 6, across three columns, give 30 in each sum.
            For iCol = iColFrom To iColTo
                dDenominator = dDenominator + Me.C1NSNghiPhep(iRow, "")
                dNumerator = dNumerator + Me.C1NSNghiPhep(iRow, "")
            Next
        Next
        ' This is Double division, so a zero denominator gives Infinity, or NaN when the numerator
        ' is also zero, rather than an exception.
        ShowNotify("" & (dNumerator / dDenominator), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Sub

    ''' <summary>
    ''' This handler has an empty body and no Handles clause, so it does nothing unless it is
    ''' attached with AddHandler.
    ''' </summary>
    Private Sub MenuSub_NghiOm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

#End Region
End Class
