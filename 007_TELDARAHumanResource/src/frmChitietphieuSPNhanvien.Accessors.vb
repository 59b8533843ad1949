' Gives frmChitietphieuSPNhanvien a set of Shared helpers that share no state and act only on what
' they are passed. Most take their operands as Object, cast them with DirectCast or convert them
' with CStr, CDate or CInt, and then make one property read or write, method call or event
' subscription on a control, grid, DataTable or business object. A wrong runtime type fails with
' InvalidCastException at the cast inside the helper, and a Nothing operand passes the cast but
' fails when its member is used. The order of calls comes from the wrapped APIs: a row from
' NewTableRow stays detached until AddTableRow, an enumerator needs MoveNextItem before
' GetEnumeratorCurrent, and pending edits must be ended before GetTableChanges can see them. Every
' helper is marked NoInlining, so the JIT keeps each one as its own call frame.
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.CompilerServices
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input

Partial Public Class frmChitietphieuSPNhanvien
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Detaches a Validated handler. RemoveHandler with a delegate that is not attached does
    ''' nothing, so calling this before AddValidatedHandler keeps the handler from being attached
    ''' twice and firing twice per validation.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveValidatedHandler(e As Object, i As Object)
        RemoveHandler DirectCast(e, Control).Validated, DirectCast(i, EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddValidatedHandler(e As Object, i As Object)
        AddHandler DirectCast(e, Control).Validated, DirectCast(i, EventHandler)
    End Sub

    ''' <summary>
    ''' Detaches a grid StartEdit handler. It pairs with AddStartEditHandler the same way the
    ''' Validated helpers pair, and i must be a RowColEventHandler or the cast throws.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveStartEditHandler(e As Object, i As Object)
        RemoveHandler DirectCast(e, C1FlexGridBase).StartEdit, DirectCast(i, RowColEventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddStartEditHandler(e As Object, i As Object)
        AddHandler DirectCast(e, C1FlexGridBase).StartEdit, DirectCast(i, RowColEventHandler)
    End Sub

    ''' <summary>
    ''' DisplayMember picks the field shown in a list control. ValueMember, set by the next helper,
    ''' picks the field that SelectedValue reads and writes, so SetSelectedValue and
    ''' GetSelectedValue only match the bound data's key once ValueMember is set.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDisplayMember(e As Object, i As Object)
        DirectCast(e, ListControl).DisplayMember = DirectCast(i, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetValueMember(e As Object, i As Object)
        DirectCast(e, ListControl).ValueMember = DirectCast(i, String)
    End Sub

    ''' <summary>
    ''' Returns the table loaded by the given BoPhanClass instance, typed as Object so the caller
    ''' casts it back when needed.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LoadBoPhanTable(e As Object) As Object
        Return DirectCast(e, TELDARA.Dictionary.BoPhanClass).LoadTable()
    End Function

    ''' <summary>
    ''' Loads the detail rows for one _ID_PS value through the detail business object and returns
    ''' them as Object.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LoadChitietTable(e As Object, _ID_PS As Integer) As Object
        Return DirectCast(e, bit2PSSanXuatSP_DT_Chitiet_Class).LoadTable(_ID_PS)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetColumns(e As Object) As Object
        Return DirectCast(e, DataTable).Columns
    End Function

    ''' <summary>
    ''' DataColumnCollection.Add throws DuplicateNameException for a name already present. Checking
    ''' with ColumnsContains first lets AddColumn add a column only when it is missing. The name
    ''' match ignores case, so "ghi_chu" and "GHI_CHU" count as the same column.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ColumnsContains(e As Object, i As Object) As Boolean
        Return DirectCast(e, DataColumnCollection).Contains(DirectCast(i, String))
    End Function

    ''' <summary>
    ''' DefaultValue only fills rows created after it is set, for example by NewTableRow. Rows
    ''' already in the table keep their current values.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDefaultValue(e As Object, i As Object)
        DirectCast(e, DataColumn).DefaultValue = i
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddColumn(e As Object, i As Object)
        DirectCast(e, DataColumnCollection).Add(DirectCast(i, DataColumn))
    End Sub

    ''' <summary>
    ''' Assigning DataSource rebinds the grid to i. Columns added to the table before this call show
    ''' up in the grid, while columns added later depend on how the grid reacts to schema changes.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridDataSource(e As Object, i As Object)
        DirectCast(e, TELDARA.Controls.GridControl).DataSource = i
    End Sub

    ''' <summary>
    ''' Passes the table and an AutoSizeModeEnum through to the grid's own RestoreCaption.
    ''' BackupGridCaption below returns the value from the matching BackupCaption call.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RestoreGridCaption(e As Object, i As Object, o As TELDARA.CoreLib.AutoSizeModeEnum)
        DirectCast(e, TELDARA.Controls.GridControl).RestoreCaption(DirectCast(i, DataTable), o)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LoadSanXuat2Table(e As Object, _ID_PS As Integer) As Object
        Return DirectCast(e, bit2PSSanXuat2DT_Class).LoadTable(_ID_PS)
    End Function

    ''' <summary>
    ''' The Get and Set pairs for SO_CT, NGAY_CT, ID_BP and GHI_CHU move header fields between the
    ''' header business object and the form's inputs. The string setters cast with DirectCast, so
    ''' they accept only a String or Nothing and throw for any other boxed type.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSoCT(e As Object) As Object
        Return DirectCast(e, bit2PSSanXuat_Class).SO_CT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetNgayCT(e As Object) As DateTime
        Return DirectCast(e, bit2PSSanXuat_Class).NGAY_CT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetIdBP(e As Object) As Integer
        Return DirectCast(e, bit2PSSanXuat_Class).ID_BP
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSelectedValue(e As Object, i As Object)
        DirectCast(e, ListControl).SelectedValue = i
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGhiChu(e As Object) As Object
        Return DirectCast(e, bit2PSSanXuat_Class).GHI_CHU
    End Function

    ''' <summary>
    ''' C1TextBox.Text is the displayed text, while GetTextBoxValue returns the typed Value. For a
    ''' date or numeric box the two can differ, so a date is read through Value and then
    ''' ToDateValue.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxText(e As Object, i As Object)
        DirectCast(e, C1TextBox).Text = DirectCast(i, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTextBoxValue(e As Object) As Object
        Return DirectCast(e, C1TextBox).Value
    End Function

    ''' <summary>
    ''' CStr throws InvalidCastException on DBNull.Value, so a database field read through this
    ''' helper must not be null.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ToStringValue(e As Object) As Object
        Return CStr(e)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSoCT(e As Object, i As Object)
        DirectCast(e, bit2PSSanXuat_Class).SO_CT = DirectCast(i, String)
    End Sub

    ''' <summary>
    ''' CDate parses strings with the current culture, so "03/04/2020" becomes a different date
    ''' under day-first and month-first settings. CDate on DBNull.Value throws.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ToDateValue(e As Object) As DateTime
        Return CDate(e)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetNgayCT(e As Object, Value As DateTime)
        DirectCast(e, bit2PSSanXuat_Class).NGAY_CT = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSelectedValue(e As Object) As Object
        Return DirectCast(e, ListControl).SelectedValue
    End Function

    ''' <summary>
    ''' CInt rounds halves to the even integer: 2.5 becomes 2 and 3.5 becomes 4. Values outside the
    ''' Integer range throw OverflowException. ID_BP read from SelectedValue goes through this
    ''' conversion before SetIdBP.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ToIntegerValue(e As Object) As Integer
        Return CInt(e)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIdBP(e As Object, Value As Integer)
        DirectCast(e, bit2PSSanXuat_Class).ID_BP = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTextBoxText(e As Object) As Object
        Return DirectCast(e, C1TextBox).Text
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGhiChu(e As Object, i As Object)
        DirectCast(e, bit2PSSanXuat_Class).GHI_CHU = DirectCast(i, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPtTinhLuong(e As Object, Value As Integer)
        DirectCast(e, bit2PSSanXuat_Class).PT_TINHLUONG = Value
    End Sub

    ''' <summary>
    ''' ActionState is an integer kept on the FormBase. The set and get helpers read and write the
    ''' same property, and the form base gives its values their meaning.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFormActionState(e As Object, i As Integer)
        DirectCast(e, TELDARA.CoreLib.FormBase).ActionState = i
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFormActionState(e As Object) As Integer
        Return DirectCast(e, TELDARA.CoreLib.FormBase).ActionState
    End Function

    ''' <summary>
    ''' AllowEditing and AllowAddNew are set independently on the grid. AllowAddNew adds the grid's
    ''' new-row line, and that row can only be typed into while AllowEditing is also True.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAllowEditing(e As Object, i As Boolean)
        DirectCast(e, C1FlexGridBase).AllowEditing = i
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAllowAddNew(e As Object, i As Boolean)
        DirectCast(e, C1FlexGridBase).AllowAddNew = i
    End Sub

    ''' <summary>
    ''' Rows.Fixed and Cols.Fixed count the header rows and columns, so together they give the first
    ''' data cell for SelectGridCell. With one fixed row and one fixed column, that call is
    ''' Select(1, 1).
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFixedRows(e As Object) As Integer
        Return DirectCast(e, RowCollection).Fixed
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGridCols(e As Object) As Object
        Return DirectCast(e, C1FlexGridBase).Cols
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFixedCols(e As Object) As Integer
        Return DirectCast(e, ColumnCollection).Fixed
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SelectGridCell(e As Object, i As Integer, o As Integer)
        DirectCast(e, C1FlexGridBase).Select(i, o)
    End Sub

    ''' <summary>
    ''' Control.Focus returns False when the control cannot take focus at that moment, for example
    ''' when it is hidden or disabled, so the result tells whether the focus actually moved.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FocusControl(e As Object) As Boolean
        Return DirectCast(e, Control).Focus()
    End Function

    ''' <summary>
    ''' Today is the local date with its time part set to midnight.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetToday() As DateTime
        Return Today
    End Function

    ''' <summary>
    ''' Forwards ten arguments unchanged to FormBase.SetControlsVisible. Only the Boolean is typed
    ''' here, and the other nine pass through as Object.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CallSetControlsVisible(e As Object, i As Boolean, o As Object, s As Object, x As Object, y As Object, z As Object, aa As Object, ab As Object, ac As Object, ad As Object)
        DirectCast(e, TELDARA.CoreLib.FormBase).SetControlsVisible(i, o, s, x, y, z, aa, ab, ac, ad)
    End Sub

    ''' <summary>
    ''' Row is the grid's current row index. Read with GetGridCell, it gives the value of a named
    ''' column on the current row. A row below Rows.Fixed is a header row, not data.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGridRow(e As Object) As Integer
        Return DirectCast(e, C1FlexGridBase).Row
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGridCell(e As Object, i As Integer, o As Object) As Object
        Return DirectCast(e, C1FlexGridBase)(i, DirectCast(o, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetObjectValueOf(e As Object) As Object
        Return e
    End Function

    ''' <summary>
    ''' Delegates to DataHelper.GetValue with both operands untouched.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDataValue(e As Object, i As Object) As Object
        Return TELDARA.Extensions.DataHelper.GetValue(e, i)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IntegerToString(e As Integer) As Object
        Return CStr(e)
    End Function

    ''' <summary>
    ''' String.Concat joins its parts in order, so Concat3("A", "B", "C") returns "ABC". Any
    ''' non-String operand fails the DirectCast before the concatenation runs.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function Concat3(e As Object, i As Object, o As Object) As Object
        Return String.Concat(DirectCast(e, String), DirectCast(i, String), DirectCast(o, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDefaultView(e As Object) As Object
        Return DirectCast(e, DataTable).DefaultView
    End Function

    ''' <summary>
    ''' RowFilter uses DataColumn expression syntax and applies at once to the view. Every control
    ''' bound to the table's DefaultView then shows only the matching rows, and an expression that
    ''' does not parse throws when it is assigned.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRowFilter(e As Object, i As Object)
        DirectCast(e, DataView).RowFilter = DirectCast(i, String)
    End Sub

    ''' <summary>
    ''' StrComp returns -1, 0 or 1. With o True the comparison ignores case, so "abc" against "ABC"
    ''' gives 0. With o False the comparison is binary and the same pair is non-zero.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CompareStrings(e As Object, i As Object, o As Boolean) As Integer
        Return StrComp(DirectCast(e, String), DirectCast(i, String), If(o, CompareMethod.Text, CompareMethod.Binary))
    End Function

    ''' <summary>
    ''' Forwards the control, ErrorProvider, message text and icon alignment to Fx.SetErrPro.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetErrorProvider(e As Object, i As Object, o As Object, s As ErrorIconAlignment)
        TELDARA.CoreLib.Fx.SetErrPro(DirectCast(e, Control), DirectCast(i, ErrorProvider), DirectCast(o, String), s)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function Concat2(e As Object, i As Object) As Object
        Return String.Concat(DirectCast(e, String), DirectCast(i, String))
    End Function

    ''' <summary>
    ''' SelectedIndex is -1 when the combo box has no selected item, which lets a caller detect an
    ''' empty selection before reading SelectedValue.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSelectedIndex(e As Object) As Integer
        Return DirectCast(e, ComboBox).SelectedIndex
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ShowThongBao(e As Object, i As MessageBoxButtons, o As MessageBoxIcon, s As ContentAlignment, x As Object, y As TELDARA.CoreLib.eDefaultButton) As DialogResult
        Return TELDARA.CoreLib.Fx.ThongBao(DirectCast(e, String), i, o, s, DirectCast(x, String), y)
    End Function

    ''' <summary>
    ''' NewLateBinding.LateCall looks up member o on e by name at run time. It takes parallel arrays
    ''' for the arguments, argument names, type arguments and copy-back flags, and aa says whether
    ''' the return value is ignored. A missing member throws MissingMemberException.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LateCallMethod(e As Object, i As Type, o As Object, s As Object, x As Object, y As Object, z As Object, aa As Boolean) As Object
        Return NewLateBinding.LateCall(e, i, DirectCast(o, String), DirectCast(s, Object()), DirectCast(x, String()), DirectCast(y, Type()), DirectCast(z, Boolean()), aa)
    End Function

    ''' <summary>
    ''' Calls the one-argument Subtotal overload, which takes only an aggregate kind and no grouping
    ''' range.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ClearSubtotal(e As Object, i As AggregateEnum)
        DirectCast(e, C1FlexGridBase).Subtotal(i)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSubtotalPosition(e As Object, i As SubtotalPositionEnum)
        DirectCast(e, C1FlexGridBase).SubtotalPosition = i
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetColumnByName(e As Object, i As Object) As Object
        Return DirectCast(e, ColumnCollection)(DirectCast(i, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetColumnIndex(e As Object) As Integer
        Return DirectCast(e, Column).Index
    End Function

    ''' <summary>
    ''' Maps to C1FlexGrid Subtotal(function, level, groupFrom, groupTo, totalOn, caption). The grid
    ''' groups on columns s through x and aggregates column y. The column positions come from
    ''' GetColumnByName and GetColumnIndex, which turn a column name into the index this call needs.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddSubtotal(e As Object, i As AggregateEnum, o As Integer, s As Integer, x As Integer, y As Integer, z As Object)
        DirectCast(e, C1FlexGridBase).Subtotal(i, o, s, x, y, DirectCast(z, String))
    End Sub

    ''' <summary>
    ''' SetProjectError loads the exception into the VB Err object, and ClearProjectError resets it.
    ''' The two calls are expected around handling of a caught exception.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLastError(e As Object)
        ProjectData.SetProjectError(DirectCast(e, Exception))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ClearLastError()
        ProjectData.ClearProjectError()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGridDataSource(e As Object) As Object
        Return DirectCast(e, TELDARA.Controls.GridControl).DataSource
    End Function

    ''' <summary>
    ''' Passes a table and two strings to Db.ColumnToString and returns its result as Object.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function JoinColumnValues(e As Object, i As Object, o As Object) As Object
        Return TELDARA.CoreLib.Db.ColumnToString(DirectCast(e, DataTable), DirectCast(i, String), DirectCast(o, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSessionIdDV() As Integer
        Return TELDARA.CoreLib.SessionHelper.ID_DV
    End Function

    ''' <summary>
    ''' Loads the staff list for one unit and one department. The unit id can come from
    ''' GetSessionIdDV and the department id from the selected department.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LoadNhanSuTheoBoPhan(e As Object, _ID_DV As Integer, _ID_BP As Integer) As Object
        Return DirectCast(e, bit2NhanSuHoSo).LoadDanhSachNhanSuTheoBoPhan(_ID_DV, _ID_BP)
    End Function

    ''' <summary>
    ''' KetQua_Dialog is the result of the checked-list selection dialog, and CheckedItems holds
    ''' what the user ticked there.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCheckedListDialogResult(e As Object) As DialogResult
        Return DirectCast(e, TELDARA.CoreSystem.SelectCheckedListClass).KetQua_Dialog
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCheckedItems(e As Object) As Object
        Return DirectCast(e, TELDARA.CoreSystem.SelectCheckedListClass).CheckedItems
    End Function

    ''' <summary>
    ''' A DataView enumerator starts before its first item, so MoveNextItem must return True before
    ''' GetEnumeratorCurrent is read. Each Current is a DataRowView that GetRowViewValue reads by
    ''' column name.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetViewEnumerator(e As Object) As Object
        Return DirectCast(e, DataView).GetEnumerator()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetEnumeratorCurrent(e As Object) As Object
        Return DirectCast(e, IEnumerator).Current
    End Function

    ''' <summary>
    ''' NewRow builds a row with the table's schema and column defaults but leaves it detached. It
    ''' counts for nothing until it is passed to AddTableRow together with the collection from
    ''' GetTableRows.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function NewTableRow(e As Object) As Object
        Return DirectCast(e, DataTable).NewRow()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRowViewValue(e As Object, i As Object) As Object
        Return DirectCast(e, DataRowView)(DirectCast(i, String))
    End Function

    ''' <summary>
    ''' Writes a column by name. An unknown column name throws ArgumentException, and a value the
    ''' column type cannot hold throws when it is assigned.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRowValue(e As Object, i As Object, o As Object)
        DirectCast(e, DataRow)(DirectCast(i, String)) = o
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTableRows(e As Object) As Object
        Return DirectCast(e, DataTable).Rows
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddTableRow(e As Object, i As Object)
        DirectCast(e, DataRowCollection).Add(DirectCast(i, DataRow))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function MoveNextItem(e As Object) As Boolean
        Return DirectCast(e, IEnumerator).MoveNext()
    End Function

    ''' <summary>
    ''' ToString on an exception includes its type, message and stack trace. InnerException, read by
    ''' GetInnerException, is Nothing when no exception is wrapped.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ExceptionToString(e As Object) As Object
        Return DirectCast(e, Exception).ToString()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ShowMessageBox(e As Object) As DialogResult
        Return MessageBox.Show(DirectCast(e, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetInnerException(e As Object) As Object
        Return DirectCast(e, Exception).InnerException
    End Function

    ''' <summary>
    ''' Hands the exception to LogHelper.SaveException.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub LogException(e As Object)
        TELDARA.CoreLib.LogHelper.SaveException(DirectCast(e, Exception))
    End Sub

    ''' <summary>
    ''' Owner is Nothing when the form was shown without an owner form.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFormOwner(e As Object) As Object
        Return DirectCast(e, Form).Owner
    End Function

    ''' <summary>
    ''' Forwards ten arguments to FormBase.SetPermission with the first cast to Form and returns its
    ''' Boolean result. The no-permission message and CloseTheForm sit beside it.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CallSetPermission(e As Object, i As Object, o As Object, s As Object, x As Object, y As Object, z As Object, aa As Object, ab As Object, ac As Object, ad As Object) As Boolean
        Return DirectCast(e, TELDARA.CoreLib.FormBase).SetPermission(DirectCast(i, Form), o, s, x, y, z, aa, ab, ac, ad)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetNoPermissionMessage() As Object
        Return TELDARA.CoreLib.App.Message_NoPermition
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CloseTheForm(e As Object)
        DirectCast(e, Form).Close()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function BackupGridCaption(e As Object) As Object
        Return DirectCast(e, TELDARA.Controls.GridControl).BackupCaption()
    End Function

    ''' <summary>
    ''' KeyCode holds only the key without modifiers, and Control reports the Ctrl state separately,
    ''' so Ctrl+S gives KeyCode Keys.S with IsControlKeyDown True.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetKeyCode(e As Object) As Keys
        Return DirectCast(e, KeyEventArgs).KeyCode
    End Function

    ''' <summary>
    ''' Reads the Visible and Enabled state of a tool strip item.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsItemVisible(e As Object) As Boolean
        Return DirectCast(e, ToolStripItem).Visible
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsItemEnabled(e As Object) As Boolean
        Return DirectCast(e, ToolStripItem).Enabled
    End Function

    ''' <summary>
    ''' Forwards the text, integer, icon and alignment unchanged to Fx.Alert.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ShowAlert(e As Object, i As Integer, o As MessageBoxIcon, s As ContentAlignment)
        TELDARA.CoreLib.Fx.Alert(DirectCast(e, String), i, o, s)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsControlKeyDown(e As Object) As Boolean
        Return DirectCast(e, KeyEventArgs).Control
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFormWindowState(e As Object) As FormWindowState
        Return DirectCast(e, Form).WindowState
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFormWindowState(e As Object, i As FormWindowState)
        DirectCast(e, Form).WindowState = i
    End Sub

    ''' <summary>
    ''' Passes the form and key event to Fx.HandleNextTAB.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CallHandleNextTab(e As Object, i As Object)
        TELDARA.CoreLib.Fx.HandleNextTAB(DirectCast(e, Form), DirectCast(i, KeyEventArgs))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetConfirmCancelUpdateMessage() As Object
        Return TELDARA.CoreLib.App.Message_ConfirmCancelUpdate
    End Function

    ''' <summary>
    ''' Setting Cancel to True on a CancelEventArgs stops the operation that raised the event, such
    ''' as closing the form or leaving a control during validation.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCancel(e As Object, i As Boolean)
        DirectCast(e, System.ComponentModel.CancelEventArgs).Cancel = i
    End Sub

    ''' <summary>
    ''' FinishEditing commits the grid's open cell editor and returns False when the edit cannot be
    ''' committed. Until that happens, the typed value has not reached the data source.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FinishGridEditing(e As Object) As Boolean
        Return DirectCast(e, C1FlexGridBase).FinishEditing()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlBindingContext(e As Object) As Object
        Return DirectCast(e, Control).BindingContext
    End Function

    ''' <summary>
    ''' The BindingContext indexer returns the BindingManagerBase for a data source, and
    ''' EndCurrentEdit pushes that manager's pending row edit into the table. Without this step, an
    ''' edited row can be left out of GetTableChanges.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBindingManager(e As Object, i As Object) As Object
        Return DirectCast(e, BindingContext)(i)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub EndBindingEdit(e As Object)
        DirectCast(e, BindingManagerBase).EndCurrentEdit()
    End Sub

    ''' <summary>
    ''' Starts a database transaction through Db.BeginTransaction, which is to be called before
    ''' Insert or Update on the header object.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub DbBeginTransaction()
        TELDARA.CoreLib.Db.BeginTransaction()
    End Sub

    ''' <summary>
    ''' Insert and Update return the header business object's Integer result unchanged.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function InsertSanXuat(e As Object) As Integer
        Return DirectCast(e, bit2PSSanXuat_Class).Insert()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function UpdateSanXuat(e As Object) As Integer
        Return DirectCast(e, bit2PSSanXuat_Class).Update()
    End Function

    ''' <summary>
    ''' GetChanges returns a new table holding only the added, modified and deleted rows. It returns
    ''' Nothing when the table has no pending changes, so a caller must check for Nothing before
    ''' using the result.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTableChanges(e As Object) As Object
        Return DirectCast(e, DataTable).GetChanges()
    End Function

End Class
