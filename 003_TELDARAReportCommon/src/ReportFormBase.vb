' Backs a report-parameter form: editors hold filter values, a combo picks one report definition
' from a localized list, and the chosen definition decides which editor rows stay visible and how
' the output is produced. ActionSetupEditors records the full form height, loads the report list
' and wires the editors, and ActionLoadSettings restores saved choices. Each report selection runs
' UpdateSelectedReportState, which replaces m_ReportInfo, hides unused rows and shrinks the form
' from the recorded height. ActionAccept turns the report's SQL parameter names into values read
' from same-named properties on this form, then hands everything to a ReportsClass for preview,
' table view or Excel. Saved settings use keys derived from control names, so ActionSaveSettings
' and ActionLoadSettings must derive them the same way.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports System.Reflection
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem
Imports C1.Win.C1Input
Imports System.ComponentModel


Public Class ReportFormBase : Inherits FormBase


  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    AddHandler btnOption.Click, AddressOf ButtonOptionClick
    AddHandler btnHelp.Click, AddressOf ButtonHelpClick
    AddHandler btnPrint.Click, AddressOf ButtonPrintClick
    AddHandler btnStopProcess.Click, AddressOf ButtonStopProcessClick
    AddHandler btnAccept.Click, AddressOf ButtonAcceptClick
    AddHandler btnExport.Click, AddressOf ButtonExportClick
    AddHandler btnClose.Click, AddressOf ButtonCloseClick
    ' The selection-change handlers return early while IsBusy is set, so clearing it here lets
    ' report and currency changes take effect.
    IsBusy = False

  End Sub

  ''' <summary>
  ''' Holds the selected report definition. UpdateSelectedReportState replaces it and falls back to
  ''' a new ReportInfo when no name matches, so after a selection it is not Nothing.
  ''' </summary>
  Private m_ReportInfo As New ReportInfo
  ''' <summary>
  ''' Holds the Name (not the Description) of the selected report, which is the key
  ''' UpdateSelectedReportState searches ReportList by.
  ''' </summary>
  Private m_DefaultReport As String = String.Empty
  <Browsable(False)>
  Public Overridable Property ReportTitle As String
    Get
      ' When the title box is empty the form caption is used as the title.
      If DataHelper.IsEmpty(txtReportTitle.Text) Then
        Return Me.Text
      Else
        Return txtReportTitle.Text
      End If
    End Get
    Set(ByVal value As String)
      txtReportTitle.Value = value
    End Set
  End Property
  Public Property ReportInfo As ReportInfo
    Get
      Return m_ReportInfo
    End Get
    Set(ByVal value As ReportInfo)
      m_ReportInfo = value
    End Set
  End Property
  <Browsable(False)>
  Public Overridable Property DefaultReport As String
    Get
      Return m_DefaultReport
    End Get
    Set(ByVal value As String)
      m_DefaultReport = value
    End Set
  End Property

  ''' <summary>
  ''' The names TU_NGAY, DEN_NGAY, MA_TK, MA_TKDUs and the ID_* properties below match report SQL
  ''' parameter names without their leading @; UpdateReportSourceParameters reads them by that name,
  ''' so renaming one stops that parameter from being filled. Before the value is read, any typed
  ''' text is committed so a half-finished edit is included; with empty text the editor's current
  ''' Value is returned as it is.
  ''' </summary>
  <Browsable(False)>
  Public Overridable Property TU_NGAY As DateTime
    Get
      If Not DataHelper.IsEmpty(dtmFromDate.Text) Then
        dtmFromDate.UpdateValueWithCurrentText()
      End If
      Return dtmFromDate.Value
    End Get
    Set(value As DateTime)
      dtmFromDate.Value = value
    End Set
  End Property
  <Browsable(False)>
  Public Overridable Property DEN_NGAY As DateTime
    Get
      ' Same commit-then-read step as TU_NGAY, for the end date.
      If Not DataHelper.IsEmpty(dtmToDate.Text) Then
        dtmToDate.UpdateValueWithCurrentText()
      End If
      Return dtmToDate.Value
    End Get
    Set(value As DateTime)
      dtmToDate.Value = value
    End Set
  End Property
  Public Property MA_TKDUs As String
    Get
      ' Every space is removed, so "111, 112" is passed to the report as "111,112".
      Return txtMatchingAccounts.Text.Replace(" ", String.Empty)
    End Get
    Set(value As String)
      txtMatchingAccounts.Value = value
    End Set
  End Property

  <Browsable(False)>
  Public Overridable Property MA_TK As String
    Get
      Return drdAccount.Text
    End Get
    Set(value As String)
      drdAccount.Value = value
    End Set
  End Property
  <Browsable(False)>
  Public Overridable Property ID_TK As Integer
    Get
      Return drdAccount.ID
    End Get
    Set(value As Integer)
      drdAccount.ID = value
    End Set
  End Property
  <Browsable(False)>
  Public ReadOnly Property ID_DV As Integer
    Get
      Return cmbCompany.SelectedValue
    End Get
  End Property
  <Browsable(False)>
  Public ReadOnly Property ID_TT As Integer
    Get
      Return cmbCurrency.SelectedValue
    End Get
  End Property
  <Browsable(False)>
  Public Overridable Property ID_DT As Integer
    Get
      Return drdContact.ID
    End Get
    Set(value As Integer)
      drdContact.ID = value
    End Set
  End Property
  <Browsable(False)>
  Public Overridable Property ID_SP As Integer
    Get
      Return drdProduct.ID
    End Get
    Set(value As Integer)
      drdProduct.ID = value
    End Set
  End Property
  <Browsable(False)>
  Public Overridable Property ID_KM As Integer
    Get
      Return drdFeeItem.ID
    End Get
    Set(value As Integer)
      drdFeeItem.ID = value
    End Set
  End Property
  <Browsable(False)>
  Public Overridable Property ID_VV As Integer
    Get
      Return drdCaseItem.ID
    End Get
    Set(value As Integer)
      drdCaseItem.ID = value
    End Set
  End Property
  <Browsable(False)>
  Public Overridable Property ID_YTP As Integer
    Get
      Return drdFactor.ID
    End Get
    Set(value As Integer)
      drdFactor.ID = value
    End Set
  End Property
  <Browsable(False)>
  Public Overridable Property ID_NHOM_DT As Integer
    Get
      Return drdContactGroup.ID
    End Get
    Set(value As Integer)
      drdContactGroup.ID = value
    End Set
  End Property
  <Browsable(False)>
  Public Overridable Property ID_NHOM_SP As Integer
    Get
      Return drdCategory.ID
    End Get
    Set(value As Integer)
      drdCategory.ID = value
    End Set
  End Property
  <Browsable(False)>
  Public Overridable Property ID_NHOM_NL As Integer
    Get
      Return drdResourceGroup.ID
    End Get
    Set(value As Integer)
      drdResourceGroup.ID = value
    End Set
  End Property

  <Browsable(False)>
  Public Overridable Property ID_NL As Integer
    Get
      Return drdResource.ID
    End Get
    Set(value As Integer)
      drdResource.ID = value
    End Set
  End Property
  <Browsable(False)>
  Public Overridable Property ID_KHO As Integer
    Get
      Return drdWarehouse.ID
    End Get
    Set(value As Integer)
      drdWarehouse.ID = value
    End Set
  End Property

  ''' <summary>
  ''' Parameter values for the report source; rebuilt by UpdateReportSourceParameters on every
  ''' ActionAccept.
  ''' </summary>
  Dim m_ReportSourceParameterList As New List(Of DbParameter)
  Public Overridable Property ReportSourceParameterList As List(Of DbParameter)
    Get
      Return m_ReportSourceParameterList
    End Get
    Set(value As List(Of DbParameter))
      m_ReportSourceParameterList = value
    End Set
  End Property

  ''' <summary>
  ''' The list is replaced rather than appended to, so parameters of a previously selected report
  ''' never carry over to the next run.
  ''' </summary>
  Public Sub UpdateReportSourceParameters()
    Dim lst As New List(Of DbParameter)
    ' With no source parameters the list is replaced by an empty one.
    If DataHelper.IsEmpty(ReportInfo.ReportSourceParameters) Then
      m_ReportSourceParameterList = lst
      Return
    End If
    Dim parameterList As List(Of String) = Db.GetSqlParameters(ReportInfo.ReportSourceParameters)
    For i As Integer = 0 To parameterList.Count - 1
      Dim parameterName As String = parameterList(i).ToString.Trim
      ' Drops the first character, so "@ID_DV" becomes the property name "ID_DV", whose current
      ' value is then read from this form.
      Dim propertyName As String = parameterName.Substring(1)
      Dim value As Object = PropertyHelper.GetValue(Me, propertyName)
      Dim p As New DbParameter(parameterName, value, False)
      lst.Add(p)
    Next
    m_ReportSourceParameterList = lst
  End Sub

  ''' <summary>
  ''' Filled by LocalizeReportList; ActionLoadSettings and UpdateSelectedReportState both
  ''' dereference it.
  ''' </summary>
  Private m_ReportList As List(Of ReportInfo)
  Public Overridable Property ReportList As List(Of ReportInfo)
    Get
      Return m_ReportList
    End Get
    Set(value As List(Of ReportInfo))
      m_ReportList = value
    End Set
  End Property

  Private m_SignatureList As System.Collections.Generic.Dictionary(Of String, String)
  Public Overridable Property SignatureList As System.Collections.Generic.Dictionary(Of String, String)
    Get
      Return m_SignatureList
    End Get
    Set(value As System.Collections.Generic.Dictionary(Of String, String))
      m_SignatureList = value
    End Set
  End Property

  ''' <summary>
  ''' Another name for MA_TK, so both read and write the account editor's text.
  ''' </summary>
  Public Overridable Property AccountCode As String
    Get
      Return MA_TK
    End Get
    Set(value As String)
      MA_TK = value
    End Set
  End Property
  ''' <summary>
  ''' Full form height recorded in ActionSetupEditors before any row is hidden.
  ''' UpdateSelectedReportState always starts from this value, so switching reports repeatedly does
  ''' not shrink the form again and again.
  ''' </summary>
  Dim m_FormHeight As Integer = 0

  ''' <summary>
  ''' Opens a DetailFormBase with this form's ParameterString and the given action. Returns True
  ''' once it is shown; on an exception it logs, shows the message and returns False. The Finally
  ''' block restores the cursor in both cases.
  ''' </summary>
  Public Overridable Function ActionShowDetail(ByVal action As Integer) As Boolean
    Try
      Cursor = Cursors.WaitCursor
      Dim frmDetail As New DetailFormBase
      frmDetail.ParameterString = ParameterString
      frmDetail.ActionState = action
      Dialogs.ShowForm(frmDetail, Me, "", False, FormStartPosition.CenterScreen)
      Return True
    Catch ex As Exception
      LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
      Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
    Finally
      Cursor = Cursors.Default
    End Try
    Return False
  End Function
  Public Overrides Sub ActionKey_ESC()
    ' Escape goes through the Close button handler, so ActionValidateBeforeClose can still stop
    ' the form from closing.
    ButtonCloseClick(btnClose, New EventArgs)
  End Sub

  Public Overrides Function ActionSetupEditors() As Boolean

    ' Must be recorded here, before UpdateSelectedReportState subtracts hidden rows from it.
    m_FormHeight = Me.Height

    LocalizeReportList()

    ' Each drop-down is tied to the text box beside it.
    drdAccount.LinkControl = txtAccount
    drdContact.LinkControl = txtContact
    drdProduct.BIT_LOAI_NL = 16
    drdProduct.LinkControl = txtProduct
    drdFeeItem.LinkControl = txtFeeItem
    drdCaseItem.LinkControl = txtCaseItem
    drdFactor.LinkControl = txtFactor
    drdContactGroup.LinkControl = txtContactGroup
    drdCategory.LinkControl = txtCategory
    drdResourceGroup.LinkControl = txtResourceGroup
    drdResource.LinkControl = txtResource
    drdWarehouse.LinkControl = txtWarehouse

    ' Only visible combos are loaded, so a hidden company or currency combo keeps no data source.
    If cmbCompany.Visible Then cmbCompany.LoadDataSource(DonViClass.LoadingEnum.All)
    If cmbCurrency.Visible Then cmbCurrency.LoadDataSource(True)
    If Me.cmbReportRange.Visible Then
      ' The report-range combo is linked to the two date editors through the field names TU_NGAY
      ' and DEN_NGAY.
      Me.cmbReportRange.LinkField = "TU_NGAY"
      Me.cmbReportRange.LinkControl = dtmFromDate
      Me.cmbReportRange.LinkField2 = "DEN_NGAY"
      Me.cmbReportRange.LinkControl2 = dtmToDate
      Me.cmbReportRange.LoadDataSource()
    End If
    Return MyBase.ActionSetupEditors()
  End Function

  Public Overrides Function ActionLoadSettings() As Boolean

    ' The company always starts at the session's company, whatever was selected last time.
    cmbCompany.SelectedValue = SessionHelper.ID_DV
    Dim key As String
    ' The saved report is reselected by its Name; if none was saved or it no longer matches, the
    ' first report is selected.
    If cmbReportList.Visible AndAlso ReportList.Count > 0 Then
      key = "DefaultReport"
      DefaultReport = GetDefaultValue(key, String.Empty)
      If Not String.IsNullOrEmpty(DefaultReport) Then cmbReportList.SelectedValue = DefaultReport
      If cmbReportList.SelectedIndex < 0 Then cmbReportList.SelectedIndex = 0
    End If

    If drdAccount.Visible Then
      key = "ID_TK"
      ' The saved account ID is tried first; only when it gives 0 is the saved account code used
      ' instead, with the current text as the fallback.
      drdAccount.ID = GetDefaultValue(key, 0)
      If drdAccount.ID = 0 Then
        key = "MA_TK"
        drdAccount.KeyValue = GetDefaultValue(key, drdAccount.Text)
      End If
    End If

    ' "lblReportMode" becomes the key "ReportMode". The stored mode is 1 for table view, 2 for
    ' Excel, and anything else, including a missing value (0), for print preview.
    key = Me.lblReportMode.Name.Replace("Label", "").Replace("lbl", "")
    Dim reportMode As Integer = GetDefaultValue(key, 0)
    If reportMode = 1 Then
      optTableView.Checked = True
    ElseIf reportMode = 2 Then
      optSaveExcel.Checked = True
    Else
      optPrintPreview.Checked = True
    End If

    If cmbCurrency.Visible Then
      ' "cmbCurrency" becomes the key "Currency", the same key ActionSaveSettings writes.
      key = cmbCurrency.Name.Replace("Combo", "").Replace("cmb", "")
      cmbCurrency.SelectedValue = GetDefaultValue(key, 0)
    End If

    If cmbReportRange.Visible Then cmbReportRange.SelectedIndex = KyBaoCao.SelectedIndex

    ' Focus goes to the start date when it is shown, otherwise to the first focusable control in
    ' the top panel.
    If dtmFromDate.Visible Then
      Me.ActiveControl = dtmFromDate
    Else
      TableLayoutPanelTop.SelectNextControl(TableLayoutPanelTop.Controls(0), True, True, True, True)
    End If

    Return MyBase.ActionLoadSettings()
  End Function

  Public Overrides Function ActionSaveSettings() As Boolean
    Dim key As String = "ReportTitle"

    ' Settings are written whether or not their editors are visible. Each key matches the one
    ' ActionLoadSettings reads.
    key = "DefaultReport"
    SetDefaultValue(key, cmbReportList.SelectedValue)

    key = "ID_TK"
    SetDefaultValue(key, drdAccount.ID)
    key = "MA_TK"
    SetDefaultValue(key, drdAccount.KeyValue)

    key = cmbCurrency.Name.Replace("Combo", "").Replace("cmb", "")
    SetDefaultValue(key, cmbCurrency.SelectedValue)

    key = cmbReportRange.Name.Replace("Combo", "").Replace("cmb", "")
    SetDefaultValue(key, cmbReportRange.SelectedIndex)

    ' "dtmFromDate" loses "Date" and then "dtm", giving the key "From"; the end date likewise
    ' gives "To".
    key = dtmFromDate.Name.Replace("Date", "").Replace("dtm", "")
    SetDefaultValue(key, dtmFromDate.Value)

    key = dtmToDate.Name.Replace("Date", "").Replace("dtm", "")

    SetDefaultValue(key, dtmToDate.Value)

    ' Encoded the same way ActionLoadSettings decodes it: 1 for table view, 2 for Excel, 0 for
    ' print preview.
    Dim reportMode As Integer = 0
    If optTableView.Checked Then
      reportMode = 1
    ElseIf optSaveExcel.Checked Then
      reportMode = 2
    Else
      reportMode = 0
    End If
    key = Me.lblReportMode.Name.Replace("Label", "").Replace("lbl", "")
    SetDefaultValue(key, reportMode)

    Return MyBase.ActionSaveSettings()
  End Function

  Public Overrides Function ActionAccept() As Boolean
    ' If validation fails, the method returns before the wait cursor is set. Exceptions thrown
    ' after that point leave the wait cursor on until ButtonAcceptClick's handler resets it.
    If Not ActionCheckValid() Then Return False
    Cursor = Cursors.WaitCursor
    If cmbReportList.SelectedIndex < 0 Then
      Cursor = Cursors.Default
      Dialogs.ThongBao("Xin Quý vị chọn mẫu báo cáo trước khi in.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
      Return False
    End If
    ' Parameter values are captured now, after ButtonAcceptClick has committed pending edits.
    UpdateReportSourceParameters()

    Dim groupOnColumns As String
    If chkEnableGroupOn.Checked Then
      groupOnColumns = ReportInfo.GroupOnColumns
    Else
      groupOnColumns = String.Empty
    End If

    ' For local currency with a running balance requested, an empty accumulated column defaults to
    ' "DU_CUOI". The default is written into ReportInfo itself, so it stays for later runs of the
    ' same report.
    If chkAccumulated.Checked AndAlso cmbCurrency.NOI_TE AndAlso String.IsNullOrEmpty(ReportInfo.AccumulatedColumn) Then
      ReportInfo.AccumulatedColumn = "DU_CUOI"
    End If

    If Not cmbCurrency.NOI_TE Then
      ' For a foreign currency the second column pair is built by suffixing "_NT", so LeftColumn
      ' "NO" gives "NO_NT". RightColumn2 is filled only when LeftColumn2 was empty.
      If String.IsNullOrEmpty(ReportInfo.LeftColumn2) Then
        ReportInfo.LeftColumn2 = String.Format("{0}{1}", ReportInfo.LeftColumn, "_NT")
        ReportInfo.RightColumn2 = String.Format("{0}{1}", ReportInfo.RightColumn, "_NT")
      End If
      If chkAccumulated.Checked AndAlso String.IsNullOrEmpty(ReportInfo.AccumulatedColumn) Then
        ReportInfo.AccumulatedColumn = "DU_CUOI_NT"
      End If
    End If

    Dim rpt As New ReportsClass
    ' The report object gets a copy of the definition and of the current parameters. The form is
    ' passed as its reference form.
    rpt.CopyInfo(ReportInfo, False)
    rpt.ReferenceForm = Me
    rpt.NOI_TE = cmbCurrency.NOI_TE

    rpt.ReportSourceParameterList = ReportSourceParameterList
    rpt.GroupOnColumns = groupOnColumns

    ' The opening/closing balance summary is set up only for reports marked HasOpeningValue, using
    ' the checkbox choices for running balance, foreign amounts and summary in detail.
    If ReportInfo.HasOpeningValue Then
      rpt.SetupSummaryBalance(ReportInfo.SummaryDescriptionColumn, _
                              ReportInfo.LeftColumn, ReportInfo.RightColumn, _
                              chkAccumulated.Checked, ReportInfo.AccumulatedColumn, _
                              chkShowNT.Checked, chkShowSummaryInDetail.Checked)
    End If

    ' Output follows the report-mode radio buttons: table view, Excel file, or print preview when
    ' neither of the others is checked.
    If optTableView.Checked Then
      rpt.ShowTableViewWithAction(String.Empty, groupOnColumns, ReportInfo.TotalOnColumns)
    ElseIf optSaveExcel.Checked Then
      rpt.SaveExcel(String.Empty, groupOnColumns, ReportInfo.TotalOnColumns)
    Else
      rpt.ShowPreview(Me)
    End If
    Cursor = Cursors.Default
    Return MyBase.ActionAccept()
  End Function


  Private Sub ButtonOptionClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
    ' Because sender is an Object, Visible and Enabled are resolved at run time. The action runs
    ' when the button is visible or enabled, so a key shortcut still works on a hidden button that
    ' is enabled.
    If sender.Visible Or sender.Enabled Then
      ActionOption()
    End If
  End Sub

  Private Sub ButtonAcceptClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
    If sender.Visible Or sender.Enabled Then
      Try
        ' Pending editor input is committed before the report runs, so the parameters read from
        ' the editors include it. Any exception is logged and shown here, and the cursor
        ' ActionAccept left waiting is reset.
        Dialogs.EndCurrentEdit(Me)
        ActionAccept()
      Catch ex As Exception
        Cursor = Cursors.Default
        LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
        Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
      End Try
    End If
  End Sub

  Private Sub ButtonPrintClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
    If sender.Visible Or sender.Enabled Then
      Dialogs.EndCurrentEdit(Me)
      ActionPrint()
    End If
  End Sub

  Private Sub ButtonExportClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
    If sender.Visible Or sender.Enabled Then
      Dialogs.EndCurrentEdit(Me)
      ActionExport()
    End If
  End Sub

  Private Sub ButtonStopProcessClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
    If sender.Visible Or sender.Enabled Then
      ActionStopProcess()
    End If
  End Sub

  Private Sub ButtonHelpClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
    If sender.Visible Or sender.Enabled Then
      ActionHelp()
    End If
  End Sub

  Private Sub ButtonCloseClick(ByVal sender As Object, e As EventArgs)
    If sender.Visible Or sender.Enabled Then
      ' The form closes only when ActionValidateBeforeClose allows it.
      If ActionValidateBeforeClose() Then
        Me.Close()
      End If
    End If
  End Sub


  ''' <summary>
  ''' Applies the selected report: it looks up the definition by name, sets the title and caption,
  ''' hides editor rows the report's parameters don't use, lays out the option panel, and resizes
  ''' the form.
  ''' </summary>
  Private Sub UpdateSelectedReportState()
    If cmbReportList.SelectedIndex >= 0 Then
      m_DefaultReport = cmbReportList.SelectedValue
    End If
    ' With no match, including an empty list, an empty ReportInfo is used, so the code below never
    ' sees Nothing.
    m_ReportInfo = ReportList.Find(Function(r As ReportInfo) r.Name = m_DefaultReport)
    If m_ReportInfo Is Nothing Then
      m_ReportInfo = New ReportInfo
    End If
    ReportTitle = m_ReportInfo.Title
    Me.Text = String.Format("{0} - {1}", m_ReportInfo.Title, SessionHelper.TEN_DV)

    Dim params() As String
    ' Each label stays visible only if it was already visible and the report lists its parameter,
    ' matched as an exact string such as "@MA_TK". Visibility is only ever narrowed here, so this
    ' method never shows again a row hidden by an earlier selection. With no parameters listed,
    ' labels are left unchanged.
    params = DataHelper.Split(m_ReportInfo.ReportSourceParameters, ","c)
    If params.Length > 0 Then
      Dim param As String = "@MA_TK"
      lblAccount.Visible = lblAccount.Visible And Array.IndexOf(params, param) >= 0
      param = "@MA_TKDUs"
      lblMatchingAccounts.Visible = lblMatchingAccounts.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_DV"
      lblCompany.Visible = lblCompany.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_DT"
      lblContact.Visible = lblContact.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_SP"
      lblProduct.Visible = lblProduct.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_KM"
      lblFeeItem.Visible = lblFeeItem.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_VV"
      lblCaseItem.Visible = lblCaseItem.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_YTP"
      lblFactor.Visible = lblFactor.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_TT"
      lblCurrency.Visible = lblCurrency.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_NHOM_DT"
      lblContactGroup.Visible = lblContactGroup.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_NHOM_SP"
      lblCategory.Visible = lblCategory.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_NHOM_NL"
      lblResourceGroup.Visible = lblResourceGroup.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_NL"
      lblResource.Visible = lblResource.Visible And Array.IndexOf(params, param) >= 0
      param = "@ID_KHO"
      lblWarehouse.Visible = lblWarehouse.Visible And Array.IndexOf(params, param) >= 0
    End If

    TableLayoutPanelTop.SuspendLayout()
    TableLayoutPanelTop.SetColumnSpan(cmbReportList, 1)
    ' Grouping is offered only when the report defines group columns; hiding the checkbox also
    ' unchecks it, so ActionAccept then passes no grouping.
    If DataHelper.IsEmpty(ReportInfo.GroupOnColumns) Then
      chkEnableGroupOn.Visible = False
      chkEnableGroupOn.Checked = False
    Else
      chkEnableGroupOn.Visible = True
    End If

    ' The running-balance option appears only for reports with both an opening value and
    ' Accumulated set, and it is always reset to unchecked.
    chkAccumulated.Visible = m_ReportInfo.HasOpeningValue And m_ReportInfo.Accumulated
    chkAccumulated.Checked = False

    chkShowSummaryInDetail.Checked = m_ReportInfo.ShowSummaryInDetail
    chkShowSummaryInDetail.Visible = m_ReportInfo.HasOpeningValue

    pnlReportOption.Visible = chkEnableGroupOn.Visible Or m_ReportInfo.Accumulated
    ' With both options shown, the report list spans one column and the option panel sits at
    ' column 2 spanning two. With one option, the panel takes column 3 and the list spans two.
    ' With neither, the list spans three.
    If chkEnableGroupOn.Visible And chkAccumulated.Visible Then
      TableLayoutPanelTop.SetColumnSpan(cmbReportList, 1)
      TableLayoutPanelTop.SetColumn(pnlReportOption, 2)
      TableLayoutPanelTop.SetColumnSpan(pnlReportOption, 2)
    ElseIf (chkEnableGroupOn.Visible Or chkAccumulated.Visible) Then
      TableLayoutPanelTop.SetColumnSpan(pnlReportOption, 1)
      TableLayoutPanelTop.SetColumn(pnlReportOption, 3)
      TableLayoutPanelTop.SetColumnSpan(cmbReportList, 2)
    Else
      TableLayoutPanelTop.SetColumnSpan(cmbReportList, 3)
    End If
    TableLayoutPanelTop.ResumeLayout()
    ' The height is rebuilt from the full height by subtracting the label height of each hidden
    ' row. For example, 400 with the account and contact rows (25 each) hidden gives 350. Each
    ' editor's visibility follows its label.
    Dim th As Integer = m_FormHeight

    'first line
    cmbReportList.Visible = lblReportList.Visible
    ' The first row is removed only when both the report list label and the option panel are
    ' hidden.
    If Not (lblReportList.Visible Or pnlReportOption.Visible) Then
      th = th - lblReportList.Height
    End If

    txtReportTitle.Visible = lblReportTitle.Visible
    If Not lblReportTitle.Visible Then
      th = th - lblReportTitle.Height
    End If

    cmbCompany.Visible = lblCompany.Visible
    If Not lblCompany.Visible Then
      th = th - lblCompany.Height
    End If
    cmbReportRange.Visible = lblReportRange.Visible
    If Not lblReportRange.Visible Then
      th = th - lblReportRange.Height
    End If

    dtmFromDate.Visible = lblFromDate.Visible
    dtmToDate.Visible = lblToDate.Visible
    ' Both dates share one row, so it is subtracted once, and only when both date labels are
    ' hidden.
    If Not (lblFromDate.Visible Or lblToDate.Visible) Then
      th = th - lblFromDate.Height
    End If

    drdAccount.Visible = lblAccount.Visible
    txtAccount.Visible = lblAccount.Visible
    If Not lblAccount.Visible Then
      th = th - lblAccount.Height
    End If
    txtMatchingAccounts.Visible = lblMatchingAccounts.Visible
    If Not lblMatchingAccounts.Visible Then
      th = th - lblMatchingAccounts.Height
    End If

    drdContact.Visible = lblContact.Visible
    txtContact.Visible = lblContact.Visible
    If Not lblContact.Visible Then
      th = th - lblContact.Height
    End If

    drdProduct.Visible = lblProduct.Visible
    txtProduct.Visible = lblProduct.Visible
    If Not lblProduct.Visible Then
      th = th - lblProduct.Height
    End If

    drdFeeItem.Visible = lblFeeItem.Visible
    txtFeeItem.Visible = lblFeeItem.Visible
    If Not lblFeeItem.Visible Then
      th = th - lblFeeItem.Height
    End If

    drdCaseItem.Visible = lblCaseItem.Visible
    txtCaseItem.Visible = lblCaseItem.Visible
    If Not lblCaseItem.Visible Then
      th = th - lblCaseItem.Height
    End If

    drdFactor.Visible = lblFactor.Visible
    txtFactor.Visible = lblFactor.Visible
    If Not lblFactor.Visible Then
      th = th - lblFactor.Height

    End If

    drdContactGroup.Visible = lblContactGroup.Visible
    txtContactGroup.Visible = lblContactGroup.Visible
    If Not lblContactGroup.Visible Then
      th = th - lblContactGroup.Height
    End If

    drdCategory.Visible = lblCategory.Visible
    txtCategory.Visible = lblCategory.Visible
    If Not lblCategory.Visible Then
      th = th - lblCategory.Height
    End If

    drdWarehouse.Visible = lblWarehouse.Visible
    txtWarehouse.Visible = lblWarehouse.Visible
    If Not lblWarehouse.Visible Then
      th = th - lblWarehouse.Height
    End If

    drdResource.Visible = lblResource.Visible
    txtResource.Visible = lblResource.Visible
    If Not lblResource.Visible Then
      th = th - lblResource.Height
    End If

    drdResourceGroup.Visible = lblResourceGroup.Visible
    txtResourceGroup.Visible = lblResourceGroup.Visible
    If Not lblResourceGroup.Visible Then
      th = th - lblResourceGroup.Height
    End If

    cmbCurrency.Visible = lblCurrency.Visible
    If Not lblCurrency.Visible Then
      th = th - lblCurrency.Height
    End If

    ' A hidden report-mode label also hides all three output radio buttons.
    If Not lblReportMode.Visible Then
      optPrintPreview.Visible = False
      optSaveExcel.Visible = False
      optTableView.Visible = False
      th = th - lblReportMode.Height
    End If

    ' Only a top-level form is resized. It is then recentred in the primary screen's working area;
    ' for example, a width of 1920 and a form width of 800 give Left = 560.
    If Me.TopLevel AndAlso Me.Height <> th Then
      Me.Height = th
      Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
      Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
    End If

  End Sub
  Public Sub LocalizeReportList()
    ' Starts from an empty list, so ReportList is not left as Nothing when no locale file is
    ' found.
    ReportList = New List(Of ReportInfo)
    Dim sIniPath As String = LocaleHelper.CurrentLocale.Load(Me.GetType.Assembly, Me.SettingName, True)
    If Not String.IsNullOrEmpty(sIniPath) Then
      ReportList = LocaleHelper.CurrentLocale.GetList(Of ReportInfo)(sIniPath, "ReportList")
      ' The combo shows Description and uses Name as its value; that Name is what DefaultReport
      ' stores and UpdateSelectedReportState searches for.
      cmbReportList.SetupDataSource(ReportList, "Description", "Name")
    End If
  End Sub
  Public Overrides Sub ActionKey_F2()
    ' F2 prints. F10 and F12 both accept, going through the same handler as the button.
    ButtonPrintClick(btnPrint, New EventArgs)
  End Sub

  Public Overrides Sub ActionKey_F10()
    ButtonAcceptClick(btnAccept, New EventArgs)
  End Sub
  Public Overrides Sub ActionKey_F12()
    ButtonAcceptClick(btnAccept, New EventArgs)
  End Sub

#Region " Control Events"

#Region " Combo list "

  Private Sub cmbReportList_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbReportList.SelectedValueChangedEx
    ' Ignored while the form is busy or when nothing is selected, so a cleared selection leaves
    ' the current report state in place.
    If IsBusy Then Return
    If cmbReportList.SelectedIndex < 0 Then Return
    UpdateSelectedReportState()
  End Sub

  Private Sub cmbCurrency_SelectedValueChangedEx(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCurrency.SelectedValueChangedEx
    If Me.IsBusy Then Return

    ' For local currency (NOI_TE), the show-foreign-amount option is cleared and disabled. For
    ' other currencies it is enabled again but not checked.
    If cmbCurrency.NOI_TE Then
      chkShowNT.Checked = False
      chkShowNT.Enabled = False
    Else
      chkShowNT.Enabled = True
    End If
  End Sub

#End Region

#End Region
End Class
