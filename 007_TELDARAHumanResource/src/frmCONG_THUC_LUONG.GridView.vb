' Sets up the salary-formula form. On load it builds a two-column table of sample formula rows and
' binds it to the ucDetail and ucData grids. It then loads the records from
' bit1CongThucTinhLuong_Class into the cboCongThuc combo and puts the buttons in browse mode.
' Function keys are mapped to the bottom buttons, and SetFunctionStatus switches between browsing
' (add, edit, delete) and editing (save, undo). The shared dt field is reused, so CreateGridView
' must run before GetAll replaces it, because AddData writes into whatever table dt holds.
Imports TELDARA.CoreLib


Partial Public Class frmCONG_THUC_LUONG
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Data access object, created in Load; its GetAll result feeds the combo.
    ''' </summary>
    Dim obj As bit1CongThucTinhLuong_Class
    Dim isAddNew As Boolean

#Region "Binding data"

    Private Sub frmCONG_THUC_LUONG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Freezes as many columns as are fixed, so the header columns stay in place when the grid
        ' scrolls sideways.
        Me.fgDetail.Cols.Frozen = Me.fgDetail.Cols.Fixed
        Me.CreateGridView()
        Me.obj = New bit1CongThucTinhLuong_Class
        ' Replaces the sample table built by CreateGridView; from here on dt holds the GetAll
        ' records, which need the ID and Congthuc columns that the combo binds to.
        Me.dt = Me.obj.GetAll
        Me.isAddNew = False
        With Me.cboCongThuc
            .Data = Me.dt
            .ValueMember = "ID"
            .DisplayMember = "Congthuc"
            ' -1 leaves the combo with no formula selected.
            .SelectedIndex = -1
        End With
        Me.txtCongthuc.Enabled = False
        Me.isAddNew = True
        ' False is browse mode: Add, Edit and Delete are on, and Save and Undo are off.
        Me.SetFunctionStatus(False)
    End Sub

#End Region

#Region "Func xử lý dữ liệu trên grid và các nút bấm năm phía dưới form"

    Private Sub frmCONG_THUC_LUONG_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Each shortcut acts only if its button can take focus, so a disabled button ignores its
        ' key; the first match exits the handler.
        If e.KeyCode = Keys.F12 And Me.btnSave.CanFocus Then btnSave_Click(Me.btnSave, e) : Exit Sub
        If e.KeyCode = Keys.F10 And Me.btnClose.CanFocus Then btnClose_Click(Me.btnClose, e) : Exit Sub
        If e.KeyCode = Keys.F8 And Me.btnDelete.CanFocus Then btnDelete_Click(Me.btnDelete, e) : Exit Sub
        If e.KeyCode = Keys.F3 And Me.btnEdit.CanFocus Then btnEdit_Click(Me.btnEdit, e) : Exit Sub
        If e.KeyCode = Keys.F4 And Me.btnAdd.CanFocus Then btnAdd_Click(Me.btnAdd, e) : Exit Sub
        If e.KeyCode = Keys.Escape And Me.btnUndo.CanFocus Then btnUndo_Click(Me.btnUndo, e) : Exit Sub
        ' Escape undoes while Undo is available and otherwise closes the form.
        If e.KeyCode = Keys.Escape And Not Me.btnUndo.CanFocus Then btnClose_Click(Me.btnClose, e) : Exit Sub
        ' Keys with no matching button fall through to the base FormKeyDown handler.
        FormKeyDown(CType(sender, Form), e)
    End Sub

    Private Sub Form1_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

    End Sub

    ''' <summary>
    ''' True enables Save and Undo and disables Add, Edit and Delete; False does the reverse.
    ''' </summary>
    Private Sub SetFunctionStatus(ByVal status As Boolean)
        Me.btnAdd.Enabled() = Not status
        Me.btnEdit.Enabled() = Not status
        Me.btnDelete.Enabled() = Not status
        Me.btnSave.Enabled() = status
        Me.btnUndo.Enabled() = status
    End Sub

#End Region

#Region "Class Process Data"


#Region "Display Object"

    Private Sub CreateGridView()
        ' A new table on each call, so a repeated call does not append to earlier rows.
        Me.dt = New DataTable

        Dim colCongThuc As New DataColumn
        With colCongThuc
            .Caption = "Công thức"
            .ColumnName = "Congthuc"
            .DataType = GetType(System.String)
        End With
        Me.dt.Columns.Add(colCongThuc)

        Dim colDescription As New DataColumn
        With colDescription
            .Caption = "Mô tả"
            .ColumnName = "Description"
            .DataType = GetType(System.String)
        End With
        Me.dt.Columns.Add(colDescription)

        With Me.dt
            AddData("Item01", "Description 01")
            AddData("Item02", "Description 02")
            AddData("Item03", "Description 03")
            AddData("Item04", "Description 04")
            AddData("Item05", "Description 05")
            AddData("Item06", "Description 06")
            AddData("Item07", "Description 07")
            AddData("Item08", "Description 08")
            AddData("Item09", "Description 09")
            AddData("Item10", "Description 10")
            AddData("Item11", "Description 11")
            AddData("Item12", "Description 12")
            AddData("Item13", "Description 13")
            AddData("Item14", "Description 14")
            AddData("Item15", "Description 15")
            AddData("Item16", "Description 16")
            AddData("Item17", "Description 17")
            AddData("Item18", "Description 18")
            AddData("Item19", "Description 19")
            AddData("Item20", "Description 20")
            AddData("Item21", "Description 21")
            AddData("Item22", "Description 22")
            AddData("Item23", "Description 23")
            ' Rows 24 to 26 take the optional default and get an empty Description.
            AddData("Item24")
            AddData("Item25")
            AddData("Item26")
            AddData("Item27", "Description 27")
        End With

        With Me.ucDetail
            .ClearData()
            .SetDataSource(Me.dt)
            .AutoSizeColumns(Nothing, AutoSizeModeEnum.Fill)
        End With

        Me.InitGridStyle()

        With Me.ucData
            .ClearData()
            .SetDataSource(Me.dt)
            .AutoSizeColumns(Nothing, AutoSizeModeEnum.Fill)
        End With
    End Sub

    ''' <summary>
    ''' Appends one row to the current dt, which must already have Congthuc and Description columns;
    ''' for example, AddData("Item24") stores Item24 with an empty description.
    ''' </summary>
    Private Sub AddData(ByVal Name As String, Optional ByVal Description As String = "")
        With Me.dt
            Dim row As DataRow = .NewRow
            row("Congthuc") = Name
            row("Description") = Description
            .Rows.Add(row)
        End With
    End Sub

#End Region

#End Region

End Class
