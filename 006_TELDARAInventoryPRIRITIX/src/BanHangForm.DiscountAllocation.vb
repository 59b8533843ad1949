' Spreads a header-level sales discount over the grid's item rows in proportion to each row's
' goods amount. It also writes each row's discount accounts and description, then recomputes
' totals through totalPhatSinh.
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports TELDARA.Report
Imports TELDARA.Transaction.BanHang
Imports C1.Win.C1List
Imports C1.Win.C1Ribbon
Imports System.Drawing
Imports C1.Win.C1Command
Imports System.Windows.Forms.Design
Imports C1.Win.C1Input
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.Report.ReportHelper
Imports System.Linq
Imports TELDARA.Importer

Partial Public Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16


#Region "new code"

    Sub CalculateCK()
        Dim subRow, r, i As Integer
        Dim allocated, ratio As Decimal

        ' Nothing is changed when the form is not editable.
        If Not IsEditable Then Exit Sub

        subRow = GridSubtotal.Rows.Fixed
        ' The subtotal row's goods total is the divisor for every share, so a zero or negative
        ' total stops here before any division.
        If DbHelper.IsNull(GridSubtotal(subRow, "TONG_TIEN_HANG"), 0) <= 0 Then Exit Sub

        ' IsBusy stays true while the cells are written and is cleared before totals are
        ' recomputed.
        Grid.IsBusy = True
        ' An empty or non-positive discount clears the discount columns on every row, including
        ' any new row.
        If c1nSO_TIEN_CK_PB.ValueIsDbNull OrElse c1nSO_TIEN_CK_PB.Value <= 0 Then
            For r = Grid.Rows.Fixed To Grid.Rows.Count - 1
                Grid.Rows(r)("SO_TIEN_CK") = 0
                Grid.Rows(r)("TK_NO_CK") = ""
                Grid.Rows(r)("ID_TK_NO_CK") = 0
                Grid.Rows(r)("TK_CO_CK") = ""
                Grid.Rows(r)("ID_TK_CO_CK") = 0
                Grid.Rows(r)("DIEN_GIAI_CK") = ""
            Next
        Else
            allocated = 0
            For i = Grid.Rows.Fixed To Grid.Rows.Count - 1
                ' Allocation stops at the first new row, so only the rows above it share the
                ' discount.
                If Grid.Rows(i).IsNew Then Exit For

                If IsDBNull(Grid.Rows(i)("TIEN_HANG")) Then
                    Grid.Rows(i)("TIEN_HANG") = 0
                End If
                Grid.Rows(i)("PHI_TN_NT") = 0

                ' The last processed row takes the remainder rather than its rounded share, so the line
                ' discounts always add up to the entered amount. Example: 100 over three equal
                ' lines gives 33, 33, 34.
                If i = Grid.Rows.Count - 1 OrElse Grid.Rows(i + 1).IsNew Then
                    Grid.Rows(i)("SO_TIEN_CK") = c1nSO_TIEN_CK_PB.Value - allocated
                Else
                    ' Example: a discount of 1000 and a subtotal of 3000 give a 1000 line a ratio
                    ' of 1/3 and a share of 333.
                    ratio = DataHelper.Parse(Of Decimal)(Grid.Rows(i)("TIEN_HANG")) / _
                            DataHelper.Parse(Of Decimal)(GridSubtotal(subRow, "TONG_TIEN_HANG"))
                    ' Math.Round on a Decimal with no mode rounds to whole units using banker's
                    ' rounding, so 2.5 becomes 2.
                    Grid.Rows(i)("SO_TIEN_CK") = Math.Round(CDec(c1nSO_TIEN_CK_PB.Value * ratio))
                    ' The rounded value is read back from the cell and summed here, and the
                    ' remainder row subtracts this sum.
                    allocated += Grid.Rows(i)("SO_TIEN_CK")
                End If

                ' A row with a share takes the accounts and description chosen in the header
                ' controls, and a blank control leaves that column as it was. A zero share clears
                ' all of them.
                If DbHelper.IsNull(Grid.Rows(i)("SO_TIEN_CK"), 0) <> 0 Then
                    If c1ddTK_NO_CK.Text <> "" Then
                        Grid.Rows(i)("TK_NO_CK") = c1ddTK_NO_CK.Value
                        Grid.Rows(i)("ID_TK_NO_CK") = c1ddTK_NO_CK.Tag
                    End If
                    If c1ddTK_CO_CK.Text <> "" Then
                        Grid.Rows(i)("TK_CO_CK") = c1ddTK_CO_CK.Value
                        Grid.Rows(i)("ID_TK_CO_CK") = c1ddTK_CO_CK.Tag
                    End If
                    If txtDIEN_GIAI_CK.Text <> "" Then
                        Grid.Rows(i)("DIEN_GIAI_CK") = txtDIEN_GIAI_CK.Text
                    End If
                Else
                    Grid.Rows(i)("TK_NO_CK") = ""
                    Grid.Rows(i)("ID_TK_NO_CK") = 0
                    Grid.Rows(i)("TK_CO_CK") = ""
                    Grid.Rows(i)("ID_TK_CO_CK") = 0
                    Grid.Rows(i)("DIEN_GIAI_CK") = ""
                End If
            Next
        End If
        Grid.IsBusy = False

        ' Totals are recomputed once, after every row's discount has been written.
        totalPhatSinh()
    End Sub
#End Region

End Class
