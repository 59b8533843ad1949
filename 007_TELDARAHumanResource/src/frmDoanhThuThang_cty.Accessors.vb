' Shared helpers that each take their target as Object, cast it with DirectCast to one concrete
' type, then read or write one property or make one call. They let code that holds things only as
' Object reach several kinds of value: grids, tool strips and form settings; list views and text
' boxes; DataTable rows and columns; and the clsHRM_DOANHTHU_THANG and clsHRM_Doanhthu_Bophan
' entities with their Insert, Update and Exist calls. SetLastError and ClearLastError change the
' VB Err object, which is shared state; the other helpers keep no state and act only on their
' arguments. Where a helper uses DirectCast, a target of the wrong runtime type throws
' InvalidCastException, and a Nothing target passes the cast but throws NullReferenceException on
' the member access.
Imports Microsoft.VisualBasic.CompilerServices
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports TELDARA.Controls
Imports TELDARA.CoreLib

Partial Public Class frmDoanhThuThang_cty
    Inherits TELDARA.CoreLib.FormBase16

    Friend Shared Sub SetShowCursor(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, C1FlexGridBase).ShowCursor = value
    End Sub

    ''' <summary>
    ''' value is DirectCast, not converted, so only a String or Nothing is accepted here.
    ''' </summary>
    Friend Shared Sub SetStyleInfo(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1FlexGridBase).StyleInfo = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' These three getters return the form's fields typed as Object, so the result must be cast
    ''' again before use, and the target must be this form class itself, not just any form.
    ''' </summary>
    Friend Shared Function GetBtnBot_BP(ByVal target As Object) As Object
        Return DirectCast(target, frmDoanhThuThang_cty).btnBot_BP
    End Function

    Friend Shared Function GetBtnThem_BP(ByVal target As Object) As Object
        Return DirectCast(target, frmDoanhThuThang_cty).btnThem_BP
    End Function

    Friend Shared Function GetChkAp_BP(ByVal target As Object) As Object
        Return DirectCast(target, frmDoanhThuThang_cty).chkAp_BP
    End Function

    ''' <summary>
    ''' ButtonBase covers Button, CheckBox and RadioButton, so one helper serves all of them.
    ''' </summary>
    Friend Shared Sub SetButtonAutoSize(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, ButtonBase).AutoSize = value
    End Sub

    Friend Shared Function GetToolStripItems(ByVal target As Object) As Object
        Return DirectCast(target, ToolStrip).Items
    End Function

    Friend Shared Function GetCopyToolStripMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, frmDoanhThuThang_cty).CopyToolStripMenuItem
    End Function

    Friend Shared Function GetCopyToolStripMenuItem1(ByVal target As Object) As Object
        Return DirectCast(target, frmDoanhThuThang_cty).CopyToolStripMenuItem1
    End Function

    Friend Shared Function GetPasteToolStripMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, frmDoanhThuThang_cty).PasteToolStripMenuItem
    End Function

    ''' <summary>
    ''' items must be an array whose element type is ToolStripItem or a subclass. Array covariance
    ''' lets a ToolStripMenuItem() pass the cast, but a List or a single item throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Shared Sub AddToolStripItems(ByVal target As Object, ByVal items As Object)
        DirectCast(target, ToolStripItemCollection).AddRange(DirectCast(items, ToolStripItem()))
    End Sub

    Friend Shared Sub SetToolStripItemName(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ToolStripItem).Name = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetToolStripItemSize(ByVal target As Object, ByVal value As System.Drawing.Size)
        DirectCast(target, ToolStripItem).Size = value
    End Sub

    Friend Shared Sub SetToolStripItemText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ToolStripItem).Text = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetAutoScaleBaseSize(ByVal target As Object, ByVal value As System.Drawing.Size)
        DirectCast(target, Form).AutoScaleBaseSize = value
    End Sub

    Friend Shared Sub SetFormClientSize(ByVal target As Object, ByVal value As System.Drawing.Size)
        DirectCast(target, Form).ClientSize = value
    End Sub

    Friend Shared Function GetChildControls(ByVal target As Object) As Object
        Return DirectCast(target, Control).Controls
    End Function

    Friend Shared Sub SetControlFont(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Control).Font = DirectCast(value, System.Drawing.Font)
    End Sub

    ''' <summary>
    ''' The cast is to C1RibbonForm rather than Form, so a plain Form throws here even though it
    ''' also has FormBorderStyle.
    ''' </summary>
    Friend Shared Sub SetFormBorderStyle(ByVal target As Object, ByVal value As FormBorderStyle)
        DirectCast(target, C1.Win.Ribbon.C1RibbonForm).FormBorderStyle = value
    End Sub

    ''' <summary>
    ''' With KeyPreview True the form receives key events before the focused control does.
    ''' </summary>
    Friend Shared Sub SetKeyPreview(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Form).KeyPreview = value
    End Sub

    Friend Shared Sub SetMaximizeBox(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Form).MaximizeBox = value
    End Sub

    Friend Shared Sub SetMinimizeBox(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Form).MinimizeBox = value
    End Sub

    Friend Shared Sub SetControlName(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Control).Name = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetStartPosition(ByVal target As Object, ByVal value As FormStartPosition)
        DirectCast(target, Form).StartPosition = value
    End Sub

    Friend Shared Sub SetFormText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Form).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' ResumeControlLayout and ResumeFormLayout have identical bodies. Passing False resumes
    ''' without an immediate layout pass, which PerformControlLayout can supply later.
    ''' </summary>
    Friend Shared Sub ResumeControlLayout(ByVal target As Object, ByVal performLayout As Boolean)
        DirectCast(target, Control).ResumeLayout(performLayout)
    End Sub

    ''' <summary>
    ''' The target must implement ISupportInitialize; EndInit closes an earlier BeginInit on the
    ''' same component.
    ''' </summary>
    Friend Shared Sub EndInitialize(ByVal target As Object)
        DirectCast(target, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Friend Shared Sub PerformControlLayout(ByVal target As Object)
        DirectCast(target, Control).PerformLayout()
    End Sub

    Friend Shared Sub ResumeFormLayout(ByVal target As Object, ByVal performLayout As Boolean)
        DirectCast(target, Control).ResumeLayout(performLayout)
    End Sub

    ''' <summary>
    ''' ActionState is reached through FormBase, so the target must derive from it; values pass
    ''' through with no range check.
    ''' </summary>
    Friend Shared Sub SetActionState(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, FormBase).ActionState = value
    End Sub

    Friend Shared Function GetActionState(ByVal target As Object) As Integer
        Return DirectCast(target, FormBase).ActionState
    End Function

    Friend Shared Sub SetControlVisible(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Control).Visible = value
    End Sub

    Friend Shared Sub SetDropDownReadOnly(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, C1DropDownControl).ReadOnly = value
    End Sub

    ''' <summary>
    ''' Returns Control.Focus's result, which is False when the control cannot take focus, for
    ''' example while hidden or disabled.
    ''' </summary>
    Friend Shared Function FocusControl(ByVal target As Object) As Boolean
        Return DirectCast(target, Control).Focus()
    End Function

    Friend Shared Sub SetControlEnabled(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Control).Enabled = value
    End Sub

    Friend Shared Sub SetPanel2Collapsed(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, SplitContainer).Panel2Collapsed = value
    End Sub

    ''' <summary>
    ''' Today is the local date with its time part at midnight.
    ''' </summary>
    Friend Shared Function GetToday() As Date
        Return Today
    End Function

    ''' <summary>
    ''' CStr on an Integer gives its decimal digits, for example 7 becomes "7" and -12 becomes
    ''' "-12".
    ''' </summary>
    Friend Shared Function IntegerToString(ByVal value As Integer) As Object
        Return CStr(value)
    End Function

    ''' <summary>
    ''' Each part is DirectCast to String, so a number or date throws instead of converting. A
    ''' Nothing part joins as empty text, so ConcatThree("a", Nothing, "b") returns "ab".
    ''' </summary>
    Friend Shared Function ConcatThree(ByVal first As Object, ByVal second As Object, ByVal third As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String) & DirectCast(third, String)
    End Function

    Friend Shared Sub SetTextBoxValue(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1TextBox).Value = value
    End Sub

    Friend Shared Function GetTableRows(ByVal target As Object) As Object
        Return DirectCast(target, DataTable).Rows
    End Function

    ''' <summary>
    ''' GetTableRows, GetRowCount and GetRowAt let a caller walk a DataTable as Object. Valid
    ''' indexes run from 0 to GetRowCount - 1, and any other index throws IndexOutOfRangeException.
    ''' </summary>
    Friend Shared Function GetRowCount(ByVal target As Object) As Integer
        Return DirectCast(target, DataRowCollection).Count
    End Function

    Friend Shared Function GetRowAt(ByVal target As Object, ByVal index As Integer) As Object
        Return DirectCast(target, DataRowCollection)(index)
    End Function

    Friend Shared Function GetRowItem(ByVal target As Object, ByVal columnName As Object) As Object
        Return DirectCast(target, DataRow)(DirectCast(columnName, String))
    End Function

    Friend Shared Function CopyValue(ByVal value As Object) As Object
        Return value
    End Function

    Friend Shared Function GetListViewItems(ByVal target As Object) As Object
        Return DirectCast(target, ListView).Items
    End Function

    Friend Shared Function GetListViewItemCount(ByVal target As Object) As Integer
        Return DirectCast(target, ListView.ListViewItemCollection).Count
    End Function

    ''' <summary>
    ''' Same indexing rule as the row helpers: 0 up to GetListViewItemCount - 1.
    ''' </summary>
    Friend Shared Function GetListViewItemAt(ByVal target As Object, ByVal index As Integer) As Object
        Return DirectCast(target, ListView.ListViewItemCollection)(index)
    End Function

    Friend Shared Sub SetItemSelected(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, ListViewItem).Selected = value
    End Sub

    Friend Shared Sub SetItemFocused(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, ListViewItem).Focused = value
    End Sub

    ''' <summary>
    ''' SelectedInfo belongs to the TELDARA ListViewControl, so a standard ListView target throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Shared Function GetListSelectedInfo(ByVal target As Object) As Object
        Return DirectCast(target, ListViewControl).SelectedInfo
    End Function

    ''' <summary>
    ''' row must be an actual DataRow; a DataRowView taken from a bound control fails the cast.
    ''' </summary>
    Friend Shared Sub ImportDoanhThuFromRow(ByVal target As Object, ByVal row As Object)
        DirectCast(target, clsHRM_DOANHTHU_THANG).ImportFromDR(DirectCast(row, DataRow))
    End Sub

    Friend Shared Function GetDoanhThu(ByVal target As Object) As Double
        Return DirectCast(target, clsHRM_DOANHTHU_THANG).DOANH_THU
    End Function

    Friend Shared Function GetDoanhThuGoc(ByVal target As Object) As Double
        Return DirectCast(target, clsHRM_DOANHTHU_THANG).DOANH_THU_GOC
    End Function

    Friend Shared Function GetHeSoDoanhThu(ByVal target As Object) As Double
        Return DirectCast(target, clsHRM_DOANHTHU_THANG).HESO_DTHU
    End Function

    Friend Shared Function GetThangAp(ByVal target As Object) As Date
        Return DirectCast(target, clsHRM_DOANHTHU_THANG).THANG_AP
    End Function

    Friend Shared Function GetTextBoxValue(ByVal target As Object) As Object
        Return DirectCast(target, C1TextBox).Value
    End Function

    ''' <summary>
    ''' CDate parses text by the current regional settings, so the same text can give different
    ''' dates on different machines. DBNull or unparseable text throws InvalidCastException.
    ''' </summary>
    Friend Shared Function ToDateValue(ByVal value As Object) As Date
        Return CDate(value)
    End Function

    Friend Shared Sub SetThangAp(ByVal target As Object, ByVal Value As Date)
        DirectCast(target, clsHRM_DOANHTHU_THANG).THANG_AP = Value
    End Sub

    ''' <summary>
    ''' CDbl also parses text by the current culture, so a decimal separator that does not match can
    ''' change the value or throw. DBNull throws InvalidCastException.
    ''' </summary>
    Friend Shared Function ToDoubleValue(ByVal value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Shared Sub SetDoanhThu(ByVal target As Object, ByVal Value As Double)
        DirectCast(target, clsHRM_DOANHTHU_THANG).DOANH_THU = Value
    End Sub

    Friend Shared Sub SetDoanhThuGoc(ByVal target As Object, ByVal Value As Double)
        DirectCast(target, clsHRM_DOANHTHU_THANG).DOANH_THU_GOC = Value
    End Sub

    Friend Shared Sub SetHeSoDoanhThu(ByVal target As Object, ByVal Value As Double)
        DirectCast(target, clsHRM_DOANHTHU_THANG).HESO_DTHU = Value
    End Sub

    ''' <summary>
    ''' Performs a late-bound indexer or default-property read, like target(args) on an Object in
    ''' VB. argumentNames may be Nothing when all arguments are positional, and a mismatch shows up
    ''' only at run time.
    ''' </summary>
    Friend Shared Function GetIndexedValue(ByVal target As Object, ByVal arguments As Object, ByVal argumentNames As Object) As Object
        Return NewLateBinding.LateIndexGet(target, DirectCast(arguments, Object()), DirectCast(argumentNames, String()))
    End Function

    ''' <summary>
    ''' CInt rounds halves to even: 2.5 gives 2, 3.5 gives 4 and -1.5 gives -2. Values outside the
    ''' Integer range throw OverflowException.
    ''' </summary>
    Friend Shared Function ToIntegerValue(ByVal value As Object) As Integer
        Return CInt(value)
    End Function

    Friend Shared Sub SetColumnDefaultValue(ByVal target As Object, ByVal value As Object)
        DirectCast(target, DataColumn).DefaultValue = value
    End Sub

    Friend Shared Function GetTableColumns(ByVal target As Object) As Object
        Return DirectCast(target, DataTable).Columns
    End Function

    ''' <summary>
    ''' Add throws DuplicateNameException if the table already has a column of that name, so the
    ''' same column cannot be added twice.
    ''' </summary>
    Friend Shared Sub AddTableColumn(ByVal target As Object, ByVal column As Object)
        DirectCast(target, DataColumnCollection).Add(DirectCast(column, DataColumn))
    End Sub

    ''' <summary>
    ''' DataSource, RestoreCaption and BackupCaption come from the TELDARA GridControl, so the
    ''' target must be that control.
    ''' </summary>
    Friend Shared Sub SetGridDataSource(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GridControl).DataSource = value
    End Sub

    Friend Shared Sub RestoreGridCaption(ByVal target As Object, ByVal table As Object, ByVal mode As AutoSizeModeEnum)
        DirectCast(target, GridControl).RestoreCaption(DirectCast(table, DataTable), mode)
    End Sub

    ''' <summary>
    ''' Uses VB comparison rules. With textCompare True, "abc" equals "ABC", and Nothing equals an
    ''' empty string. A number against numeric text is compared as numbers.
    ''' </summary>
    Friend Shared Function ObjectsEqual(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
        Return Operators.ConditionalCompareObjectEqual(left, right, textCompare)
    End Function

    ''' <summary>
    ''' &amp; on two Objects is late bound: numbers and dates become text, and Nothing adds nothing.
    ''' </summary>
    Friend Shared Function ConcatObjects(ByVal left As Object, ByVal right As Object) As Object
        Return left & right
    End Function

    Friend Shared Function ObjectToString(ByVal value As Object) As Object
        Return CStr(value)
    End Function

    ''' <summary>
    ''' With cancel True the value being typed is dropped; with False it is committed to the grid's
    ''' data. Running this before EndBindingEdit keeps the last edited cell out of a pending state.
    ''' </summary>
    Friend Shared Function FinishGridEditing(ByVal target As Object, ByVal cancel As Boolean) As Boolean
        Return DirectCast(target, C1FlexGridBase).FinishEditing(cancel)
    End Function

    Friend Shared Function GetFormBindingContext(ByVal target As Object) As Object
        Return DirectCast(target, ContainerControl).BindingContext
    End Function

    ''' <summary>
    ''' The BindingContext indexer returns the manager for that exact data source object and creates
    ''' one on first use. A different object, even one with equal content, gets a different manager.
    ''' </summary>
    Friend Shared Function GetBindingManager(ByVal target As Object, ByVal dataSource As Object) As Object
        Return DirectCast(target, BindingContext)(dataSource)
    End Function

    ''' <summary>
    ''' EndCurrentEdit pushes the pending edit of the current row into the data source. Without it,
    ''' that row can be missing from GetTableChanges.
    ''' </summary>
    Friend Shared Sub EndBindingEdit(ByVal target As Object)
        DirectCast(target, BindingManagerBase).EndCurrentEdit()
    End Sub

    ''' <summary>
    ''' GetChanges returns a new table holding only added, modified or deleted rows, or Nothing when
    ''' there are none, so the result needs a Nothing check.
    ''' </summary>
    Friend Shared Function GetTableChanges(ByVal target As Object) As Object
        Return DirectCast(target, DataTable).GetChanges()
    End Function

    Friend Shared Function GetDoanhThuId(ByVal target As Object) As Integer
        Return DirectCast(target, clsHRM_DOANHTHU_THANG).ID_DTHU
    End Function

    Friend Shared Sub SetBoPhanDoanhThuId(ByVal target As Object, ByVal Value As Integer)
        DirectCast(target, clsHRM_Doanhthu_Bophan).ID_DTHU = Value
    End Sub

    Friend Shared Sub SetBoPhanId(ByVal target As Object, ByVal Value As Integer)
        DirectCast(target, clsHRM_Doanhthu_Bophan).ID_BP = Value
    End Sub

    ''' <summary>
    ''' Insert and Update results are the entity's own Integer return, passed back unchanged.
    ''' </summary>
    Friend Shared Function InsertBoPhan(ByVal target As Object) As Integer
        Return DirectCast(target, clsHRM_Doanhthu_Bophan).Insert()
    End Function

    ''' <summary>
    ''' AcceptChanges marks rows Unchanged and removes deleted ones, so GetTableChanges returns
    ''' Nothing afterwards. Calling it before saving finishes loses the record of what still needs
    ''' saving.
    ''' </summary>
    Friend Shared Sub AcceptTableChanges(ByVal target As Object)
        DirectCast(target, DataTable).AcceptChanges()
    End Sub

    ''' <summary>
    ''' SetProjectError and ClearProjectError set and clear the VB Err object, as a VB Catch block
    ''' does. Clearing afterwards stops a stale exception staying in Err.
    ''' </summary>
    Friend Shared Sub SetLastError(ByVal ex As Object)
        ProjectData.SetProjectError(DirectCast(ex, Exception))
    End Sub

    Friend Shared Function GetErrorMessageText() As Object
        Return App.Message_Error
    End Function

    Friend Shared Function GetExceptionMessage(ByVal ex As Object) As Object
        Return DirectCast(ex, Exception).Message
    End Function

    Friend Shared Function ConcatTwo(ByVal first As Object, ByVal second As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String)
    End Function

    ''' <summary>
    ''' All three arguments are DirectCast to String; a Nothing stack trace still passes the cast.
    ''' </summary>
    Friend Shared Sub SaveLogToFile(ByVal title As Object, ByVal message As Object, ByVal stackTrace As Object)
        LogHelper.SaveToFile(DirectCast(title, String), DirectCast(message, String), DirectCast(stackTrace, String))
    End Sub

    Friend Shared Sub ClearLastError()
        ProjectData.ClearProjectError()
    End Sub

    Friend Shared Function ObjectsNotEqual(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
        Return Operators.ConditionalCompareObjectNotEqual(left, right, textCompare)
    End Function

    Friend Shared Function GetBoPhanId(ByVal target As Object) As Integer
        Return DirectCast(target, clsHRM_Doanhthu_Bophan).ID_BP
    End Function

    Friend Shared Function GetBoPhanDoanhThuId(ByVal target As Object) As Integer
        Return DirectCast(target, clsHRM_Doanhthu_Bophan).ID_DTHU
    End Function

    Friend Shared Function UpdateBoPhan(ByVal target As Object) As Integer
        Return DirectCast(target, clsHRM_Doanhthu_Bophan).Update()
    End Function

    ''' <summary>
    ''' Writes by column name. An unknown name, or a value that does not fit the column's DataType,
    ''' throws ArgumentException.
    ''' </summary>
    Friend Shared Sub SetRowItem(ByVal target As Object, ByVal columnName As Object, ByVal value As Object)
        DirectCast(target, DataRow)(DirectCast(columnName, String)) = value
    End Sub

    Friend Shared Function LoadDoanhThuTable(ByVal target As Object) As Object
        Return DirectCast(target, clsHRM_DOANHTHU_THANG).LoadTable()
    End Function

    Friend Shared Sub FillListView(ByVal target As Object, ByVal table As Object)
        DirectCast(target, ListViewControl).Fill(DirectCast(table, DataTable))
    End Sub

    Friend Shared Sub SelectControl(ByVal target As Object)
        DirectCast(target, Control).Select()
    End Sub

    Friend Shared Function BackupGridCaption(ByVal target As Object) As Object
        Return DirectCast(target, GridControl).BackupCaption()
    End Function

    ''' <summary>
    ''' Owner is Nothing for a form shown without an owner, and ActivateForm on that result would
    ''' throw NullReferenceException.
    ''' </summary>
    Friend Shared Function GetOwnerForm(ByVal target As Object) As Object
        Return DirectCast(target, Form).Owner
    End Function

    Friend Shared Sub ActivateForm(ByVal target As Object)
        DirectCast(target, Form).Activate()
    End Sub

    ''' <summary>
    ''' Text is the editor's displayed string, so it follows the edit format rather than holding a
    ''' Date.
    ''' </summary>
    Friend Shared Function GetDateEditText(ByVal target As Object) As Object
        Return DirectCast(target, C1DateEdit).Text
    End Function

    ''' <summary>
    ''' Returns -1, 0 or 1, and Nothing counts as empty text. With textCompare False the compare is
    ''' ordinal, so "a" against "B" gives 1 because lowercase codes sort after uppercase; with True,
    ''' case is ignored and the result is -1.
    ''' </summary>
    Friend Shared Function CompareStrings(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Integer
        Return Operators.CompareString(DirectCast(left, String), DirectCast(right, String), textCompare)
    End Function

    ''' <summary>
    ''' message and caption must be String. The DialogResult reports which button was pressed, for
    ''' example DialogResult.Yes on a Yes/No prompt.
    ''' </summary>
    Friend Shared Function ThongBaoMessage(ByVal message As Object, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal alignment As System.Drawing.ContentAlignment, ByVal caption As Object, ByVal defaultButton As eDefaultButton) As DialogResult
        Return Fx.ThongBao(DirectCast(message, String), buttons, icon, alignment, DirectCast(caption, String), defaultButton)
    End Function

    Friend Shared Function ExistDate(ByVal target As Object, ByVal THANG_AP As Date) As Boolean
        Return DirectCast(target, clsHRM_DOANHTHU_THANG).Exist_date(THANG_AP)
    End Function

    Friend Shared Function InsertDoanhThu(ByVal target As Object) As Integer
        Return DirectCast(target, clsHRM_DOANHTHU_THANG).Insert()
    End Function

    ''' <summary>
    ''' Unlike ExistDate, this passes ID_DTHU along with THANG_AP; both return the entity's Boolean
    ''' answer unchanged.
    ''' </summary>
    Friend Shared Function ExistDoanhThu(ByVal target As Object, ByVal THANG_AP As Date, ByVal ID_DTHU As Integer) As Boolean
        Return DirectCast(target, clsHRM_DOANHTHU_THANG).Exist(THANG_AP, ID_DTHU)
    End Function

    Friend Shared Function UpdateDoanhThu(ByVal target As Object) As Integer
        Return DirectCast(target, clsHRM_DOANHTHU_THANG).Update()
    End Function
End Class
