' Shared helpers that each take the form or one of its controls as a plain Object, cast it with
' DirectCast to one concrete type, and read or write a single field or property. Getters such as
' GetC1gDanhSach hand a form's control back as Object, and that result becomes the target of
' setters like SetGridAllowEditing or SetControlLocation, so a whole setup sequence can be written
' as calls on Object values. The setters for form fields store into WithEvents variables, which
' moves any Handles-clause event handlers from the old object to the new one. BeginInitComponent
' and the two Suspend helpers open batches that the standard EndInit and ResumeLayout calls on the
' same objects close. Every helper is marked NoInlining, so the JIT keeps each one as a separate
' call.
Imports System.Resources
Imports System.Runtime.CompilerServices

Partial Public Class QuaTrinhDaoTaoForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' WithEvents field: storing a new ErrorProvider through SetErrorProvider1 detaches handlers
    ''' from the previous instance and attaches them to the new one. An ErrorProvider is a
    ''' component, not a Control, so none of the Control-based helpers below accept it.
    ''' </summary>
    Private WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Toolbar that hosts the buttons and the count label below; GetToolStrip returns it as Object
    ''' so it can be passed as a target to the Control-level helpers.
    ''' </summary>
    Private WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Toolbar buttons, all WithEvents, so any Handles clauses on them follow whichever instance
    ''' was last stored in the field.
    ''' </summary>
    Private WithEvents btnDong As System.Windows.Forms.ToolStripButton
    Private WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Private WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Private WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Private WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Private WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Private WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Private WithEvents btnOption As System.Windows.Forms.ToolStripButton
    Private WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A ToolStripLabel is a ToolStripItem, not a Control, so helpers such as SetControlName or
    ''' SetControlLocation throw InvalidCastException if given this label.
    ''' </summary>
    Private WithEvents lblCount As System.Windows.Forms.ToolStripLabel

    ''' <summary>
    ''' Target must be a QuaTrinhDaoTaoForm and value a GridControl or a subclass, or DirectCast
    ''' throws InvalidCastException; a Nothing value passes the cast and clears the field, while a
    ''' Nothing target fails on the field access.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetC1gDanhSach(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).c1gDanhSach = DirectCast(value, TELDARA.Controls.GridControl)
    End Sub

    ''' <summary>
    ''' Same pattern as SetC1gDanhSach; both grid fields share the GridControl type, so swapping
    ''' these two setters still compiles and runs but puts each grid into the other field.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetC1gQTDT(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).c1gQTDT = DirectCast(value, TELDARA.Controls.GridControl)
    End Sub

    ''' <summary>
    ''' Accepts any System.Windows.Forms.Label or subclass for value; other controls such as a
    ''' TextBox fail the cast.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLblQT_Daotao(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).LblQT_Daotao = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabel1(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).Label1 = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    ''' <summary>
    ''' The value cast targets TELDARA.Controls.TreeViewControl itself, so a plain WinForms TreeView
    ''' is rejected with InvalidCastException.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTrvBP(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).trvBP = DirectCast(value, TELDARA.Controls.TreeViewControl)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLblNV(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).lblNV = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    ''' <summary>
    ''' The value must be a BitsComboBox; a standard ComboBox does not pass this cast even though
    ''' the autocomplete helpers further down accept one.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCmbID_DV(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).cmbID_DV = DirectCast(value, TELDARA.Controls.BitsComboBox)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetErrorProvider1(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).ErrorProvider1 = DirectCast(value, System.Windows.Forms.ErrorProvider)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStrip(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).ToolStrip = DirectCast(value, System.Windows.Forms.ToolStrip)
    End Sub

    ''' <summary>
    ''' Every toolbar button setter casts value to ToolStripButton, so passing a different
    ''' ToolStripItem, such as the ToolStripLabel used for the count, throws InvalidCastException.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBtnClose(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).btnClose = DirectCast(value, System.Windows.Forms.ToolStripButton)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBtnCancel(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).btnCancel = DirectCast(value, System.Windows.Forms.ToolStripButton)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBtnSave(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).btnSave = DirectCast(value, System.Windows.Forms.ToolStripButton)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBtnDelete(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).btnDelete = DirectCast(value, System.Windows.Forms.ToolStripButton)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBtnEdit(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).btnEdit = DirectCast(value, System.Windows.Forms.ToolStripButton)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBtnAdd(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).btnAdd = DirectCast(value, System.Windows.Forms.ToolStripButton)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBtnPrint(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).btnPrint = DirectCast(value, System.Windows.Forms.ToolStripButton)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBtnHelp(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).btnHelp = DirectCast(value, System.Windows.Forms.ToolStripButton)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBtnOption(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).btnOption = DirectCast(value, System.Windows.Forms.ToolStripButton)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBtnRefresh(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).btnRefresh = DirectCast(value, System.Windows.Forms.ToolStripButton)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLblCount(target As Object, value As Object)
        DirectCast(target, QuaTrinhDaoTaoForm).lblCount = DirectCast(value, System.Windows.Forms.ToolStripLabel)
    End Sub

    ''' <summary>
    ''' Returns the grid as Object so it can go straight into the grid setters; if the field has not
    ''' been set yet it returns Nothing, and the next setter then fails with NullReferenceException
    ''' on member access.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetC1gDanhSach(target As Object) As Object
        Return DirectCast(target, QuaTrinhDaoTaoForm).c1gDanhSach
    End Function

    ''' <summary>
    ''' Works on any object implementing ISupportInitialize, such as a C1 grid; under that
    ''' interface's contract the component may defer applying property values until EndInit, so
    ''' property setters meant to be batched belong between this call and EndInit on the same
    ''' object.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub BeginInitComponent(target As Object)
        DirectCast(target, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetC1gQTDT(target As Object) As Object
        Return DirectCast(target, QuaTrinhDaoTaoForm).c1gQTDT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetErrorProvider1(target As Object) As Object
        Return DirectCast(target, QuaTrinhDaoTaoForm).ErrorProvider1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetToolStrip(target As Object) As Object
        Return DirectCast(target, QuaTrinhDaoTaoForm).ToolStrip
    End Function

    ''' <summary>
    ''' WinForms counts nested SuspendLayout calls, so layout on this control resumes only after as
    ''' many ResumeLayout calls as there were SuspendLayout calls.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SuspendFormLayout(target As Object)
        DirectCast(target, System.Windows.Forms.Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' Same cast and call as SuspendFormLayout; either helper accepts the form or any child
    ''' control.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SuspendControlLayout(target As Object)
        DirectCast(target, System.Windows.Forms.Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' Grid helpers from here down cast to one of three levels: C1FlexGridBase for core grid
    ''' properties, C1's ScrollableControl base for border and scroll bars, and GridControl for the
    ''' library's own members, so each helper works on any grid derived from its level.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridAllowEditing(target As Object, value As Boolean)
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).AllowEditing = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridAllowSorting(target As Object, value As C1.Win.C1FlexGrid.AllowSortingEnum)
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).AllowSorting = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridAutoResize(target As Object, value As Boolean)
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).AutoResize = value
    End Sub

    ''' <summary>
    ''' BorderStyle here is C1's own Util.BaseControls enum, not System.Windows.Forms.BorderStyle,
    ''' because the cast goes through C1's ScrollableControl base.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridBorderStyle(target As Object, value As C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        DirectCast(target, C1.Win.C1FlexGrid.Util.BaseControls.ScrollableControl).BorderStyle = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridBypassNonEdit(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.GridControl).BypassNonEdit = value
    End Sub

    ''' <summary>
    ''' Looks up value as a key in the ResourceManager using the current UI culture, falling back
    ''' through parent cultures; a missing key returns Nothing, and a Nothing key makes GetString
    ''' throw ArgumentNullException. The Object result can be handed directly to SetGridColumnInfo,
    ''' SetGridStyleInfo or SetLabelText.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetResourceString(target As Object, value As Object) As Object
        Return DirectCast(target, ResourceManager).GetString(DirectCast(value, String))
    End Function

    ''' <summary>
    ''' The cast lets a Nothing from GetResourceString pass through unchanged, so a missing resource
    ''' key is not caught at this point.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridColumnInfo(target As Object, value As Object)
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ColumnInfo = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridCultureCustomize(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.GridControl).CultureCustomize = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridCultureType(target As Object, value As TELDARA.Controls.GridControl.enmCultureType)
        DirectCast(target, TELDARA.Controls.GridControl).CultureType = value
    End Sub

    ''' <summary>
    ''' Separator values are cast, not converted, so a boxed Char such as "."c throws
    ''' InvalidCastException; only a String, or Nothing, is accepted.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridCurrencyGroupSeparator(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.GridControl).CurrencyGroupSeparator = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Unlike the string setters, the value reaches the property without a DirectCast, so what it
    ''' accepts is decided by the property's declared type.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridDateEditButtons(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.GridControl).DateEditButtons = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridDateEditorEnabled(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.GridControl).DateEditorEnabled = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridDecimalDigits(target As Object, value As Integer)
        DirectCast(target, TELDARA.Controls.GridControl).DecimalDigits = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridDecimalSeparator(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.GridControl).DecimalSeparator = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridExportExcelHotKey(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.GridControl).ExportExcelHotKey = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridExtendLastCol(target As Object, value As Boolean)
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ExtendLastCol = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridIsBusy(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.GridControl).IsBusy = value
    End Sub

    ''' <summary>
    ''' Control-level helpers accept the form, grids, labels, tree and combo box alike; Location is
    ''' in the parent's client coordinates, so Point(12, 40) puts the control's top-left corner 12
    ''' pixels right of and 40 pixels below the parent's client origin.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlLocation(target As Object, value As System.Drawing.Point)
        DirectCast(target, System.Windows.Forms.Control).Location = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlName(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.Control).Name = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridNumericEditButtons(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.GridControl).NumericEditButtons = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridNumericEditorEnabled(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.GridControl).NumericEditorEnabled = value
    End Sub

    ''' <summary>
    ''' Returns the grid's RowColCollection as Object; SetRowsDefaultSize is the helper here that
    ''' takes that collection, so the sequence is to read Rows from the grid first and then set
    ''' DefaultSize on the result.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGridRows(target As Object) As Object
        Return DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).Rows
    End Function

    ''' <summary>
    ''' The target must be the collection from GetGridRows, not the grid itself; DefaultSize is in
    ''' pixels, so a value of 18 gives every row without an explicit height an 18-pixel height.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRowsDefaultSize(target As Object, value As Integer)
        DirectCast(target, C1.Win.C1FlexGrid.RowColCollection).DefaultSize = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridScrollAutoHide(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.GridControl).ScrollAutoHide = value
    End Sub

    ''' <summary>
    ''' Three scroll bar settings exist: ScrollBars on C1's ScrollableControl base, and
    ''' ScrollBarsEnter and ScrollBarsLeave on GridControl, each set independently by its own
    ''' helper.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridScrollBars(target As Object, value As System.Windows.Forms.ScrollBars)
        DirectCast(target, C1.Win.C1FlexGrid.Util.BaseControls.ScrollableControl).ScrollBars = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridScrollBarsEnter(target As Object, value As System.Windows.Forms.ScrollBars)
        DirectCast(target, TELDARA.Controls.GridControl).ScrollBarsEnter = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridScrollBarsLeave(target As Object, value As System.Windows.Forms.ScrollBars)
        DirectCast(target, TELDARA.Controls.GridControl).ScrollBarsLeave = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridSelectionMode(target As Object, value As C1.Win.C1FlexGrid.SelectionModeEnum)
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).SelectionMode = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridShowCursor(target As Object, value As Boolean)
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ShowCursor = value
    End Sub

    ''' <summary>
    ''' Size is width by height in pixels; for a control docked with SetControlDock, the parent's
    ''' layout sets the size along the docked direction, so this value mainly matters for undocked
    ''' controls.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlSize(target As Object, value As System.Drawing.Size)
        DirectCast(target, System.Windows.Forms.Control).Size = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridStyleInfo(target As Object, value As Object)
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).StyleInfo = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' TabIndex orders focus among siblings in the same container, lowest first, with ties broken
    ''' by z-order.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlTabIndex(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.Control).TabIndex = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridKeyActionEnter(target As Object, value As C1.Win.C1FlexGrid.KeyActionEnum)
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).KeyActionEnter = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblQT_Daotao(target As Object) As Object
        Return DirectCast(target, QuaTrinhDaoTaoForm).LblQT_Daotao
    End Function

    ''' <summary>
    ''' With AutoSize True a Label sizes itself to its text, replacing any Size set through
    ''' SetControlSize; TextAlign only has a visible effect when the label is larger than its text.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelAutoSize(target As Object, value As Boolean)
        DirectCast(target, System.Windows.Forms.Label).AutoSize = value
    End Sub

    ''' <summary>
    ''' WinForms accepts Transparent as BackColor only on controls that support transparent
    ''' backgrounds, such as Label; on others the BackColor setter throws ArgumentException.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTransparentColor() As System.Drawing.Color
        Return System.Drawing.Color.Transparent
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlBackColor(target As Object, value As System.Drawing.Color)
        DirectCast(target, System.Windows.Forms.Control).BackColor = value
    End Sub

    ''' <summary>
    ''' Text is cast from Object so a GetResourceString result can be passed straight in; WinForms
    ''' shows a Nothing text as an empty label.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelText(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.Label).Text = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel1(target As Object) As Object
        Return DirectCast(target, QuaTrinhDaoTaoForm).Label1
    End Function

    ''' <summary>
    ''' Docked siblings are laid out in reverse z-order, so when several children dock to edges, the
    ''' one added last claims its edge first.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlDock(target As Object, value As System.Windows.Forms.DockStyle)
        DirectCast(target, System.Windows.Forms.Control).Dock = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelTextAlign(target As Object, value As System.Drawing.ContentAlignment)
        DirectCast(target, System.Windows.Forms.Label).TextAlign = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTrvBP(target As Object) As Object
        Return DirectCast(target, QuaTrinhDaoTaoForm).trvBP
    End Function

    ''' <summary>
    ''' SystemColors.Window follows the user's color scheme, unlike the fixed named colors returned
    ''' by GetTransparentColor, GetBlackColor and GetLightGrayColor.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetWindowColor() As System.Drawing.Color
        Return System.Drawing.SystemColors.Window
    End Function

    ''' <summary>
    ''' Back and fore colors go through the WinForms TreeView cast, so any TreeView is accepted,
    ''' while the column and image settings below require TreeViewControl.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeViewBackColor(target As Object, value As System.Drawing.Color)
        DirectCast(target, System.Windows.Forms.TreeView).BackColor = value
    End Sub

    ''' <summary>
    ''' The tree's column settings all take a column name as a String; a column index or a
    ''' DataColumn object fails the DirectCast with InvalidCastException.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeCheckDetailColumn(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.TreeViewControl).CheckDetailColumn = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeCheckedColumn(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.TreeViewControl).CheckedColumn = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeDisplayColumn(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.TreeViewControl).DisplayColumn = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBlackColor() As System.Drawing.Color
        Return System.Drawing.Color.Black
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeViewForeColor(target As Object, value As System.Drawing.Color)
        DirectCast(target, System.Windows.Forms.TreeView).ForeColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeIdentifyColumn(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.TreeViewControl).IdentifyColumn = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Image indices are passed through with no range check in this helper.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeImageIndexLeaf(target As Object, value As Integer)
        DirectCast(target, TELDARA.Controls.TreeViewControl).ImageIndexLeaf = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeImageIndexRoot(target As Object, value As Integer)
        DirectCast(target, TELDARA.Controls.TreeViewControl).ImageIndexRoot = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeImageKeyColumn(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.TreeViewControl).ImageKeyColumn = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeIsBusy(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.TreeViewControl).IsBusy = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeParentColumn(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.TreeViewControl).ParentColumn = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' SelectedInfo receives the value without a cast, so its accepted types are decided by the
    ''' property's declaration.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeSelectedInfo(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.TreeViewControl).SelectedInfo = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTreeSortColumns(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.TreeViewControl).SortColumns = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblNV(target As Object) As Object
        Return DirectCast(target, QuaTrinhDaoTaoForm).lblNV
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_DV(target As Object) As Object
        Return DirectCast(target, QuaTrinhDaoTaoForm).cmbID_DV
    End Function

    ''' <summary>
    ''' Autocomplete mode and source use the WinForms ComboBox base, and autocomplete only takes
    ''' effect when both a mode other than None and a source other than None are set.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboAutoCompleteMode(target As Object, value As System.Windows.Forms.AutoCompleteMode)
        DirectCast(target, System.Windows.Forms.ComboBox).AutoCompleteMode = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboAutoCompleteSource(target As Object, value As System.Windows.Forms.AutoCompleteSource)
        DirectCast(target, System.Windows.Forms.ComboBox).AutoCompleteSource = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboAutoFillStyle(target As Object, value As TELDARA.Controls.BitsComboBox.enmAutoFillStyle)
        DirectCast(target, TELDARA.Controls.BitsComboBox).AutoFillStyle = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboBorderStyle(target As Object, value As TELDARA.Controls.BitsComboBox.enmBorderStyle)
        DirectCast(target, TELDARA.Controls.BitsComboBox).BorderStyle = value
    End Sub

    ''' <summary>
    ''' CharacterCasing is set through the BitsComboBox cast, not the WinForms ComboBox base used by
    ''' the autocomplete helpers.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboCharacterCasing(target As Object, value As System.Windows.Forms.CharacterCasing)
        DirectCast(target, TELDARA.Controls.BitsComboBox).CharacterCasing = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboColumnNum(target As Object, value As Integer)
        DirectCast(target, TELDARA.Controls.BitsComboBox).ColumnNum = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboDataColumns(target As Object, value As Object)
        ' DataColumns needs a real String() array; an Object() array holding strings fails the
        ' cast, because DirectCast does not convert array element types.
        DirectCast(target, TELDARA.Controls.BitsComboBox).DataColumns = DirectCast(value, String())
    End Sub

    ''' <summary>
    ''' The data source is forwarded uncast, so its accepted types come from the property's
    ''' declaration.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboDatasource(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.BitsComboBox).Datasource = value
    End Sub

    ''' <summary>
    ''' With an owner-draw DrawMode, WinForms leaves item painting to DrawItem handlers rather than
    ''' drawing items itself.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboDrawMode(target As Object, value As System.Windows.Forms.DrawMode)
        DirectCast(target, System.Windows.Forms.ComboBox).DrawMode = value
    End Sub

    ''' <summary>
    ''' Builds an opaque color, since this FromArgb overload fixes alpha at 255; each component must
    ''' be 0 to 255, or FromArgb throws ArgumentException, so ColorFromRgb(0, 128, 255) gives A=255,
    ''' R=0, G=128, B=255.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ColorFromRgb(red As Integer, green As Integer, blue As Integer) As System.Drawing.Color
        Return System.Drawing.Color.FromArgb(red, green, blue)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboDropDownBackColor(target As Object, value As System.Drawing.Color)
        DirectCast(target, TELDARA.Controls.BitsComboBox).DropDownBackColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboDropDownForeColor(target As Object, value As System.Drawing.Color)
        DirectCast(target, TELDARA.Controls.BitsComboBox).DropDownForeColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLightGrayColor() As System.Drawing.Color
        Return System.Drawing.Color.LightGray
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboGridLineColor(target As Object, value As System.Drawing.Color)
        DirectCast(target, TELDARA.Controls.BitsComboBox).GridLineColor = value
    End Sub

    ''' <summary>
    ''' Horizontal grid lines are turned on or off separately from GridLineColor; setting one of the
    ''' two does not change the other.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboGridLineHorizontal(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.BitsComboBox).GridLineHorizontal = value
    End Sub

End Class
