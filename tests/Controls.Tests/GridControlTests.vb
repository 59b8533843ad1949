Imports System.IO
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports Xunit

Public Class GridControlTests

    ''' <summary>Exposes the grid's key handling to the tests.</summary>
    Private Class TestGrid
        Inherits GridControl
        Public Sub PressKey(keys As Keys)
            OnKeyDown(New KeyEventArgs(keys))
        End Sub
    End Class

    Private Shared Function Table() As DataTable
        Dim dt As New DataTable("Goods")
        dt.Columns.Add("Code", GetType(String))
        dt.Columns.Add("Name", GetType(String))
        dt.Columns.Add("Amount", GetType(Decimal))
        dt.Columns.Add("Grp", GetType(String))
        dt.Rows.Add("A1", "Apple", 10D, "F")
        dt.Rows.Add("B2", "Banana", 5.5D, "F")
        dt.Rows.Add("C3", "Carrot", 2D, "V")
        Return dt
    End Function

    Private Shared Function BoundGrid(dt As DataTable) As TestGrid
        Dim g As New TestGrid()
        g.DataSource = dt
        g.FormatCaption("Code:Mã;Name:Tên;Amount:Số tiền:#,##0.##")
        Return g
    End Function

    <Fact>
    Public Sub Editing_a_cell_writes_the_bound_row_and_ValidateEdit_can_refuse_it()
        Dim dt As DataTable = Table()
        Dim g As TestGrid = BoundGrid(dt)
        AddHandler g.ValidateEdit, Sub(s, e) e.Cancel = (g.Editor.Text = "")
        Dim nameCol As Integer = g.Cols("Name").Index
        Assert.True(g.StartEditing(2, nameCol))
        g.Editor.Text = "Blueberry"
        Assert.True(g.FinishEditing(False))
        Assert.Equal("Blueberry", dt.Rows(1)("Name"))
        Assert.True(g.StartEditing(2, nameCol))
        g.Editor.Text = ""
        Assert.False(g.FinishEditing(False))
        Assert.Equal("Blueberry", dt.Rows(1)("Name"))
    End Sub

    <Fact>
    Public Sub Export_with_the_forms_default_flags_writes_captions_and_rows()
        Dim g As TestGrid = BoundGrid(Table())
        Dim frm As New ExportParameterForm()
        frm.CalculateFlags()
        Assert.True(frm.Flags.HasFlag(FileFlags.OpenXml))
        Dim file As String = Path.Combine(Path.GetTempPath(), "grid_" & Guid.NewGuid().ToString("N") & ".xlsx")
        g.SaveExcel(file, "Goods", frm.Flags)
        Using fs As New FileStream(file, FileMode.Open, FileAccess.Read)
            Dim sh = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheet("Goods")
            Assert.Equal("Mã", sh.GetRow(0).GetCell(1).StringCellValue)
            Assert.Equal("Banana", sh.GetRow(2).GetCell(2).StringCellValue)
            Assert.Equal(5.5, sh.GetRow(2).GetCell(3).NumericCellValue)
            Assert.Equal(3, sh.LastRowNum)
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub FormatCaption_orders_listed_columns_and_hides_the_rest()
        Dim g As TestGrid = BoundGrid(Table())
        Assert.Equal({"Code", "Name", "Amount"}, {g.Cols(1).Name, g.Cols(2).Name, g.Cols(3).Name})
        Assert.Equal("Tên", g.Cols(2).Caption)
        Assert.False(g.Cols("Grp").Visible)
        Assert.Equal(TELDARA.CoreLib.App.NumericFormat, g.Cols("Amount").Format)
    End Sub

    <Fact>
    Public Sub Shift_Delete_clears_an_editable_cell_only()
        Dim dt As DataTable = Table()
        Dim g As TestGrid = BoundGrid(dt)
        Dim edits As Integer = 0
        AddHandler g.AfterEdit, Sub(s, e) edits += 1
        g.Select(1, g.Cols("Name").Index)
        g.PressKey(Keys.Shift Or Keys.Delete)
        Assert.True(IsDBNull(dt.Rows(0)("Name")))
        g.Cols("Code").AllowEditing = False
        g.BypassNonEdit = False
        g.Select(1, g.Cols("Code").Index)
        g.PressKey(Keys.Shift Or Keys.Delete)
        Assert.Equal("A1", dt.Rows(0)("Code"))
        Assert.Equal(1, edits)
    End Sub

    <Fact>
    Public Sub Moving_sideways_skips_read_only_columns()
        Dim g As TestGrid = BoundGrid(Table())
        g.Cols("Name").AllowEditing = False
        g.Select(1, g.Cols("Code").Index)
        g.Select(1, g.Cols("Name").Index)
        Assert.Equal(g.Cols("Amount").Index, g.Col)
    End Sub

    <Fact>
    Public Sub SetupSubtotals_adds_grand_total_and_group_rows()
        Dim g As TestGrid = BoundGrid(Table())
        g.SetupSubtotals("Amount", "Grp")
        Dim amount As Integer = g.Cols("Amount").Index
        Assert.Equal(17.5, CDbl(g(1, amount)))
        Assert.Equal(15.5, CDbl(g(2, amount)))
        Assert.Equal(2.0, CDbl(g(5, amount)))
        Assert.Equal("Grp: V", g(5, g.Cols("Grp").Index))
    End Sub

    <Fact>
    Public Sub RestoreCaption_gives_back_scroll_bars_and_a_date_format()
        Dim dt As DataTable = Table()
        dt.Columns.Add("Day", GetType(DateTime))
        Dim g As TestGrid = BoundGrid(dt)
        g.ScrollAutoHide = False
        g.ScrollBars = ScrollBars.Both
        g.Cols("Day").Format = "dd/MM/yyyy"
        g.BackupCaption()
        g.Cols("Day").Format = ""
        g.RestoreCaption()
        Assert.Equal(ScrollBars.Both, g.ScrollBars)
        Assert.Equal("dd/MM/yyyy", g.Cols("Day").Format)
    End Sub

    <Fact>
    Public Sub SelectItem_without_a_match_falls_back_to_the_first_data_row()
        Dim g As TestGrid = BoundGrid(Table())
        Assert.Equal(3, g.SelectItem("C3", "Code"))
        Assert.Equal(1, g.SelectItem("none", "Code"))
        Assert.Equal(1, g.Row)
    End Sub
End Class
