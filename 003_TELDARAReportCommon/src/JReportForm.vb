' Drives a report-parameter form. It loads a localized list of report definitions into a combo and
' builds an input grid from fixed designer controls plus extra fields described in localized JSON.
' On accept it turns the current input values into database parameters for a ReportsClass
' instance, which previews, shows a table or saves to Excel. ParameterInputPanel is the shared
' state: InitializeJsonComponent fills it, UpdateSelectedReportState re-applies its visibility
' when the selected report changes, and UpdateReportSourceParameters reads bound control values
' from it by parameter name. The chosen report, title, currency, dates and output mode are saved
' through SetDefaultValue and read back through GetDefaultValue.
Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports TELDARA.Extensions
Imports TELDARA.Dictionary
Imports TELDARA.Report.Converter

''' <summary>
''' Each overridden Action* function here ends by returning the FormBase result, except ActionAccept
''' when no report is selected.
''' </summary>
Public Class JReportForm
    Inherits FormBase

    ''' <summary>
    ''' Maps each input field name to its DataField. The names are ID_DV, ID_TT, ID_KBC, TU_NGAY,
    ''' DEN_NGAY, TIEU_DE and any keys from the InputPanel JSON. BindingSource is the editing
    ''' control, and Tag holds every control of that row. UpdateReportSourceParameters looks up keys
    ''' by SQL parameter name minus its first character. Browsable(False) keeps the property out of
    ''' the designer property grid.
    ''' </summary>
    <Browsable(False)>
    Public Property ParameterInputPanel As Dictionary(Of String, DataField) = New Dictionary(Of String, DataField)


#Region "Properties"
    ''' <summary>
    ''' Starts as an empty ReportInfo so ActionAccept and UpdateReportSourceParameters have an
    ''' object to read before any report is selected. UpdateSelectedReportState replaces it, and
    ''' falls back to a new instance when no report matches.
    ''' </summary>
    Dim m_ReportInfo As ReportInfo = New ReportInfo
    ''' <summary>
    ''' Name of the report to select. ActionLoadSettings restores it from settings, and
    ''' UpdateSelectedReportState overwrites it from the combo's selected value.
    ''' </summary>
    Dim m_DefaultReport As String = String.Empty
#End Region
    ''' <summary>
    ''' Wires the toolbar buttons here, while cmbReportList and cmbCurrency use Handles clauses
    ''' further down. IsBusy is cleared last, so the selection handlers, which return early while it
    ''' is True, respond from then on.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        AddHandler btnOption.Click, AddressOf ButtonOptionClick
        AddHandler btnHelp.Click, AddressOf ButtonHelpClick

        AddHandler btnPrint.Click, AddressOf ButtonPrintClick
        AddHandler btnStopProcess.Click, AddressOf ButtonStopProcessClick
        AddHandler btnAccept.Click, AddressOf ButtonAcceptClick
        AddHandler btnExport.Click, AddressOf ButtonExportClick
        AddHandler btnClose.Click, AddressOf ButtonCloseClick

        IsBusy = False
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Falls back to the form caption when the title box is empty, so a report always gets some
    ''' title. The setter writes through the box's Value and then copies the box's resulting Text to
    ''' the caption, so the two match right after assignment.
    ''' </summary>
    <Browsable(False)>
    Public Overridable Property ReportTitle As String
        Get
            If txtReportTitle.Text.IsEmpty Then
                Return Me.Text
            Else
                Return txtReportTitle.Text
            End If
        End Get
        Set(ByVal Value As String)
            txtReportTitle.Value = Value
            Me.Text = txtReportTitle.Text
        End Set
    End Property

    ''' <summary>
    ''' Plain accessor over m_ReportInfo. Assigning here does not refresh the title, caption or
    ''' layout; only UpdateSelectedReportState does that.
    ''' </summary>
    Public Property ReportInfo As ReportInfo
        Get
            Return m_ReportInfo
        End Get
        Set(ByVal Value As ReportInfo)
            m_ReportInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain accessor; setting it does not move the combo selection. ActionLoadSettings copies it
    ''' into cmbReportList.SelectedValue itself.
    ''' </summary>
    <Browsable(False)>
    Public Overridable Property DefaultReport As String
        Get
            Return m_DefaultReport
        End Get

        Set(ByVal Value As String)
            m_DefaultReport = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed text is first committed into Value with UpdateValueWithCurrentText, so a date typed
    ''' but not yet validated is still returned. With empty text, whatever Value already holds goes
    ''' through CDate. The name matches the LinkField given to cmbReportRange and the TU_NGAY key in
    ''' ParameterInputPanel.
    ''' </summary>
    <Browsable(False)>
    Public Overridable Property TU_NGAY As System.DateTime
        Get
            If Not dtmFromDate.Text.IsEmpty Then dtmFromDate.UpdateValueWithCurrentText()
            Return CDate(dtmFromDate.Value)
        End Get
        Set(ByVal Value As System.DateTime)
            dtmFromDate.Value = Value
        End Set
    End Property

    ''' <summary>
    ''' Same commit-then-read as TU_NGAY, for the end date box, and matches LinkField2 and the
    ''' DEN_NGAY key.
    ''' </summary>
    <Browsable(False)>
    Public Overridable Property DEN_NGAY As DateTime
        Get
            If Not dtmToDate.Text.IsEmpty Then dtmToDate.UpdateValueWithCurrentText()
            Return CDate(dtmToDate.Value)
        End Get
        Set(ByVal Value As DateTime)
            dtmToDate.Value = Value
        End Set
    End Property

    ''' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ''' Method	: Read Only CompanyID
    ''' 3)Action	: 	
    '''	    + Return Current Value
    ''' 4) Note :
    ''' -------------------------------------------------------------------
    ''' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    <Browsable(False)> Public ReadOnly Property ID_DV() As Integer
        Get
            ' CInt turns a Nothing SelectedValue into 0, so with no company selected this returns
            ' 0 rather than failing.
            Return CInt(cmbCompany.SelectedValue)
        End Get
    End Property


    ''' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ''' Method	: Read Only ID_TT
    ''' 3)Action	: 	
    '''	    + Return Current Value
    ''' 4) Note :
    ''' -------------------------------------------------------------------
    ''' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    <Browsable(False)> Public ReadOnly Property ID_TT() As Integer
        Get
            ' As with ID_DV, a Nothing SelectedValue yields 0.
            Return CInt(cmbCurrency.SelectedValue)
        End Get
    End Property

    ''' <summary>
    ''' Replaced as a whole by UpdateReportSourceParameters and handed to the report object in
    ''' ActionAccept. Its order follows the parameter names of the selected report.
    ''' </summary>
    Dim m_ReportSourceParameterList As List(Of DbParameter) = New List(Of DbParameter)
    ''' <summary>
    ''' Stays Nothing until LocalizeReportList assigns it. ActionLoadSettings and
    ''' UpdateSelectedReportState both read it.
    ''' </summary>
    Dim m_ReportList As List(Of ReportInfo)
    Dim m_SignatureList As Dictionary(Of String, String)

    Public Overridable Property ReportSourceParameterList As List(Of DbParameter)
        Get
            Return m_ReportSourceParameterList
        End Get
        Set(ByVal Value As List(Of DbParameter))
            m_ReportSourceParameterList = Value
        End Set
    End Property

    Public Overridable Property ReportList As List(Of ReportInfo)
        Get
            Return m_ReportList
        End Get
        Set(ByVal Value As List(Of ReportInfo))
            m_ReportList = Value
        End Set
    End Property

    Public Overridable Property SignatureList As Dictionary(Of String, String)
        Get
            Return m_SignatureList
        End Get
        Set(ByVal Value As Dictionary(Of String, String))
            m_SignatureList = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Opens a DetailFormBase centred on screen, passing this form's ParameterString and the given
    ''' action as its ActionState. Returns True once ShowForm returns. Any exception is logged under
    ''' the method name, shown to the user, and turned into False. The wait cursor is reset in
    ''' Finally on both paths.
    ''' </summary>
    Public Overridable Function ActionShowDetail(ByVal action As Integer) As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim childForm As DetailFormBase = New DetailFormBase
            childForm.ParameterString = Me.ParameterString
            childForm.ActionState = action
            Dialogs.ShowForm(childForm, Me, "", False, FormStartPosition.CenterScreen)

            Return True
        Catch ex As System.Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Finally
            Me.Cursor = Cursors.Default
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Routes Escape through the close button handler, so ActionValidateBeforeClose can still block
    ''' closing.
    ''' </summary>
    Public Overrides Sub ActionKey_ESC()
        ButtonCloseClick(btnClose, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' LocalizeReportList runs first so that ReportList is not Nothing and the report combo is
    ''' bound. ActionLoadSettings and UpdateSelectedReportState depend on both. Company and currency
    ''' lists load only for visible combos. The range combo is linked to the two date boxes under
    ''' TU_NGAY and DEN_NGAY before its data loads, so the links exist when its items arrive.
    ''' </summary>
    Public Overrides Function ActionSetupEditors() As Boolean
        LocalizeReportList()
        If (Me.cmbCompany.Visible) Then Me.cmbCompany.LoadDataSource(DonViClass.LoadingEnum.Flat)
        If (Me.cmbCurrency.Visible) Then Me.cmbCurrency.LoadDataSource(True)

        If (Me.cmbReportRange.Visible) Then
            Me.cmbReportRange.LinkField = "TU_NGAY"
            Me.cmbReportRange.LinkControl = Me.dtmFromDate
            Me.cmbReportRange.LinkField2 = "DEN_NGAY"
            Me.cmbReportRange.LinkControl2 = Me.dtmToDate
            Me.cmbReportRange.LoadDataSource()
        End If

        Dim fieldName As String = "ReportTitle"
        ' The current caption is passed as the default, so a form without a saved title keeps its
        ' caption. Assigning ReportTitle also rewrites the caption.
        ReportTitle = GetDefaultValue(fieldName, Text)

        Return MyBase.ActionSetupEditors()
    End Function

    ''' <summary>
    ''' Builds the input grid first, because the focus step at the end walks
    ''' dynamicTableLayoutPanel's controls. Then it selects the session's company, restores the
    ''' report and output mode, restores the currency, takes the range index from
    ''' CoreSystem.KyBaoCao, and sets focus. InitializeJsonComponent adds to ParameterInputPanel
    ''' with Dictionary.Add, so this must run only once per form instance.
    ''' </summary>
    Public Overrides Function ActionLoadSettings() As Boolean
        InitializeJsonComponent()
        cmbCompany.SelectedValue = SessionHelper.ID_DV

        Dim fieldName As String
        ' ReportList must already be assigned whenever the report combo is visible, because Count
        ' is read on it here; LocalizeReportList does the assignment.
        If Me.cmbReportList.Visible Then
            If ReportList.Count > 0 Then
                fieldName = "DefaultReport"
                DefaultReport = GetDefaultValue(fieldName, String.Empty)
                ' If the saved name is empty or matches no item, SelectedIndex stays below zero
                ' and the first report is chosen instead.
                If Not String.IsNullOrEmpty(DefaultReport) Then cmbReportList.SelectedValue = DefaultReport
                If cmbReportList.SelectedIndex < 0 Then cmbReportList.SelectedIndex = 0
            End If
        End If

        ' The key is the panel name minus its first three characters, so pnlReportMode gives
        ' ReportMode, the key ActionSaveSettings writes. A stored 1 means table view and 2 means
        ' Excel. Anything else, including the default 0, selects print preview.
        fieldName = Me.pnlReportMode.Name.Substring(3)
        Dim readDefault As Integer = CInt(GetDefaultValue(fieldName, 0))
        If readDefault = 1 Then
            Me.optTableView.Checked = True
        ElseIf readDefault = 2 Then
            Me.optSaveExcel.Checked = True
        Else
            Me.optPrintPreview.Checked = True
        End If

        If Me.cmbCurrency.Visible Then
            ' For cmbCurrency this gives Currency, the same key the Replace calls in
            ' ActionSaveSettings produce.
            fieldName = Me.cmbCurrency.Name.Substring(3)
            Me.cmbCurrency.SelectedValue = GetDefaultValue(fieldName, 0)
        End If

        If cmbReportRange.Visible Then
            ' The range comes from the shared CoreSystem.KyBaoCao selection, not from the
            ' ReportRange index that ActionSaveSettings stores.
            cmbReportRange.SelectedIndex = CoreSystem.KyBaoCao.SelectedIndex
        End If

        ' Focuses the from-date box when it is shown. Otherwise SelectNextControl moves forward
        ' from the panel's first control over tab stops, entering nested controls and wrapping
        ' around, so the panel must contain at least one control.
        If (dtmFromDate.Visible) Then
            Me.ActiveControl = dtmFromDate
        Else
            dynamicTableLayoutPanel.SelectNextControl(dynamicTableLayoutPanel.Controls(0), True, True, True, True)
        End If

        Return MyBase.ActionLoadSettings()
    End Function

    ''' <summary>
    ''' Writes the keys that ActionLoadSettings and ActionSetupEditors read back, plus ReportRange,
    ''' From and To. DefaultReport stores SelectedValue, which is the report Name because
    ''' LocalizeReportList binds Name as the value member.
    ''' </summary>
    Public Overrides Function ActionSaveSettings() As Boolean
        'Save selected report state and report title state.
        Dim fieldName As String = "ReportTitle"
        SetDefaultValue(fieldName, ReportTitle)
        fieldName = "DefaultReport"
        SetDefaultValue(fieldName, cmbReportList.SelectedValue)

        ' For cmbCurrency both Replace calls leave Currency; for cmbReportRange they leave
        ' ReportRange.
        fieldName = cmbCurrency.Name.Replace("Combo", "").Replace("cmb", "")
        SetDefaultValue(fieldName, cmbCurrency.SelectedValue)

        fieldName = Me.cmbReportRange.Name.Replace("Combo", "").Replace("cmb", "")
        SetDefaultValue(fieldName, Me.cmbReportRange.SelectedIndex)

        ' Removing Date and then dtm turns dtmFromDate into From and dtmToDate into To.
        fieldName = Me.dtmFromDate.Name.Replace("Date", "").Replace("dtm", "")
        SetDefaultValue(fieldName, Me.dtmFromDate.Value)

        fieldName = Me.dtmToDate.Name.Replace("Date", "").Replace("dtm", "")
        SetDefaultValue(fieldName, Me.dtmToDate.Value)

        ' Same mapping that ActionLoadSettings reads: table view is 1, Excel is 2, and preview is
        ' 0.
        Dim mode As Integer = 0
        If Me.optTableView.Checked Then
            mode = 1
        ElseIf Me.optSaveExcel.Checked Then
            mode = 2
        Else
            mode = 0
        End If
        fieldName = Me.pnlReportMode.Name.Substring(3)
        SetDefaultValue(fieldName, mode)


        Return MyBase.ActionSaveSettings()
    End Function


    ''' <summary>
    ''' Refuses to run without a selected report, restoring the cursor before the message. Otherwise
    ''' it rebuilds the parameter list from the current inputs and creates a ReportsClass filled
    ''' from ReportInfo through CopyInfo. It then sets the owner form, currency flag, parameter list
    ''' and any visible dates, and sends the report to the output the radio buttons choose. If a
    ''' step throws, the cursor is not reset here; ButtonAcceptClick does that.
    ''' </summary>
    Public Overrides Function ActionAccept() As Boolean
        Me.Cursor = Cursors.WaitCursor
        If Me.cmbReportList.SelectedIndex < 0 Then
            Me.Cursor = Cursors.Default
            Dialogs.ThongBao("Xin Quý vị chọn mẫu báo cáo trước khi in.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        Else

            ' Must run before the report is built, so ReportSourceParameterList holds the values
            ' currently in the controls.
            UpdateReportSourceParameters()
            Dim Report As New ReportsClass
            Report.CopyInfo(Of ReportsClass, ReportInfo)(ReportInfo, False)

            ' These assignments follow CopyInfo, so they replace whatever it put into the same
            ' members.
            Report.ReferenceForm = Me
            Report.NOI_TE = Me.cmbCurrency.NOI_TE
            Report.ReportSourceParameterList = Me.ReportSourceParameterList

            ' Dates are passed only for visible date boxes. A hidden one leaves the report's own
            ' varTU_NGAY or varDEN_NGAY untouched.
            If Me.dtmFromDate.Visible Then
                Report.varTU_NGAY = CDate(Me.dtmFromDate.Value)
            End If
            If Me.dtmToDate.Visible Then
                Report.varDEN_NGAY = CDate(Me.dtmToDate.Value)
            End If
            Dim totalState As Boolean = ReportInfo.HasOpeningValue

            ' Table view and Excel both take the report's GroupOnColumns and TotalOnColumns.
            ' Preview is the fallback when neither option is checked, and it receives this form.
            If Me.optTableView.Checked Then
                Report.ShowTableViewWithAction(String.Empty, Report.GroupOnColumns, Report.TotalOnColumns)
            ElseIf Me.optSaveExcel.Checked Then
                Report.SaveExcel(String.Empty, Report.GroupOnColumns, Report.TotalOnColumns)
            Else
                Report.ShowPreview(Me)
            End If

            Me.Cursor = Cursors.Default

            Return MyBase.ActionAccept()
        End If
    End Function

    ''' <summary>
    ''' Every button handler returns early only when the sender is both hidden and disabled, because
    ''' Or needs both to be False. A visible but disabled button still runs its action when a key
    ''' handler calls it. sender is an Object, so Visible and Enabled are resolved at run time.
    ''' </summary>
    Private Sub ButtonOptionClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
        If Not (sender.Visible Or sender.Enabled) Then Exit Sub
        ActionOption()
    End Sub

    ''' <summary>
    ''' EndCurrentEdit runs before ActionAccept, so any edit in progress is ended before values are
    ''' read. The catch resets the cursor because ActionAccept leaves the wait cursor set when it
    ''' throws. The error is logged and shown instead of propagating.
    ''' </summary>
    Private Sub ButtonAcceptClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
        If Not (sender.Visible Or sender.Enabled) Then Exit Sub
        Try
            Dialogs.EndCurrentEdit(Me)
            ActionAccept()
        Catch ex As System.Exception
            Me.Cursor = Cursors.Default
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Ends the current edit before printing, as the accept path does.
    ''' </summary>
    Private Sub ButtonPrintClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
        If Not (sender.Visible Or sender.Enabled) Then Exit Sub
        Dialogs.EndCurrentEdit(Me)
        ActionPrint()
    End Sub

    Private Sub ButtonExportClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
        If Not (sender.Visible Or sender.Enabled) Then Exit Sub
        Dialogs.EndCurrentEdit(Me)
        ActionExport()
    End Sub

    ''' <summary>
    ''' Unlike print, export and accept, no EndCurrentEdit runs before stopping a process.
    ''' </summary>
    Private Sub ButtonStopProcessClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
        If Not (sender.Visible Or sender.Enabled) Then Exit Sub
        ActionStopProcess()
    End Sub

    Private Sub ButtonHelpClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
        If Not (sender.Visible Or sender.Enabled) Then Exit Sub
        ActionHelp()
    End Sub

    ''' <summary>
    ''' Closes only when ActionValidateBeforeClose allows it. Escape also arrives here.
    ''' </summary>
    Private Sub ButtonCloseClick(ByVal sender As Object, ByVal e As EventArgs)
        If Not (sender.Visible Or sender.Enabled) Then Exit Sub
        If Not ActionValidateBeforeClose() Then Exit Sub
        Me.Close()
    End Sub

    'Don't use Form.ParameterString to accsess inputfield parameters
    Public Sub InitializeJsonComponent()
        ' Registers six fixed fields bound to designer controls and merges the InputPanel JSON
        ' into them, creating new controls for unknown keys. It then lays out every control not
        ' yet on dynamicTableLayoutPanel in label, control and expression rows. Layout stays
        ' suspended for the whole build and is resumed without an immediate pass. Every fixed
        ' field is added with Dictionary.Add, so a second call on the same form throws
        ' ArgumentException.
        Me.SuspendLayout()
        '>>>> Xử lý trường dữ liệu mở rộng tương ứng với thiết kế form CHUNG dạng report --------------
        Dim field As DataField
        'Default Control can't change : cmbCurrency, dtmFromDate, dtmToDate
        field = New DataField With {.Name = NameOf(ID_DV), _
                                  .BindingSource = cmbCompany, _
                                   .BindingName = cmbCompany.GetType.Name, _
                                  .BindingProperty = "SelectedValue", _
                                   .Caption = lblCompany.Text, _
                                   .Height = cmbCompany.Height, _
                                   .Tag = New List(Of Control) From {lblCompany, cmbCompany}}
        ' The fixed fields start hidden. The layout loop later sets every control in a field's Tag
        ' list to field.Visible, so a fixed row stays hidden unless its Visible becomes True
        ' before that loop runs.
        field.Visible = False
        Me.ParameterInputPanel.Add(field.Name, field)

        ' The currency row also carries chkShowNT, so the check box is hidden and shown together
        ' with the currency combo.
        field = New DataField With {.Name = NameOf(ID_TT), _
                                  .BindingSource = cmbCurrency, _
                                   .BindingName = cmbCurrency.GetType.Name, _
                                  .BindingProperty = "SelectedValue", _
                                   .Caption = lblCurrency.Text, _
                                   .Height = cmbCurrency.Height, _
                                   .Tag = New List(Of Control) From {lblCurrency, cmbCurrency, chkShowNT}}
        field.Visible = False
        Me.ParameterInputPanel.Add(field.Name, field)

        ' Bound through the combo's ID_KBC property rather than SelectedValue.
        ' UpdateSelectedReportState skips this field when it re-applies visibility.
        field = New DataField With {.Name = "ID_KBC", _
                                  .BindingSource = cmbReportRange, _
                                   .BindingName = cmbReportRange.GetType.Name, _
                                  .BindingProperty = "ID_KBC", _
                                   .Caption = lblReportRange.Text, _
                                   .Height = cmbReportRange.Height, _
                                   .Tag = New List(Of Control) From {lblReportRange, cmbReportRange}}
        field.Visible = False
        Me.ParameterInputPanel.Add(field.Name, field)

        ' Both dates are set to today, so each build starts with today as both the from and the to
        ' date.
        dtmFromDate.Value = Today.Date
        field = New DataField With {.Name = NameOf(TU_NGAY), _
                                  .BindingSource = dtmFromDate, _
                                   .BindingName = dtmFromDate.GetType.Name, _
                                  .BindingProperty = "Value", _
                                   .Caption = lblFromDate.Text, _
                                   .Height = dtmFromDate.Height, _
                                   .Tag = New List(Of Control) From {lblFromDate, dtmFromDate}}
        field.Visible = False
        Me.ParameterInputPanel.Add(field.Name, field)

        dtmToDate.Value = Today.Date
        field = New DataField With {.Name = NameOf(DEN_NGAY), _
                                  .BindingSource = dtmToDate, _
                                   .BindingName = dtmToDate.GetType.Name, _
                                  .BindingProperty = "Value", _
                                   .Caption = lblToDate.Text, _
                                   .Height = dtmToDate.Height, _
                                   .Tag = New List(Of Control) From {lblToDate, dtmToDate}}
        field.Visible = False
        Me.ParameterInputPanel.Add(field.Name, field)

        ' The title row is the one fixed field visible by default. Its TIEU_DE key lets a source
        ' parameter whose name minus its first character is TIEU_DE pick up the title text.
        field = New DataField With {.Name = "TIEU_DE", _
                                  .BindingSource = txtReportTitle, _
                                   .BindingName = txtReportTitle.GetType.Name, _
                                  .BindingProperty = "Text", _
                                   .Caption = lblReportTitle.Text, _
                                   .Height = txtReportTitle.Height, _
                                   .Tag = New List(Of Control) From {lblReportTitle, txtReportTitle}}
        field.Visible = True
        Me.ParameterInputPanel.Add(field.Name, field)


        ' The panel is undocked with GrowAndShrink while rows are added, so it can size to its
        ' content. It is docked to the top only after the form height is computed at the end.
        dynamicTableLayoutPanel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        dynamicTableLayoutPanel.Name = "dynamicTableLayoutPanel"
        dynamicTableLayoutPanel.Dock = DockStyle.None
        dynamicTableLayoutPanel.AutoScroll = False
        dynamicTableLayoutPanel.TabIndex = 0


        ' A missing InputPanel token leaves an empty JObject, so the loop runs zero times and only
        ' the fixed fields are laid out. Properties whose value is not a JSON object are skipped.
        Dim inputPanel As Newtonsoft.Json.Linq.JToken = GetLocalizedToken("InputPanel")
        Dim inputPanelObject As Newtonsoft.Json.Linq.JObject = New Newtonsoft.Json.Linq.JObject()
        If (inputPanel IsNot Nothing) Then
            inputPanelObject = CType(inputPanel, Newtonsoft.Json.Linq.JObject)
        End If
        For Each jsonitem As KeyValuePair(Of String, Newtonsoft.Json.Linq.JToken) In inputPanelObject
            If jsonitem.Value.Type = Newtonsoft.Json.Linq.JTokenType.Object Then
                ' An unknown key creates a new visible field and its control. A known key, such as
                ' one of the fixed fields, only has the JSON imported into the existing DataField
                ' and keeps its designer control.
                If Not Me.ParameterInputPanel.TryGetValue(jsonitem.Key, field) Then
                    field = New DataField With {.Name = jsonitem.Key, .Visible = True}
                    field.ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                    field.Tag = New List(Of Control)
                    ' The BindingName from the JSON picks the control type. Each dropdown branch
                    ' creates the control, shows the Modal button and imports the same JSON into
                    ' it. It names the control field name plus BindingName, so a field Field1 with
                    ' TaiKhoanDropDown becomes Field1TaiKhoanDropDown. A non-empty DefaultValue is
                    ' applied through ID, after CInt, or through KeyValue, depending on
                    ' BindingProperty. Any other BindingProperty leaves the default unapplied.
                    Select Case field.BindingName
                        Case GetType(DonViDropDown).Name
                            field.BindingSource = New DonViDropDown
                            DirectCast(field.BindingSource, DonViDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, DonViDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, DonViDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, DonViDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, DonViDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case GetType(TaiKhoanDropDown).Name
                            field.BindingSource = New TaiKhoanDropDown
                            DirectCast(field.BindingSource, TaiKhoanDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, TaiKhoanDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, TaiKhoanDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, TaiKhoanDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, TaiKhoanDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case GetType(DoiTuongDropDown).Name
                            field.BindingSource = New DoiTuongDropDown
                            DirectCast(field.BindingSource, DoiTuongDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, DoiTuongDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, DoiTuongDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, DoiTuongDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, DoiTuongDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case GetType(NhanSuHoSoDropDown).Name
                            field.BindingSource = New NhanSuHoSoDropDown
                            DirectCast(field.BindingSource, NhanSuHoSoDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, NhanSuHoSoDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, NhanSuHoSoDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, NhanSuHoSoDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, NhanSuHoSoDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        ' SanPhamDropDown and TaiSanDropDown have no types of their own. Both
                        ' create a NguonLucDropDown and differ only in the BIT_LOAI_NL value,
                        ' which is set after the import and so overrides anything the JSON gave.
                        Case "SanPhamDropDown"
                            field.BindingSource = New NguonLucDropDown
                            DirectCast(field.BindingSource, NguonLucDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, NguonLucDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, NguonLucDropDown).BIT_LOAI_NL = 540
                            DirectCast(field.BindingSource, NguonLucDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, NguonLucDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, NguonLucDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case "TaiSanDropDown"
                            field.BindingSource = New NguonLucDropDown
                            DirectCast(field.BindingSource, NguonLucDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, NguonLucDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, NguonLucDropDown).BIT_LOAI_NL = 384
                            DirectCast(field.BindingSource, NguonLucDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, NguonLucDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, NguonLucDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case GetType(NguonLucDropDown).Name
                            field.BindingSource = New NguonLucDropDown
                            DirectCast(field.BindingSource, NguonLucDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, NguonLucDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, NguonLucDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, NguonLucDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, NguonLucDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case GetType(KhoanMucDropDown).Name
                            field.BindingSource = New KhoanMucDropDown
                            DirectCast(field.BindingSource, KhoanMucDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, KhoanMucDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, KhoanMucDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, KhoanMucDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, KhoanMucDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case GetType(VuViecDropDown).Name
                            field.BindingSource = New VuViecDropDown
                            DirectCast(field.BindingSource, VuViecDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, VuViecDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, VuViecDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, VuViecDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, VuViecDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case GetType(YeuToPhiDropDown).Name
                            field.BindingSource = New YeuToPhiDropDown
                            DirectCast(field.BindingSource, YeuToPhiDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, YeuToPhiDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, YeuToPhiDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, YeuToPhiDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, YeuToPhiDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case GetType(BoPhanDropDown).Name
                            field.BindingSource = New BoPhanDropDown
                            DirectCast(field.BindingSource, BoPhanDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, BoPhanDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, BoPhanDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, BoPhanDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, BoPhanDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case GetType(KhoDropDown).Name
                            field.BindingSource = New KhoDropDown
                            DirectCast(field.BindingSource, KhoDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, KhoDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, KhoDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, KhoDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, KhoDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case GetType(NhomDoiTuongDropDown).Name
                            field.BindingSource = New NhomDoiTuongDropDown
                            DirectCast(field.BindingSource, NhomDoiTuongDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, NhomDoiTuongDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, NhomDoiTuongDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, NhomDoiTuongDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, NhomDoiTuongDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        Case GetType(NhomNguonLucDropDown).Name
                            field.BindingSource = New NhomNguonLucDropDown
                            DirectCast(field.BindingSource, NhomNguonLucDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, NhomNguonLucDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, NhomNguonLucDropDown).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, NhomNguonLucDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, NhomNguonLucDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        ' Alias for NhomNguonLucDropDown with BIT_LOAI_NL set after the import, in
                        ' the same way as TaiSanDropDown.
                        Case "NhomTaiSanDropDown"
                            field.BindingSource = New NhomNguonLucDropDown
                            DirectCast(field.BindingSource, NhomNguonLucDropDown).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.Modal
                            DirectCast(field.BindingSource, NhomNguonLucDropDown).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, NhomNguonLucDropDown).Name = $"{field.Name}{field.BindingName}"
                            DirectCast(field.BindingSource, NhomNguonLucDropDown).BIT_LOAI_NL = 384
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then
                                If field.BindingProperty = "ID" Then
                                    DirectCast(field.BindingSource, NhomNguonLucDropDown).ID = CInt(field.DefaultValue)
                                ElseIf field.BindingProperty = "KeyValue" Then
                                    DirectCast(field.BindingSource, NhomNguonLucDropDown).KeyValue = field.DefaultValue
                                End If
                            End If
                        ' The two combo types get no button setting. A default is applied only
                        ' when BindingProperty is SelectedValue.
                        Case GetType(ComboListControl).Name
                            field.BindingSource = New ComboListControl
                            DirectCast(field.BindingSource, ComboListControl).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, ComboListControl).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then If field.BindingProperty = "SelectedValue" Then DirectCast(field.BindingSource, ComboListControl).SelectedValue = field.DefaultValue
                        Case GetType(ComboBoxControl).Name
                            field.BindingSource = New ComboBoxControl
                            DirectCast(field.BindingSource, ComboBoxControl).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, ComboBoxControl).Name = $"{field.Name}{field.BindingName}"
                            If Not DataHelper.IsEmpty(field.DefaultValue) Then If field.BindingProperty = "SelectedValue" Then DirectCast(field.BindingSource, ComboBoxControl).SelectedValue = field.DefaultValue
                        ' Creates a right-aligned box in standard-number format. The default is
                        ' applied only when it is not Nothing and Db.GetValue of it, with
                        ' Decimal.Zero passed as the fallback, is nonzero. Otherwise the control
                        ' keeps its own initial value.
                        Case GetType(NumericControl).Name
                            field.BindingSource = New NumericControl
                            DirectCast(field.BindingSource, NumericControl).TextAlign = HorizontalAlignment.Right
                            DirectCast(field.BindingSource, NumericControl).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, NumericControl).Name = $"{field.Name}{field.BindingName}"
                            DirectCast(field.BindingSource, NumericControl).FormatType = Global.C1.Win.C1Input.FormatTypeEnum.StandardNumber
                            If field.DefaultValue IsNot Nothing AndAlso Db.GetValue(Of Decimal)(field.DefaultValue, Decimal.Zero) <> Decimal.Zero Then
                                DirectCast(field.BindingSource, NumericControl).Value = field.DefaultValue
                            End If
                        ' DateTimeControl is a BindingName alias that creates a C1DateEdit with a
                        ' drop-down button and short date format. An empty default becomes today.
                        Case "DateTimeControl"
                            field.BindingSource = New C1.Win.C1Input.C1DateEdit
                            DirectCast(field.BindingSource, C1.Win.C1Input.C1DateEdit).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            DirectCast(field.BindingSource, C1.Win.C1Input.C1DateEdit).Name = $"{field.Name}{field.BindingName}"
                            DirectCast(field.BindingSource, C1.Win.C1Input.C1DateEdit).VisibleButtons = Global.C1.Win.C1Input.DropDownControlButtonFlags.DropDown
                            DirectCast(field.BindingSource, C1.Win.C1Input.C1DateEdit).FormatType = Global.C1.Win.C1Input.FormatTypeEnum.ShortDate
                            If DataHelper.IsEmpty(field.DefaultValue) Then
                                DirectCast(field.BindingSource, C1.Win.C1Input.C1DateEdit).Value = Today.Date
                            Else
                                DirectCast(field.BindingSource, C1.Win.C1Input.C1DateEdit).Value = field.DefaultValue
                            End If

                        ' Any other or empty BindingName gets a TextControl. The default is copied
                        ' only when its CStr form is non-empty.
                        Case Else
                            field.BindingSource = New TextControl
                            DirectCast(field.BindingSource, TextControl).ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                            If Not String.IsNullOrEmpty(CStr(field.DefaultValue)) Then DirectCast(field.BindingSource, TextControl).Value = field.DefaultValue
                            DirectCast(field.BindingSource, TextControl).Name = $"{field.Name}{field.BindingName}"
                    End Select
                    ' Height is read after the control is configured, and Tag is rebuilt to hold
                    ' just the control. The layout loop later adds the generated label and
                    ' expression box to this list.
                    field.Height = DirectCast(field.BindingSource, Control).Height
                    field.Tag = New List(Of Control) From {field.BindingSource}
                    ' Fills gaps the JSON left. An empty BindingName is recorded as TextControl,
                    ' matching the Case Else control. An empty BindingProperty becomes Text, the
                    ' property UpdateReportSourceParameters reads by name. An empty Caption
                    ' becomes the key, which the row label then shows.
                    If (String.IsNullOrEmpty(field.BindingName)) Then field.BindingName = "TextControl"
                    If (String.IsNullOrEmpty(field.BindingProperty)) Then field.BindingProperty = "Text"
                    If (String.IsNullOrEmpty(field.Caption)) Then field.Caption = field.Name
                    ParameterInputPanel.Add(field.Name, field)
                Else
                    ' The existing field keeps its BindingSource and Tag; only the properties
                    ' carried by the JSON change.
                    field.ImportJsonObject(CType(jsonitem.Value, Newtonsoft.Json.Linq.JObject), False)
                End If
                ' Stores the field under the JSON key itself, whatever Name the import left on it.
                ParameterInputPanel(jsonitem.Key) = field
            End If
        Next

#Region "++ Layout Factory"
        ' New rows are appended after the rows the panel already has. A field is laid out only if
        ' its control is not yet in the panel, so a control already placed there keeps its
        ' position.
        Dim RowIndex As Integer = dynamicTableLayoutPanel.RowCount
        For Each field In ParameterInputPanel.Values
            If field.Tag Is Nothing Then field.Tag = New List(Of Control) From {field.BindingSource}
            Dim rowControls As List(Of Control) = DirectCast(field.Tag, List(Of Control))
            If dynamicTableLayoutPanel.Controls.IndexOf(field.BindingSource) < 0 Then
                dynamicTableLayoutPanel.RowCount = dynamicTableLayoutPanel.RowCount + 1
                dynamicTableLayoutPanel.RowStyles.Add(New RowStyle(SizeType.AutoSize))
                Dim c1Label As New Label
                c1Label.Name = String.Format("{0}Label", field.Name)
                c1Label.Text = field.Caption
                c1Label.Size = New System.Drawing.Size(100, 25)
                c1Label.AutoSize = True
                c1Label.TextAlign = ContentAlignment.MiddleRight
                c1Label.Dock = DockStyle.Fill
                ' Column 0 holds a right-aligned, fill-docked label named after the field and
                ' captioned from field.Caption. It joins the row's control list, so later
                ' visibility changes reach it.
                dynamicTableLayoutPanel.Controls.Add(c1Label, 0, RowIndex)
                c1Label.Visible = field.Visible
                rowControls.Add(c1Label)

                ' Column 1 holds the input control, filling its cell.
                field.BindingSource.Size = New System.Drawing.Size(200, 25)
                field.BindingSource.Dock = DockStyle.Fill
                dynamicTableLayoutPanel.Controls.Add(field.BindingSource, 1, RowIndex)
                field.BindingSource.Visible = field.Visible

                ' With an Expression, a TextControl named after it, and not a tab stop, spans
                ' columns 2 and 3. For the BindingName values listed below it also becomes the
                ' control's LinkControl; other types only show the extra box. Without an
                ' Expression the input spans three columns starting at column 1.
                If Not String.IsNullOrEmpty(field.Expression) Then

                    Dim Expression As New TextControl
                    Expression.Name = field.Expression
                    Expression.TabStop = False
                    Expression.Dock = DockStyle.Fill
                    dynamicTableLayoutPanel.Controls.Add(Expression, 2, RowIndex)
                    dynamicTableLayoutPanel.SetColumnSpan(Expression, 2)
                    Expression.Visible = field.Visible
                    rowControls.Add(Expression)
                    Select Case field.BindingName
                        Case GetType(DonViDropDown).Name
                            DirectCast(field.BindingSource, DropDownControl).LinkControl = Expression
                        Case GetType(TaiKhoanDropDown).Name
                            DirectCast(field.BindingSource, DropDownControl).LinkControl = Expression
                        Case GetType(DoiTuongDropDown).Name
                            DirectCast(field.BindingSource, DropDownControl).LinkControl = Expression
                        Case GetType(NhanSuHoSoDropDown).Name
                            DirectCast(field.BindingSource, DropDownControl).LinkControl = Expression
                        Case "SanPhamDropDown"
                            DirectCast(field.BindingSource, NguonLucDropDown).LinkControl = Expression
                        Case GetType(NguonLucDropDown).Name
                            DirectCast(field.BindingSource, NguonLucDropDown).LinkControl = Expression
                        Case GetType(KhoanMucDropDown).Name
                            DirectCast(field.BindingSource, KhoanMucDropDown).LinkControl = Expression
                        Case GetType(VuViecDropDown).Name
                            DirectCast(field.BindingSource, DropDownControl).LinkControl = Expression
                        Case GetType(YeuToPhiDropDown).Name
                            DirectCast(field.BindingSource, YeuToPhiDropDown).LinkControl = Expression
                        Case GetType(BoPhanDropDown).Name
                            DirectCast(field.BindingSource, BoPhanDropDown).LinkControl = Expression
                        Case GetType(KhoDropDown).Name
                            DirectCast(field.BindingSource, KhoDropDown).LinkControl = Expression
                        Case GetType(NhomDoiTuongDropDown).Name
                            DirectCast(field.BindingSource, NhomDoiTuongDropDown).LinkControl = Expression
                        Case GetType(NhomNguonLucDropDown).Name
                            DirectCast(field.BindingSource, NhomNguonLucDropDown).LinkControl = Expression
                        Case GetType(ComboListControl).Name
                            DirectCast(field.BindingSource, ComboListControl).LinkControl = Expression
                    End Select
                Else
                    dynamicTableLayoutPanel.SetColumnSpan(field.BindingSource, 3)
                End If
                ' RowIndex advances only when a row was added, so skipped fields leave no empty
                ' rows.
                RowIndex += 1
            End If
            ' Runs for every field, new or fixed, so field.Visible decides the visibility of every
            ' control in its row, including a fixed field's designer label.
            For Each ctl As Control In rowControls
                ctl.Visible = field.Visible
            Next
        Next
#End Region
        ' ResumeLayout(False) does not force a layout pass, so the height below reads the panel as
        ' it currently stands.
        Me.ResumeLayout(False)

        ' Only a top-level form is resized and centred on the primary screen's working area. The
        ' height is the panel plus the toolbar plus 30 pixels. The / operator yields a Double that
        ' is converted back for Left and Top; for example, working width 1366 and form width 600
        ' give Left 383.
        If Me.TopLevel Then
            Me.Height = dynamicTableLayoutPanel.Height + ToolStrip1.Height + 30
            Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        End If
        ' Docking to the top comes after sizing, so the height above is taken from the undocked
        ' panel.
        dynamicTableLayoutPanel.Dock = DockStyle.Top
        Me.AutoScroll = True
        Me.AutoSize = True

    End Sub

    ''' <summary>
    ''' Takes the selected report's Name as m_DefaultReport and finds the matching ReportInfo in
    ''' ReportList, or uses an empty new one. The title box and caption are set from its Title, and
    ''' the caption then becomes Title - TEN_DV, replacing what the ReportTitle setter wrote. If the
    ''' report defines source parameters, the rows are re-shown by field visibility, the date
    ''' controls are regrouped, and the form is resized. A negative SelectedIndex keeps the previous
    ''' m_DefaultReport.
    ''' </summary>
    Private Sub UpdateSelectedReportState()
        If (Me.cmbReportList.SelectedIndex >= 0) Then
            Me.m_DefaultReport = CStr(Me.cmbReportList.SelectedValue)
        End If
        ' Find returns Nothing when no Name matches, for example for a saved name no longer in the
        ' list. The new ReportInfo keeps the later reads of Title and ReportSourceParameters from
        ' failing.
        Me.m_ReportInfo = Me.ReportList.Find(Function(r As ReportInfo) r.Name = m_DefaultReport)
        If Me.m_ReportInfo Is Nothing Then
            Me.m_ReportInfo = New ReportInfo()
        End If
        Me.ReportTitle = Me.m_ReportInfo.Title
        Me.Text = $"{Me.m_ReportInfo.Title } - {SessionHelper.TEN_DV}"

        ' With no source parameters the layout is left as it is.
        If Not Me.m_ReportInfo.ReportSourceParameters.IsEmpty Then

            Dim parameterList As List(Of String) = Db.GetSqlParameters(Me.m_ReportInfo.ReportSourceParameters)
            Me.SuspendLayout()
            dynamicTableLayoutPanel.Dock = DockStyle.None

            For Each key As String In Me.ParameterInputPanel.Keys
                ' The field bound to cmbReportRange is skipped, so its controls keep the
                ' visibility and docking they already have.
                If ParameterInputPanel(key).BindingSource.Name <> cmbReportRange.Name Then
                    Dim childControls As List(Of Control) = CType(ParameterInputPanel(key).Tag, List(Of Control))
                    For Each ctl As Control In childControls
                        ctl.Visible = ParameterInputPanel(key).Visible
                        ctl.Dock = DockStyle.Fill
                    Next
                End If
            Next

            ' When both dates are shown, all four date controls move to the upper of their two
            ' rows, and each date box spans one column. For example, from in row 3 and to in row 4
            ' end up together in row 3.
            If dtmFromDate.Visible And dtmToDate.Visible Then
                'Move FromDate/ToDate controls to the same row
                Dim rowFromDateIndex As Integer = dynamicTableLayoutPanel.GetRow(dtmFromDate)
                Dim rowToDateIndex As Integer = dynamicTableLayoutPanel.GetRow(dtmToDate)
                If rowToDateIndex < rowFromDateIndex Then rowFromDateIndex = rowToDateIndex
                dynamicTableLayoutPanel.SetRow(lblFromDate, rowFromDateIndex)
                dynamicTableLayoutPanel.SetRow(dtmFromDate, rowFromDateIndex)
                dynamicTableLayoutPanel.SetRow(lblToDate, rowFromDateIndex)
                dynamicTableLayoutPanel.SetRow(dtmToDate, rowFromDateIndex)
                dynamicTableLayoutPanel.SetColumnSpan(dtmFromDate, 1)
                dynamicTableLayoutPanel.SetColumnSpan(dtmToDate, 1)

            ElseIf Not dtmToDate.Visible Then
                ' Reached when the end date is hidden, and also when both are hidden. The to-date
                ' pair moves to the last row, and the from-date box spans three columns.
                dynamicTableLayoutPanel.SetRow(lblToDate, dynamicTableLayoutPanel.RowCount - 1)
                dynamicTableLayoutPanel.SetRow(dtmToDate, dynamicTableLayoutPanel.RowCount - 1)
                dynamicTableLayoutPanel.SetColumnSpan(dtmFromDate, 3)
            ElseIf Not dtmFromDate.Visible Then
                ' Only the end date is shown. The hidden from-date pair moves to the last row, and
                ' the to-date pair takes columns 0 and 1 of its row, with the box spanning three
                ' columns.
                dynamicTableLayoutPanel.SetRow(lblFromDate, dynamicTableLayoutPanel.RowCount - 1)
                dynamicTableLayoutPanel.SetRow(dtmFromDate, dynamicTableLayoutPanel.RowCount - 1)
                dynamicTableLayoutPanel.SetColumn(lblToDate, 0)
                dynamicTableLayoutPanel.SetColumn(dtmToDate, 1)
                dynamicTableLayoutPanel.SetColumnSpan(dtmToDate, 3)
            End If

            ' Layout resumes and the panel switches to AutoSize. The form is then resized and
            ' centred with the same formula as in InitializeJsonComponent and docked to the top
            ' again.
            Me.ResumeLayout(False)
            dynamicTableLayoutPanel.AutoSize = True
            If Me.TopLevel Then
                Me.Height = dynamicTableLayoutPanel.Height + ToolStrip1.Height + 30
                Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
                Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
            End If
            dynamicTableLayoutPanel.Dock = DockStyle.Top
            Me.AutoScroll = True

        End If

    End Sub

    Public Sub UpdateReportSourceParameters()
        Dim tmpList As New List(Of DbParameter)
        ' If the report has no source parameters, the list is replaced by an empty one.
        If Not Me.ReportInfo.ReportSourceParameters.IsEmpty Then
            Dim parameterList As List(Of String) = Db.GetSqlParameters(Me.m_ReportInfo.ReportSourceParameters)
            For i As Integer = 0 To parameterList.Count - 1 Step 1
                Dim parameter As String = parameterList(i).ToString.Trim
                Dim field As New DataField
                If (ParameterInputPanel.TryGetValue(parameter.Substring(1), field)) Then
                    field.Value = PropertyHelper.GetValue(field.BindingSource, field.BindingProperty)
                    tmpList.Add(New DbParameter(parameter, field.Value, False))
                Else
                    tmpList.Add(New DbParameter(parameter, DBNull.Value, False))
                End If
            Next
        End If
        Me.m_ReportSourceParameterList = tmpList

    End Sub


    ''' <summary>
    ''' Optional assembly for localized resources. When it is set, LocalizeReportList hands it to
    ''' Locale before reading the report list.
    ''' </summary>
    Dim m_ResourceAssembly As System.Reflection.Assembly = Nothing

    Public Property ResourceAssembly As System.Reflection.Assembly
        Get
            Return m_ResourceAssembly
        End Get
        Set(ByVal Value As System.Reflection.Assembly)
            m_ResourceAssembly = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads the report definitions for this form's SettingName under the ReportList key. It binds
    ''' them to cmbReportList with Description shown and Name as the value, which is what
    ''' DefaultReport and UpdateSelectedReportState compare against. Locale.ResourceAssembly is
    ''' overwritten only when this form has its own assembly; otherwise the value Locale already
    ''' holds is used.
    ''' </summary>
    Public Sub LocalizeReportList()

        ReportList = New List(Of ReportInfo)
        If m_ResourceAssembly IsNot Nothing Then
            Locale.ResourceAssembly = m_ResourceAssembly
        End If
        ReportList = Locale.GetList(Of ReportInfo)(SettingName, "ReportList")
        cmbReportList.SetupDataSource(ReportList, "Description", "Name")

    End Sub

#Region "inherited key events"

    ''' <summary>
    ''' F2 prints through the click handler, so its guard and EndCurrentEdit still apply.
    ''' </summary>
    Public Overrides Sub ActionKey_F2()
        ButtonPrintClick(btnPrint, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' F10 and F12 both accept through the click handler, so errors are logged and shown instead of
    ''' escaping the key handler.
    ''' </summary>
    Public Overrides Sub ActionKey_F10()
        ButtonAcceptClick(btnAccept, New System.EventArgs)
    End Sub

    Public Overrides Sub ActionKey_F12()
        ButtonAcceptClick(btnAccept, New System.EventArgs)
    End Sub

#End Region

#Region "default control events"
    ''' <summary>
    ''' Ignored while IsBusy and when nothing is selected. Otherwise the report state, title and
    ''' layout are rebuilt for the new selection.
    ''' </summary>
    Private Sub cmbReportList_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbReportList.SelectedValueChangedEx
        If IsBusy OrElse Me.cmbReportList.SelectedIndex < 0 Then Exit Sub
        UpdateSelectedReportState()
    End Sub

    ''' <summary>
    ''' A NOI_TE currency clears and disables chkShowNT. Any other currency only re-enables the box
    ''' and leaves its checked state as it was.
    ''' </summary>
    Private Sub cmbCurrency_SelectedValueChangedEx(sender As Object, e As EventArgs) Handles cmbCurrency.SelectedValueChangedEx
        If IsBusy Then Exit Sub
        If cmbCurrency.NOI_TE Then
            Me.chkShowNT.Checked = False
            Me.chkShowNT.Enabled = False
        Else
            Me.chkShowNT.Enabled = True
        End If
    End Sub

#End Region

End Class
