' Hides the grid rows in the current selection and flags them in the grid and in the team table.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Input

Partial Public Class frmDoanhThuThang_cty
  Inherits CoreLib.FormBase16

  Private dt_Team As DataTable
  Private dt_Data As DataTable

#Region "Copy_Paste_Grid"

  Private Sub HideSelectedRows(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim iTop As Integer
    Dim iBottom As Integer
    Dim rgSelect As C1.Win.C1FlexGrid.CellRange

    ' Both fields then reference one table, so writes below also change dt_Team.
    dt_Data = dt_Team

    rgSelect = c1gDoanhThu_BoPhan.Selection
    iTop = rgSelect.TopRow
    rgSelect = c1gDoanhThu_BoPhan.Selection
    iBottom = rgSelect.BottomRow

    ' Clears every table row's flag first, so only the current selection stays marked.
    For iRow As Integer = 0 To dt_Data.Rows.Count - 1
      dt_Data.Rows(iRow)("") = 0
    Next

    For iRow As Integer = iTop To iBottom
      c1gDoanhThu_BoPhan.SetData(iRow, "", -1)
      c1gDoanhThu_BoPhan.Rows(iRow).Visible = False
    Next

    ' Table rows are indexed one below grid rows.
    For iRow As Integer = iTop - 1 To iBottom - 1
      dt_Data.Rows(iRow)("") = 3
    Next
  End Sub

#End Region

End Class
