Imports TELDARA.Controls
Imports Xunit

Public Class InputControlTests

    <Fact>
    Public Sub DateControl_takes_typed_text_and_reads_empty_as_1900()
        Dim d As New DateControl()
        d.Text = New DateTime(2026, 3, 9).ToString("d")
        Assert.Equal(New DateTime(2026, 3, 9), d.Data)
        d.Value = DBNull.Value
        Assert.Equal(New DateTime(1900, 1, 1), d.Data)
    End Sub

    <Fact>
    Public Sub NumericControl_resets_an_empty_value_to_zero()
        Dim n As New NumericControl()
        n.Text = (1234.5).ToString()
        Assert.Equal(1234.5, n.Data)
        n.Value = DBNull.Value
        Assert.Equal(0.0, n.Data)
        Assert.Equal(0D, n.Value)
    End Sub

    <Fact>
    Public Sub DropDownControl_clears_ID_and_linked_text_when_emptied()
        Dim link As New TextBox() With {.Text = "old"}
        Dim dd As New DropDownControl() With {.ID = 7, .LinkControl = link}
        dd.Text = "kept"
        dd.ValidatedAction(dd, EventArgs.Empty)
        Assert.Equal(7, dd.ID)
        dd.Text = ""
        dd.ValidatedAction(dd, EventArgs.Empty)
        Assert.Equal(0, dd.ID)
        Assert.Equal("", link.Text)
    End Sub

    <Fact>
    Public Sub ComboListControl_typing_selects_the_first_row_matching_any_display_field()
        Dim dt As New DataTable()
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Code", GetType(String))
        dt.Columns.Add("Name", GetType(String))
        dt.Rows.Add(1, "KH01", "Alpha")
        dt.Rows.Add(2, "KH02", "Beta")
        Dim c As New ComboListControl() With {.DisplayColumns = "Code:Mã:60;Name:Tên:120"}
        c.SetupDataSource(dt, "Code:Mã:60;Name:Tên:120", "Code", "ID")
        c.Text = "bet"
        Assert.Equal(1, c.SelectedIndex)
        Assert.Equal(2, c.SelectedInfo("ID", 0))
        c.Text = "zzz"
        Assert.Equal(1, c.SelectedIndex)
    End Sub

    <Fact>
    Public Sub BitsComboBox_binding_again_keeps_the_drop_down_width()
        Dim dt As New DataTable()
        dt.Columns.Add("Name", GetType(String))
        dt.Rows.Add("Alpha")
        Dim c As New BitsComboBox() With {.DropDownWidth = 150}
        c.Datasource = dt
        c.Datasource = dt
        Assert.Equal(150, c.DropDownWidth)
    End Sub

    <Fact>
    Public Sub BitsComboBox_typing_over_the_selected_text_gives_the_typed_item()
        Dim c As New BitsComboBox() With {.AutoFillStyle = BitsComboBox.enmAutoFillStyle.ItemText}
        c.Items.AddRange({"2025", "2026"})
        ' Keys as Mono delivers them (WM_CHAR, WM_KEYUP; a digit's key code is its character); a message box the
        ' control shows on a fault is closed.
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim type = Sub(keys As String)
                       For Each k In keys
                           For Each msg In {&H102, &H101}
                               wndProc.Invoke(c, {Message.Create(c.Handle, msg, New IntPtr(AscW(k)), IntPtr.Zero)})
                           Next
                       Next
                   End Sub
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList().ForEach(Sub(x) x.Close())
        closer.Start()
        Using f As New Form()
            f.Controls.Add(c)
            f.Show()
            c.Text = "2025"
            c.Focus()
            c.SelectAll()
            type("2")
            Assert.Equal("025", c.SelectedText)
            type("026")
            Assert.Equal("2026", c.Text)
        End Using
        closer.Stop()
    End Sub
End Class
