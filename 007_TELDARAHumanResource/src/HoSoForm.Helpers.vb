' Gathers shared helper functions for HoSoForm. Each takes loosely typed Object arguments, casts
' them with DirectCast to one concrete Windows Forms, ComponentOne, ADO.NET or project type, and
' forwards to a single member of that type. No helper keeps state of its own: every result comes
' from the argument objects or from static members such as Application.StartupPath, Cursors and
' DataHelper. An argument of the wrong runtime type throws InvalidCastException, and a Nothing
' argument whose member is then used throws NullReferenceException. Every helper is marked
' NoInlining, so the JIT keeps each one as a separate call.
Imports System.Windows.Forms
Imports System.IO
Imports System.Runtime.CompilerServices
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.Extensions
Imports System.ComponentModel

Partial Public Class HoSoForm
    Inherits CoreLib.FormBase16

    ''' <summary>
    ''' Passes source and key unchanged to DataHelper.GetValue, so key matching and the result for a
    ''' missing key are decided there.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDataValue(source As Object, key As Object) As Object
        Return DataHelper.GetValue(source, key)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSelectedValue(control As Object, value As Object)
        ' Setting SelectedValue searches the items for one whose ValueMember field equals value
        ' and selects its index. No match sets SelectedIndex to -1, and a ListControl with an
        ' empty ValueMember throws InvalidOperationException.
        DirectCast(control, ListControl).SelectedValue = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetExceptionMessage(ex As Object) As Object
        ' Returns only the outermost exception's Message; text from any InnerException is not
        ' included.
        Return DirectCast(ex, Exception).Message
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ShowAlert(message As Object, duration As Integer, icon As MessageBoxIcon, alignment As ContentAlignment)
        Fx.Alert(DirectCast(message, String), duration, icon, alignment)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetStartupPath() As Object
        ' StartupPath is the folder of the running executable with no trailing separator, so a
        ' file name joined to it with ConcatText must start with a backslash.
        Return Application.StartupPath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatText(first As Object, second As Object) As Object
        ' The & operator treats a Nothing string as empty, so ConcatText(Nothing, "x") gives "x".
        ' Both arguments must already be String, because DirectCast does not convert numbers or
        ' other types.
        Return DirectCast(first, String) & DirectCast(second, String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LoadDataSet(query As Object, flag As Boolean) As Object
        Return Db.LoadDataSet(DirectCast(query, String), flag)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function DirectoryExists(path As Object) As Boolean
        ' Directory.Exists returns False instead of throwing for a Nothing, empty or malformed
        ' path or one the process cannot access, so False does not prove the folder is absent.
        Return Directory.Exists(DirectCast(path, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FileExists(path As Object) As Boolean
        ' File.Exists follows the same rule and also returns False for a path that names a
        ' directory.
        Return File.Exists(DirectCast(path, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ReadXmlFile(dataSet As Object, path As Object) As XmlReadMode
        ' ReadXml returns the XmlReadMode it used and adds the file's rows to the DataSet. A
        ' missing file makes it throw, so checking FileExists beforehand avoids that exception.
        Return DirectCast(dataSet, DataSet).ReadXml(DirectCast(path, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function BackupGridCaption(grid As Object) As Object
        ' RestoreGridCaption casts its captions argument to DataTable, so a result from this call
        ' can be handed back there only if it is a DataTable.
        Return DirectCast(grid, GridControl).BackupCaption()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSelectedTab(dockingTab As Object, page As Object)
        DirectCast(dockingTab, C1DockingTab).SelectedTab = DirectCast(page, C1DockingTabPage)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOwnerForm(form As Object) As Object
        ' Owner is Nothing for a form shown without an owner, and ActivateForm(GetOwnerForm(f))
        ' would then throw; test the result first.
        Return DirectCast(form, Form).Owner
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ActivateForm(form As Object)
        ' Activate brings the form to the front only while the application is active; otherwise
        ' Windows flashes its taskbar button.
        DirectCast(form, Form).Activate()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetKeyCode(args As Object) As Keys
        ' KeyCode drops modifier flags, so Shift+Tab and Tab both report Keys.Tab.
        Return DirectCast(args, KeyEventArgs).KeyCode
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsControlVisible(control As Object) As Boolean
        ' Visible reads False while any parent container is hidden, even when this control's own
        ' Visible was set to True.
        Return DirectCast(control, Control).Visible
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsControlEnabled(control As Object) As Boolean
        ' Enabled likewise reads False while any parent is disabled.
        Return DirectCast(control, Control).Enabled
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub HandleNextTabKey(form As Object, args As Object)
        Fx.HandleNextTAB(DirectCast(form, Form), DirectCast(args, KeyEventArgs))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub DisposeComponent(component As Object)
        ' After Dispose the component must not be passed to any other helper here, since its
        ' members can throw ObjectDisposedException.
        DirectCast(component, Component).Dispose()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSelectedTab(dockingTab As Object) As Object
        ' Returns the page currently shown, as Object. Comparing it by reference with a known
        ' C1DockingTabPage tells which page is active.
        Return DirectCast(dockingTab, C1DockingTab).SelectedTab
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCancel(args As Object, cancel As Boolean)
        ' Setting True tells the operation that raised the event, such as a closing form, to stop;
        ' passing False clears a cancel that an earlier handler set.
        DirectCast(args, CancelEventArgs).Cancel = cancel
    End Sub

    ''' <summary>
    ''' GetHoSoId and GetLyLichId read the same-named ID_DT property from two different control
    ''' types. The cast must match the control actually passed: a bit2NhanSuLyLich given to
    ''' GetHoSoId throws InvalidCastException.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoId(control As Object) As Integer
        Return DirectCast(control, bit2NhanSuHoSo).ID_DT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ResetHoSo(control As Object)
        DirectCast(control, bit2NhanSuHoSo).ResetValue()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichId(control As Object) As Integer
        Return DirectCast(control, bit2NhanSuLyLich).ID_DT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ResetLyLich(control As Object)
        DirectCast(control, bit2NhanSuLyLich).ResetValue()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function LoadFamilyRelations(control As Object, ID_DT As Integer) As Object
        ' The result of LoadQHGD comes back typed as Object, so it can go to SetGridDataSource
        ' without a cast.
        Return DirectCast(control, bit2NhanSuQHGD).LoadQHGD(ID_DT)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridDataSource(grid As Object, dataSource As Object)
        DirectCast(grid, GridControl).DataSource = dataSource
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRelationKinds(control As Object) As Object
        ' SetStyleDataMap casts its map to IDictionary, so the Get_Qhe result can serve as a
        ' column DataMap only if it implements that interface.
        Return DirectCast(control, bit2NhanSuQHGD).Get_Qhe()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGridStyles(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Styles
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCellStyle(styles As Object, name As Object) As Object
        ' Reading a style by name and adding one by name are separate helpers, so a caller can
        ' reuse an existing style instead of adding it again.
        Return DirectCast(styles, CellStyleCollection)(DirectCast(name, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function AddCellStyle(styles As Object, name As Object) As Object
        Return DirectCast(styles, CellStyleCollection).Add(DirectCast(name, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetStyleDataMap(style As Object, map As Object)
        ' DataMap makes cells drawn with this style show the dictionary value for each stored key.
        ' For example, with the map {1 → "A", 2 → "B"}, a cell holding 2 displays "B". Hashtable
        ' and Dictionary(Of K, V) both implement the non-generic IDictionary required here.
        DirectCast(style, CellStyle).DataMap = DirectCast(map, IDictionary)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGridColumns(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Cols
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetColumn(columns As Object, name As Object) As Object
        Return DirectCast(columns, ColumnCollection)(DirectCast(name, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRowColStyle(rowCol As Object, style As Object)
        ' A column from GetColumn is a RowCol, so GetColumn followed by SetRowColStyle attaches a
        ' style, including any DataMap, to every cell of that column.
        DirectCast(rowCol, RowCol).Style = DirectCast(style, CellStyle)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RestoreGridCaption(grid As Object, captions As Object, sizeMode As AutoSizeModeEnum)
        ' captions must be a DataTable; sizeMode is passed to RestoreCaption, which decides how
        ' columns are sized afterwards.
        DirectCast(grid, GridControl).RestoreCaption(DirectCast(captions, DataTable), sizeMode)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ImportInsurance(control As Object, row As Object)
        ' Copies fields from the DataRow into the bit2NhanSuBHXH control; ResetInsurance calls
        ' ResetValue on the same control type.
        DirectCast(control, bit2NhanSuBHXH).ImportFromDR(DirectCast(row, DataRow))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ResetInsurance(control As Object)
        DirectCast(control, bit2NhanSuBHXH).ResetValue()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetContractStartDate(control As Object) As DateTime
        ' GetContractStartDate and GetContractEndDate both return DateTime values that
        ' CompareDates can order.
        Return DirectCast(control, bit2QTrHDLD).NGAY_BDHD
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CompareDates(first As DateTime, second As DateTime) As Integer
        ' DateTime.Compare returns a negative number, zero or a positive number, not strictly -1,
        ' 0 or 1, so test the sign. It compares ticks only and ignores Kind. For a start of 1
        ' March and an end of 28 February in the same year, the result is positive, meaning the
        ' start falls after the end.
        Return DateTime.Compare(first, second)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxValue(textBox As Object, value As Object)
        ' Value is assigned as Object, so a DateTime, text or DBNull.Value can be given;
        ' IsValueDbNull then tells whether the box holds no value.
        DirectCast(textBox, C1TextBox).Value = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetContractEndDate(control As Object) As DateTime
        Return DirectCast(control, bit2QTrHDLD).NGAY_KTHD
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetContractTypeId(control As Object) As Integer
        Return DirectCast(control, bit2QTrHDLD).ID_HDONG
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSelectedIndex(comboBox As Object, index As Integer)
        ' Index -1 clears the selection, and any other index outside 0 to Items.Count - 1 throws
        ' ArgumentOutOfRangeException.
        DirectCast(comboBox, ComboBox).SelectedIndex = index
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetContractId(control As Object) As Integer
        Return DirectCast(control, bit2QTrHDLD).ID_QTHDLD
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSalaryOtherAllowance(control As Object) As Decimal
        ' The salary getters return Decimal while the allowance getters below return Double. An
        ' expression mixing them becomes Double and loses Decimal's exact base-10 digits.
        Return DirectCast(control, bit2QTrTangGiamLuong).PC_KHAC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetNumericText(edit As Object, text As Object)
        ' text must already be a String. An Integer such as the result of GetSalaryStepMonths goes
        ' through IntegerToText first.
        DirectCast(edit, C1NumericEdit).Text = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSalaryCoefficient(control As Object) As Decimal
        Return DirectCast(control, bit2QTrTangGiamLuong).HE_SO_LUONG
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSalaryStepMonths(control As Object) As Integer
        Return DirectCast(control, bit2QTrTangGiamLuong).SO_THANG_XLL
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IntegerToText(value As Integer) As Object
        ' CStr of an Integer gives plain digits with no group separators: 12 becomes "12" and -3
        ' becomes "-3".
        Return CStr(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSalaryPercent(control As Object) As Decimal
        Return DirectCast(control, bit2QTrTangGiamLuong).PTR_LUONG
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSalaryChangeDate(control As Object) As DateTime
        Return DirectCast(control, bit2QTrTangGiamLuong).NGAY_TGL
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSalaryChangeId(control As Object) As Integer
        Return DirectCast(control, bit2QTrTangGiamLuong).ID_QTTGL
    End Function

    ''' <summary>
    ''' Each allowance getter returns one PC_ property of a bit2QTrPhuCap control as Double.
    ''' Together with GetAllowanceDate and GetAllowanceId, they expose one allowance record field by
    ''' field.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceCvu(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_CVU
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceUdai(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_UDAI
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceTrachNhiem(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_TRACH_NHIEM
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceThuHut(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_THU_HUT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceDocHai(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_DOC_HAI
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceKhuVuc(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_KHU_VUC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceDacThu(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_DAC_THU
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceDc(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_DC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceKhac(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_KHAC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceCc(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_CC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceCtp(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_CTP
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceTx(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_TX
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceTc(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_TC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceC3(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_C3
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceTg(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_TG
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceNg(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_NG
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceTn(control As Object) As Double
        Return DirectCast(control, bit2QTrPhuCap).PC_TN
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceDate(control As Object) As DateTime
        Return DirectCast(control, bit2QTrPhuCap).NGAY_AD
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAllowanceId(control As Object) As Integer
        Return DirectCast(control, bit2QTrPhuCap).ID_PC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetWaitCursor() As Object
        ' Pair this with SetControlCursor and GetDefaultCursor: set the wait cursor before a slow
        ' step and the default cursor afterwards, in a Finally block if the step can throw, or the
        ' wait cursor stays on.
        Return Cursors.WaitCursor
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlCursor(control As Object, cursor As Object)
        DirectCast(control, Control).Cursor = DirectCast(cursor, Cursor)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ShowControl(control As Object)
        ' Show sets Visible to True, yet a control inside a hidden parent still stays hidden, and
        ' IsControlVisible reports False for it.
        DirectCast(control, Control).Show()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDefaultCursor() As Object
        Return Cursors.Default
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRowCount(rows As Object) As Integer
        ' Count includes the fixed header rows, so data rows number Count - Fixed. With Count 11
        ' and Fixed 1 there are 10 data rows, at indexes 1 to 10.
        Return DirectCast(rows, RowCollection).Count
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFixedRowCount(rows As Object) As Integer
        Return DirectCast(rows, RowCollection).Fixed
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCurrentRow(grid As Object) As Integer
        ' Row uses the same numbering as Count, so compare it with GetFixedRowCount before reading
        ' cells, since an index below Fixed is not a data row.
        Return DirectCast(grid, C1FlexGridBase).Row
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCellValue(grid As Object, row As Integer, columnName As Object) As Object
        ' The cell's raw value comes back as Object and may be DBNull. The conversion helpers
        ' below throw InvalidCastException on DBNull, so check for it first.
        Return DirectCast(grid, C1FlexGridBase)(row, DirectCast(columnName, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ToIntegerValue(value As Object) As Integer
        ' CInt rounds halves to even, so 2.5 gives 2 and 3.5 gives 4. A numeric string such as
        ' "12" converts, and Nothing gives 0.
        Return CInt(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ToTextValue(value As Object) As Object
        Return CStr(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ToBooleanValue(value As Object) As Boolean
        ' CBool maps 0 to False and any other number to True, and accepts "True" and "False" in
        ' any letter case.
        Return CBool(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTextBoxText(textBox As Object) As Object
        Return DirectCast(textBox, TextBox).Text
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function TrimText(text As Object) As Object
        ' VB Trim removes leading and trailing space characters but not tabs or line breaks. It
        ' returns an empty string for Nothing, so its result is never Nothing.
        Return Trim(DirectCast(text, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetMaDt(control As Object, value As Object)
        ' The text setters cast to String, so a number must pass through ToTextValue before
        ' reaching them.
        DirectCast(control, bit2NhanSuHoSo).MA_DT = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTenDt(control As Object, value As Object)
        DirectCast(control, bit2NhanSuHoSo).TEN_DT = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBiDanh(control As Object, value As Object)
        DirectCast(control, bit2NhanSuHoSo).BI_DANH = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsRadioChecked(radioButton As Object) As Boolean
        ' The fully qualified name ties this cast to the Windows Forms RadioButton.
        Return DirectCast(radioButton, System.Windows.Forms.RadioButton).Checked
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ChooseValue(condition As Boolean, truePart As Object, falsePart As Object) As Object
        ' IIf evaluates both truePart and falsePart before choosing, so neither may be an
        ' expression that fails or has side effects. The chosen value comes back as Object.
        Return IIf(condition, truePart, falsePart)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGioiTinh(control As Object, Value As Integer)
        ' SetGioiTinh and SetTtHn take Integer, so an Object from ChooseValue must go through
        ' ToIntegerValue first. For example, ChooseValue(True, 1, 0) yields a boxed 1, which
        ' converts to 1.
        DirectCast(control, bit2NhanSuHoSo).GIOI_TINH = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTtHn(control As Object, Value As Integer)
        DirectCast(control, bit2NhanSuHoSo).TT_HN = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsValueDbNull(textBox As Object) As Boolean
        ' True when the box holds DBNull. ToDateValue(GetTextBoxValue(box)) would then throw
        ' InvalidCastException, so test this before converting.
        Return DirectCast(textBox, C1TextBox).ValueIsDbNull
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTextBoxValue(textBox As Object) As Object
        Return DirectCast(textBox, C1TextBox).Value
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ToDateValue(value As Object) As DateTime
        ' CDate parses strings using the current culture's date order, so the meaning of "03/04"
        ' depends on regional settings; a DateTime passes through unchanged.
        Return CDate(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetNgaySinh(control As Object, Value As DateTime)
        DirectCast(control, bit2NhanSuHoSo).NGAY_SINH = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsNumericValue(value As Object) As Boolean
        ' IsNumeric is False for Nothing and empty strings and True for numeric text such as "42".
        ' Checking it before ToIntegerValue avoids the InvalidCastException that CInt raises on
        ' other text.
        Return IsNumeric(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIdTinh(control As Object, Value As Integer)
        ' The ID setters take Integer, so an Object value, such as one from GetDataValue or
        ' GetCellValue, must be converted with ToIntegerValue before it is passed.
        DirectCast(control, bit2NhanSuHoSo).ID_TINH = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIdDtoc(control As Object, Value As Integer)
        DirectCast(control, bit2NhanSuHoSo).ID_DTOC = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIdTgiao(control As Object, Value As Integer)
        DirectCast(control, bit2NhanSuHoSo).ID_TGIAO = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIdQgia(control As Object, Value As Integer)
        DirectCast(control, bit2NhanSuHoSo).ID_QGIA = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIdTinhQq(control As Object, Value As Integer)
        ' ID_TINH_QQ, ID_HUYEN_QQ, ID_PXA_QQ and DIA_CHI_QQ form one set of place fields. Each
        ' setter writes only its own property, so changing one level does not clear the others.
        DirectCast(control, bit2NhanSuHoSo).ID_TINH_QQ = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIdHuyenQq(control As Object, Value As Integer)
        DirectCast(control, bit2NhanSuHoSo).ID_HUYEN_QQ = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIdPxaQq(control As Object, Value As Integer)
        DirectCast(control, bit2NhanSuHoSo).ID_PXA_QQ = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDiaChiQq(control As Object, value As Object)
        ' value must be a String; TrimText output fits, and it is never Nothing.
        DirectCast(control, bit2NhanSuHoSo).DIA_CHI_QQ = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIdTinhHk(control As Object, Value As Integer)
        ' The _HK setters below form a second set of place fields parallel to the _QQ set, and
        ' each is also set independently.
        DirectCast(control, bit2NhanSuHoSo).ID_TINH_HK = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIdHuyenHk(control As Object, Value As Integer)
        DirectCast(control, bit2NhanSuHoSo).ID_HUYEN_HK = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIdPxaHk(control As Object, Value As Integer)
        DirectCast(control, bit2NhanSuHoSo).ID_PXA_HK = Value
    End Sub
End Class
