' Keeps a detail DataTable in step with the selected cell of the main grid c1gDanhSach and writes
' the id chosen for that cell into it. Each row or column change calls showDetail, which filters
' the table's DefaultView by the row's COL_446128 value and the column's date UserData.
' CalculateSoCong then works on DefaultView(0): it clears that row, updates it, or adds one. It
' then fills the derived fields from htItems and the column style's UserData. Changed rows get
' COL_445484 set to True.
Imports TELDARA.Common
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions

Partial Public Class BangChamCongForm
    Inherits FormBase16

    Private dtblData As DataTable
    Private htItems As Hashtable

    Friend WithEvents imgList As System.Windows.Forms.ImageList

#Region "Methods"

    Public Sub CalculateSoCong()
        Dim idValue As Integer
        Dim newRow As DataRow
        Dim resetRow As DataRow

        If dtblData Is Nothing Then Return
        ' Fixed header rows and columns hold no data, so nothing is computed there.
        If c1gDanhSach.Row < c1gDanhSach.Rows.Fixed Or c1gDanhSach.Col < c1gDanhSach.Cols.Fixed Then Return
        If Not c1gDanhSach.Cols(c1gDanhSach.Col).Name.StartsWith("STR_445414") Then Return

        ' A null cell becomes 0, which takes the reset branch below.
        idValue = CInt(NZ(c1gDanhSach.GetData(c1gDanhSach.Row, c1gDanhSach.Col), 0))

        ' An empty id clears the filtered row's fields instead of deleting the row.
        If DataHelper.IsEmpty(idValue) Then
            If dtblData.DefaultView.Count > 0 Then
                'Reset dữ liệu
                resetRow = dtblData.DefaultView(0).Row
                resetRow("COL_265936") = 0
                resetRow("COL_6688") = 0
                resetRow("COL_265950") = DBNull.Value
                resetRow("COL_185882") = 0
                resetRow("COL_265974") = 0
                resetRow("COL_186062") = 0
                resetRow("COL_265992") = 0
                resetRow("COL_266010") = 0
                resetRow("COL_7122") = ""
                resetRow("COL_445484") = True
                ' Commits the pending edit through the form's binding manager, and the flag is set
                ' again afterwards.
                Me.BindingContext(dtblData).EndCurrentEdit()
                resetRow("COL_445484") = True
            End If
            Return
        End If

        ' Reuses the filtered row if there is one. A new row gets the same row key and column date
        ' that showDetail filters on.
        If dtblData.DefaultView.Count > 0 Then
            dtblData.DefaultView(0)("COL_265936") = idValue
        Else
            newRow = dtblData.NewRow()
            newRow("COL_6688") = c1gDanhSach.GetData(c1gDanhSach.Row, "COL_446128")
            newRow("COL_265950") = c1gDanhSach.Cols(c1gDanhSach.Col).UserData
            newRow("COL_265936") = idValue
            dtblData.Rows.Add(newRow)
            Me.BindingContext(dtblData).EndCurrentEdit()
        End If

        ' The derived fields are filled only when the stored id is nonzero.
        If NZ(dtblData.DefaultView(0)("COL_265936"), 0) <> 0 Then
            dtblData.DefaultView(0)("COL_185882") = NZ(c1gDanhSach.Cols(c1gDanhSach.Col).Style.UserData("COL_185882"), 0)
            dtblData.DefaultView(0)("COL_265974") = htItems(idValue)("COL_83890")
            ' Falls back to 1 when the column style has no COL_186062 entry.
            dtblData.DefaultView(0)("COL_186062") = NZ(c1gDanhSach.Cols(c1gDanhSach.Col).Style.UserData("COL_186062"), 1)
            ' Product rounded to two decimals, e.g. 2.5 × 1.333 = 3.3325 → 3.33.
            dtblData.DefaultView(0)("COL_265992") = Math.Round(dtblData.DefaultView(0)("COL_265974") * dtblData.DefaultView(0)("COL_186062"), 2)
            dtblData.DefaultView(0)("COL_266010") = htItems(idValue)("COL_446210")

            ' COL_7122 comes from htItems when COL_185882 is empty, otherwise from the column
            ' style.
            If DataHelper.IsEmpty(dtblData.DefaultView(0)("COL_185882")) Then
                dtblData.DefaultView(0)("COL_7122") = htItems(idValue)("COL_7122")
            Else
                dtblData.DefaultView(0)("COL_7122") = c1gDanhSach.Cols(c1gDanhSach.Col).Style.UserData("COL_13602")
            End If

            Me.BindingContext(dtblData).EndCurrentEdit()
            dtblData.DefaultView(0)("COL_445484") = True
        End If
    End Sub

#End Region

#Region "Grid events"

    ''' <summary>
    ''' Refreshes the detail filter on every cell move.
    ''' </summary>
    Private Sub c1gDanhSach_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1gDanhSach.AfterRowColChange
        showDetail()
    End Sub

    Public Sub showDetail()
        If dtblData Is Nothing Then Return

        ' Header cells and columns not named with the STR_445414 prefix get the same fixed filter.
        If c1gDanhSach.Row < c1gDanhSach.Rows.Fixed Or c1gDanhSach.Col < c1gDanhSach.Cols.Fixed Then
            dtblData.DefaultView.RowFilter = "STR_446238"
        ElseIf Not c1gDanhSach.Cols(c1gDanhSach.Col).Name.StartsWith("STR_445414") Then
            dtblData.DefaultView.RowFilter = "STR_446238"
        Else
            ' The date part uses ToShortDateString, so its format follows the current culture.
            dtblData.DefaultView.RowFilter = "STR_446258" & NZ(c1gDanhSach.GetData(c1gDanhSach.Row, "COL_446128"), 0) & "STR_446274" & CDate(c1gDanhSach.Cols(c1gDanhSach.Col).UserData).ToShortDateString() & "STR_40402"
        End If
    End Sub

    Private Sub c1gDetail_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles c1gDetail.AfterEdit
        ' Marks the edited detail row as changed.
        c1gDetail.Rows(e.Row)("COL_445484") = True
    End Sub

#End Region

End Class
