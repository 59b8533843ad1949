' Builds a fixed in-memory table of fifteen report entries, each with an id, a name and a
' description, and binds it to the cboReport combo box so the user can choose a report. Every
' column name and cell value comes from PVenTwFIRdw5asmMPbqr by numeric key. The same three column
' keys name the columns when the table is built, address the cells when the rows are filled and
' set the combo box's value and display members, so all three uses must stay in step.
Partial Public Class frmHRM_BC_NS
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Tạo danh sách báo cáo và gán vào danh sách chọn
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadReportList()
        Dim dt As New DataTable()

        Dim dcId As New DataColumn(PVenTwFIRdw5asmMPbqr(517762), GetType(String))
        ' Empty-string defaults mean that a cell left unset on a row added with Rows.Add() holds
        ' an empty string rather than DBNull.
        dcId.DefaultValue = ""
        Dim dcName As New DataColumn(PVenTwFIRdw5asmMPbqr(517792), GetType(String))
        dcName.DefaultValue = ""
        Dim dcDescription As New DataColumn(PVenTwFIRdw5asmMPbqr(517818), GetType(String))
        dcDescription.DefaultValue = ""

        ' The rows below address cells by column name. The key used for each cell must therefore
        ' match the key that created the column, or the assignment fails because no such column
        ' exists.
        dt.Columns.Add(dcId)
        dt.Columns.Add(dcName)
        dt.Columns.Add(dcDescription)

        ' Each entry is appended as an empty row and then filled by its position. Indices 0 to 14
        ' rely on the table starting empty and on each Rows.Add() coming just before its three
        ' assignments. To insert a new entry after row 3, it must take index 4, and every later
        ' row index must shift up by one.
        dt.Rows.Add()
        dt.Rows(0)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(517834)
        dt.Rows(0)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(482510)
        dt.Rows(0)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(517884)

        dt.Rows.Add()
        dt.Rows(1)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(517916)
        dt.Rows(1)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(517966)
        dt.Rows(1)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(518010)

        dt.Rows.Add()
        dt.Rows(2)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(518074)
        dt.Rows(2)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(518120)
        dt.Rows(2)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(518160)

        dt.Rows.Add()
        dt.Rows(3)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(518182)
        dt.Rows(3)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(518226)
        dt.Rows(3)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(518270)

        dt.Rows.Add()
        dt.Rows(4)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(518342)
        dt.Rows(4)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(518406)
        dt.Rows(4)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(518454)

        dt.Rows.Add()
        dt.Rows(5)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(518526)
        dt.Rows(5)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(518576)
        dt.Rows(5)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(518616)

        dt.Rows.Add()
        dt.Rows(6)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(518670)
        dt.Rows(6)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(518740)
        dt.Rows(6)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(518792)

        dt.Rows.Add()
        dt.Rows(7)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(518854)
        dt.Rows(7)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(518918)
        dt.Rows(7)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(518962)

        dt.Rows.Add()
        dt.Rows(8)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(519032)
        dt.Rows(8)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(519104)
        dt.Rows(8)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(519148)

        dt.Rows.Add()
        dt.Rows(9)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(519226)
        dt.Rows(9)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(519294)
        dt.Rows(9)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(519334)

        dt.Rows.Add()
        dt.Rows(10)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(519406)
        dt.Rows(10)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(519470)
        dt.Rows(10)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(519522)

        dt.Rows.Add()
        dt.Rows(11)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(519598)
        dt.Rows(11)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(519660)
        dt.Rows(11)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(519718)

        dt.Rows.Add()
        dt.Rows(12)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(519782)
        dt.Rows(12)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(519842)
        dt.Rows(12)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(519890)

        dt.Rows.Add()
        dt.Rows(13)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(519952)
        dt.Rows(13)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(520028)
        dt.Rows(13)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(520072)

        dt.Rows.Add()
        ' This is the last entry, at index 14, which gives fifteen rows in all.
        dt.Rows(14)(PVenTwFIRdw5asmMPbqr(517762)) = PVenTwFIRdw5asmMPbqr(520128)
        dt.Rows(14)(PVenTwFIRdw5asmMPbqr(517792)) = PVenTwFIRdw5asmMPbqr(520234)
        dt.Rows(14)(PVenTwFIRdw5asmMPbqr(517818)) = PVenTwFIRdw5asmMPbqr(520312)

        ' The value and display members are set before DataSource so that binding picks up the id
        ' and name columns at once. SelectedValue then returns the id, and the list shows the
        ' name. The description column is filled but is not bound to the combo box here.
        Me.cboReport.ValueMember = PVenTwFIRdw5asmMPbqr(517762)
        Me.cboReport.DisplayMember = PVenTwFIRdw5asmMPbqr(517792)
        Me.cboReport.DataSource = dt
    End Sub

End Class
