Namespace CoreLib

    ''' <summary>State of a data form: nothing, adding (21) or editing (31), the codes sysLog also uses.</summary>
    Public Enum E_ACTION_STATE As Integer
        None = 0
        Add = 21
        Edit = 31
        Delete = 40
    End Enum

    ''' <summary>
    ''' Base of the program's forms: the add/edit state, a busy flag, the reload request from
    ''' forms it opened, and the permission check against the session user's rights.
    ''' </summary>
    Public Class FormBase
        Inherits Form

        ''' <summary>The forms handle their F-keys and Esc in their own KeyDown: the form sees keys first.</summary>
        Public Sub New()
            KeyPreview = True
        End Sub

        ''' <summary>Form states: view, add (21), edit (31).</summary>
        Public Enum enmFormState As Integer
            fsView = 0
            fsAdd = 21
            fsEdit = 31
        End Enum

        ''' <summary>Shows an error: the message, and detail after it when given as text.</summary>
        Public Sub ShowError(ByVal message As String, Optional ByVal detail As Object = Nothing,
                             Optional ByVal icon As Object = MessageBoxIcon.Error, Optional ByVal alignment As Object = ContentAlignment.MiddleLeft)
            Dim d As String = TryCast(detail, String)
            Fx.ThongBao(message & If(String.IsNullOrEmpty(d), "", " " & d), MessageBoxButtons.OK,
                        If(TypeOf icon Is MessageBoxIcon, DirectCast(icon, MessageBoxIcon), MessageBoxIcon.Error))
        End Sub

        ''' <summary>ActionState codes under the names the detail forms use.</summary>
        Public Enum enmActionState As Integer
            View = 0
            Insert_Detail = 21
            Update_Detail = 31
        End Enum

        ''' <summary>The form's title as the designer sets it; shown as its caption when that is empty.</summary>
        <ComponentModel.Category("Appearance")>
        Public Property Title As String
            Get
                Return m_Title
            End Get
            Set(ByVal value As String)
                m_Title = value
                If String.IsNullOrEmpty(Text) Then Text = value
            End Set
        End Property
        Private m_Title As String = ""

        ''' <summary>Actions of SetPermission's buttons, by position.</summary>
        Private Shared ReadOnly ButtonActions As String() = {"CREATE", "UPDATE", "DELETE", "PRINT", "IMPORT", "EXPORT", "APPROVE", "COPY", "OTHER"}

        ''' <summary>Namespace of the permission types whose full names buttons carry in their Tag.</summary>
        Public Const PermissionTagPrefix As String = "TELDARA.CoreSystem.AppLoginClass16."

        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property ActionState As Integer

        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property IsBusy As Boolean

        ''' <summary>Set (by Fx.SetReloadState or by name) when a form this one opened changed the data it shows.</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property ReLoad As Boolean

        ''' <summary>The form's tool bar, as its designer names it.</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property ToolBar As ToolStrip

        ''' <summary>The smallest size the form may take (MinimumSize).</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property MinSkinSize As Size
            Get
                Return MinimumSize
            End Get
            Set(ByVal value As Size)
                MinimumSize = value
            End Set
        End Property

        ''' <summary>Kept as the designers set it.</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property SkinSizeConfig As Boolean

        ''' <summary>The form's caption on a tab (its Text).</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property TabText As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        ''' <summary>True until the form has been shown once.</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property IsFirstThissRun As Boolean = True

        ''' <summary>The grid the form's commands act on.</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property ActiveGrid As Control

        ''' <summary>The user's saved values of this form (keys without the form's SettingName).</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property FormSettings As FormSettings
            Get
                If m_FormSettings Is Nothing Then m_FormSettings = New FormSettings(SettingName)
                Return m_FormSettings
            End Get
        End Property
        Private m_FormSettings As FormSettings

        Public Sub SetFormActionState(ByVal state As Integer)
            ActionSetFormState(state)
        End Sub

        ''' <summary>Set by the opener: the form closes itself after a successful save.</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property CloseAfterSave As Boolean

        ''' <summary>Values the opener gives the form by name; a missing name reads as Nothing.</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Parameters As New Hashtable(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Raised when the form changed data that other forms show.</summary>
        Public Event DataChanged(ByVal e As DataActionEventArgs)

        Protected Overridable Sub OnDataChanged(ByVal e As DataActionEventArgs)
            RaiseEvent DataChanged(e)
        End Sub

        ''' <summary>Shows or hides each given control or tool/menu item (Nothing skipped).</summary>
        Public Sub SetControlsVisible(ByVal visible As Boolean, Optional ByVal c1 As Object = Nothing, Optional ByVal c2 As Object = Nothing,
                                      Optional ByVal c3 As Object = Nothing, Optional ByVal c4 As Object = Nothing, Optional ByVal c5 As Object = Nothing,
                                      Optional ByVal c6 As Object = Nothing, Optional ByVal c7 As Object = Nothing, Optional ByVal c8 As Object = Nothing,
                                      Optional ByVal c9 As Object = Nothing)
            For Each item As Object In {c1, c2, c3, c4, c5, c6, c7, c8, c9}
                If TypeOf item Is Control Then
                    DirectCast(item, Control).Visible = visible
                ElseIf TypeOf item Is ToolStripItem Then
                    DirectCast(item, ToolStripItem).Visible = visible
                End If
            Next
        End Sub

        ''' <summary>Enables or disables the given controls or tool strip items (Nothing is skipped).</summary>
        Public Sub EnableControls(ByVal enabled As Boolean, Optional ByVal c1 As Object = Nothing, Optional ByVal c2 As Object = Nothing,
                                  Optional ByVal c3 As Object = Nothing, Optional ByVal c4 As Object = Nothing, Optional ByVal c5 As Object = Nothing,
                                  Optional ByVal c6 As Object = Nothing, Optional ByVal c7 As Object = Nothing, Optional ByVal c8 As Object = Nothing,
                                  Optional ByVal c9 As Object = Nothing)
            For Each item As Object In {c1, c2, c3, c4, c5, c6, c7, c8, c9}
                If TypeOf item Is Control Then
                    DirectCast(item, Control).Enabled = enabled
                ElseIf TypeOf item Is ToolStripItem Then
                    DirectCast(item, ToolStripItem).Enabled = enabled
                End If
            Next
        End Sub

        ''' <summary>EnableControls under the other names the forms use.</summary>
        Public Sub SetEnabled(ByVal enabled As Boolean, Optional ByVal c1 As Object = Nothing, Optional ByVal c2 As Object = Nothing,
                              Optional ByVal c3 As Object = Nothing, Optional ByVal c4 As Object = Nothing, Optional ByVal c5 As Object = Nothing,
                              Optional ByVal c6 As Object = Nothing, Optional ByVal c7 As Object = Nothing, Optional ByVal c8 As Object = Nothing,
                              Optional ByVal c9 As Object = Nothing)
            EnableControls(enabled, c1, c2, c3, c4, c5, c6, c7, c8, c9)
        End Sub

        Public Sub SetControlsEnabled(ByVal enabled As Boolean, Optional ByVal c1 As Object = Nothing, Optional ByVal c2 As Object = Nothing,
                                      Optional ByVal c3 As Object = Nothing, Optional ByVal c4 As Object = Nothing, Optional ByVal c5 As Object = Nothing,
                                      Optional ByVal c6 As Object = Nothing, Optional ByVal c7 As Object = Nothing, Optional ByVal c8 As Object = Nothing,
                                      Optional ByVal c9 As Object = Nothing)
            EnableControls(enabled, c1, c2, c3, c4, c5, c6, c7, c8, c9)
        End Sub

        Public Sub SetButtonsEnabled(ByVal enabled As Boolean, Optional ByVal c1 As Object = Nothing, Optional ByVal c2 As Object = Nothing,
                                     Optional ByVal c3 As Object = Nothing, Optional ByVal c4 As Object = Nothing, Optional ByVal c5 As Object = Nothing,
                                     Optional ByVal c6 As Object = Nothing, Optional ByVal c7 As Object = Nothing, Optional ByVal c8 As Object = Nothing,
                                     Optional ByVal c9 As Object = Nothing)
            EnableControls(enabled, c1, c2, c3, c4, c5, c6, c7, c8, c9)
        End Sub

        ''' <summary>SetControlsVisible under the name SetVisible.</summary>
        Public Sub SetVisible(ByVal visible As Boolean, Optional ByVal c1 As Object = Nothing, Optional ByVal c2 As Object = Nothing,
                              Optional ByVal c3 As Object = Nothing, Optional ByVal c4 As Object = Nothing, Optional ByVal c5 As Object = Nothing,
                              Optional ByVal c6 As Object = Nothing, Optional ByVal c7 As Object = Nothing, Optional ByVal c8 As Object = Nothing,
                              Optional ByVal c9 As Object = Nothing)
            SetControlsVisible(visible, c1, c2, c3, c4, c5, c6, c7, c8, c9)
        End Sub

        ''' <summary>Loads the form's data again (ActionLoadData).</summary>
        Public Sub LoadData()
            ActionLoadData()
        End Sub

        ''' <summary>SetControlsVisible with the form named first (SetButtonsVisible(Me, visible, buttons…)).</summary>
        Public Sub SetButtonsVisible(ByVal frm As Form, ByVal visible As Boolean, Optional ByVal c1 As Object = Nothing, Optional ByVal c2 As Object = Nothing,
                                     Optional ByVal c3 As Object = Nothing, Optional ByVal c4 As Object = Nothing, Optional ByVal c5 As Object = Nothing,
                                     Optional ByVal c6 As Object = Nothing, Optional ByVal c7 As Object = Nothing, Optional ByVal c8 As Object = Nothing,
                                     Optional ByVal c9 As Object = Nothing)
            SetControlsVisible(visible, c1, c2, c3, c4, c5, c6, c7, c8, c9)
        End Sub

        ''' <summary>F1: the program's help file at this form's topic, when the help file is installed.</summary>
        Public Sub ActionHelp()
            If IO.File.Exists(App.HelpFile) Then
                Help.ShowHelp(Me, App.HelpFile, HelpNavigator.KeywordIndex, Me.GetType().Name)
            Else
                Fx.Alert(Me.Text, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End If
        End Sub

        ''' <summary>The right code of an action on a form: "KhoForm_UPDATE" (namespace dropped).</summary>
        Public Shared Function RightCode(ByVal formName As String, ByVal action As String) As String
            Dim n As String = If(formName, "")
            If n.Contains(".") Then n = n.Substring(n.LastIndexOf("."c) + 1)
            Return n & "_" & action
        End Function

        ''' <summary>
        ''' False when the user may not open the form (no READ right). Otherwise each given button
        ''' (Button, ToolStripItem or any control; Nothing skipped) is enabled only when the user holds
        ''' its action's right: by position CREATE, UPDATE, DELETE, PRINT, IMPORT, EXPORT, APPROVE, COPY, OTHER.
        ''' </summary>
        Public Function SetPermission(ByVal frm As Form, Optional ByVal b1 As Object = Nothing, Optional ByVal b2 As Object = Nothing,
                                      Optional ByVal b3 As Object = Nothing, Optional ByVal b4 As Object = Nothing, Optional ByVal b5 As Object = Nothing,
                                      Optional ByVal b6 As Object = Nothing, Optional ByVal b7 As Object = Nothing, Optional ByVal b8 As Object = Nothing,
                                      Optional ByVal b9 As Object = Nothing) As Boolean
            Dim buttons As Object() = {b1, b2, b3, b4, b5, b6, b7, b8, b9}
            If frm Is Nothing Then frm = Me
            Dim formName As String = frm.GetType().Name
            If Not SessionHelper.HasRight(RightCode(formName, "READ")) Then Return False
            If buttons IsNot Nothing Then
                For i As Integer = 0 To Math.Min(buttons.Length, ButtonActions.Length) - 1
                    SetEnabled(buttons(i), SessionHelper.HasRight(RightCode(formName, ButtonActions(i))))
                Next
            End If
            Return True
        End Function

        Private Shared Sub SetEnabled(ByVal item As Object, ByVal allowed As Boolean)
            If TypeOf item Is Control Then
                DirectCast(item, Control).Enabled = allowed
            ElseIf TypeOf item Is ToolStripItem Then
                DirectCast(item, ToolStripItem).Enabled = allowed
            End If
        End Sub

        ''' <summary>
        ''' Disables every control and tool/menu item whose Tag names a permission type
        ''' (TELDARA.CoreSystem.AppLoginClass16.C0311_READ …) that the user does not hold. The code
        ''' checked is the Tag after the namespace ("C0311_READ", "C006_EXPORT_TT").
        ''' </summary>
        Public Sub ApplyPermissionTags(ByVal root As Control)
            For Each c As Control In root.Controls
                CheckTag(c, c.Tag)
                If TypeOf c Is ToolStrip Then
                    For Each item As ToolStripItem In DirectCast(c, ToolStrip).Items
                        CheckItem(item)
                    Next
                End If
                If c.ContextMenuStrip IsNot Nothing Then
                    For Each item As ToolStripItem In c.ContextMenuStrip.Items
                        CheckItem(item)
                    Next
                End If
                ApplyPermissionTags(c)
            Next
        End Sub

        Private Shared Sub CheckItem(ByVal item As ToolStripItem)
            CheckTag(item, item.Tag)
            If TypeOf item Is ToolStripDropDownItem Then
                For Each child As ToolStripItem In DirectCast(item, ToolStripDropDownItem).DropDownItems
                    CheckItem(child)
                Next
            End If
        End Sub

        Private Shared Sub CheckTag(ByVal item As Object, ByVal tag As Object)
            Dim s As String = TryCast(tag, String)
            If s Is Nothing OrElse Not s.StartsWith(PermissionTagPrefix, StringComparison.Ordinal) Then Return
            If Not SessionHelper.HasRight(s.Substring(PermissionTagPrefix.Length)) Then SetEnabled(item, False)
        End Sub

        ''' <summary>Shows or hides and enables or disables a control or tool/menu item.</summary>
        Public Sub SetControlPermission(ByVal item As Object, ByVal visible As Boolean, ByVal enabled As Boolean)
            If TypeOf item Is Control Then
                DirectCast(item, Control).Visible = visible
                DirectCast(item, Control).Enabled = enabled
            ElseIf TypeOf item Is ToolStripItem Then
                DirectCast(item, ToolStripItem).Visible = visible
                DirectCast(item, ToolStripItem).Enabled = enabled
            End If
        End Sub

#Region "Template: the steps a form goes through, overridden by the forms"
        ''' <summary>The name of the form's setting file and saved values (its full class name unless set).</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property SettingName As String
            Get
                Return If(String.IsNullOrEmpty(m_SettingName), Me.GetType().FullName, m_SettingName)
            End Get
            Set(ByVal value As String)
                m_SettingName = value
            End Set
        End Property
        Private m_SettingName As String

        ''' <summary>Free text the opener hands over (a table name, a code …).</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property ParameterString As String = ""

        ''' <summary>Whether the form offers copying the current record.</summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property CanCopy As Boolean

        ''' <summary>The value the user last saved for a field of this form (SetDefaultValue), or defaultValue.</summary>
        Public Function GetDefaultValue(ByVal fieldName As String, Optional ByVal defaultValue As Object = Nothing) As Object
            Return App.Settings.GetValue(Of Object)(SettingName & "." & fieldName, defaultValue)
        End Function

        Public Sub SetDefaultValue(ByVal fieldName As String, ByVal value As Object)
            App.Settings.SetValue(SettingName & "." & fieldName, value)
        End Sub

        ''' <summary>A section of the form's setting file (Settings\&lt;SettingName&gt;.json); Nothing when missing.</summary>
        Public Function GetLocalizedToken(ByVal section As String) As Newtonsoft.Json.Linq.JToken
            Return LocaleHelper.CurrentLocale.GetToken(LocaleHelper.CurrentLocale.Load(Me.GetType().Assembly, SettingName, False), section)
        End Function

        ' Run in this order when the form loads; ActionSaveSettings when it closes. Each returns
        ' True to go on; the base versions do nothing.
        Public Overridable Function ActionSetupEditors() As Boolean
            Return True
        End Function
        Public Overridable Function ActionLoadSettings() As Boolean
            Return True
        End Function
        Public Overridable Function ActionLoadData() As Boolean
            Return True
        End Function
        Public Overridable Function ActionSaveSettings() As Boolean
            Return True
        End Function

        ' Commands of the forms' buttons and keys; the base versions do nothing and return True.
        Public Overridable Function ActionAccept() As Boolean
            Return True
        End Function
        Public Overridable Function ActionCheckValid() As Boolean
            Return True
        End Function
        Public Overridable Function ActionValidateBeforeClose() As Boolean
            Return True
        End Function
        Public Overridable Function ActionPrint() As Boolean
            Return True
        End Function
        Public Overridable Function ActionExport() As Boolean
            Return True
        End Function
        Public Overridable Function ActionOption() As Boolean
            Return True
        End Function
        Public Overridable Function ActionStopProcess() As Boolean
            Return True
        End Function
        Public Overridable Function ActionAdd() As Boolean
            Return True
        End Function
        Public Overridable Function ActionCopy() As Boolean
            Return True
        End Function
        Public Overridable Function ActionSave() As Boolean
            Return True
        End Function
        Public Overridable Function ActionDelete() As Boolean
            Return True
        End Function
        Public Overridable Function ActionApprove() As Boolean
            Return True
        End Function
        ''' <summary>Puts the form in a state (ActionState code); the base records it.</summary>
        Public Overridable Function ActionSetFormState(ByVal state As Integer) As Boolean
            ActionState = state
            Return True
        End Function
        ''' <summary>Opens the record's detail form for an action (21 add, 31 edit …).</summary>
        Public Overridable Function ActionShowDetail(ByVal action As Integer) As Boolean
            Return True
        End Function
        Public Overridable Function ActionShowDetail() As Boolean
            Return ActionShowDetail(ActionState)
        End Function

        ' Keys the form reacts to when its own KeyDown handlers left them unhandled.
        Public Overridable Sub ActionKey_ESC()
        End Sub
        Public Overridable Sub ActionKey_F2()
        End Sub
        Public Overridable Sub ActionKey_F6()
        End Sub
        Public Overridable Sub ActionKey_F10()
        End Sub
        Public Overridable Sub ActionKey_F12()
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            If DesignMode Then Return
            If ActionSetupEditors() AndAlso ActionLoadSettings() Then ActionLoadData()
        End Sub

        ''' <summary>A form that another form told to reload (ReLoad) reads its data again when it is activated.</summary>
        Protected Overrides Sub OnActivated(ByVal e As EventArgs)
            MyBase.OnActivated(e)
            If ReLoad AndAlso Not DesignMode Then
                ReLoad = False
                ActionLoadData()
            End If
        End Sub

        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            MyBase.OnFormClosing(e)
            If Not e.Cancel AndAlso Not DesignMode Then ActionSaveSettings()
        End Sub

        ''' <summary>What Close validates: Mono's Close validates every control, .NET's only the focused one, as this does.</summary>
        Public Overrides Function ValidateChildren() As Boolean
            Return ActiveControl Is Nothing OrElse CBool(GetType(ContainerControl).GetMethod("ValidateControl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Me, {ActiveControl}))
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse e.Modifiers <> Keys.None Then Return
            Select Case e.KeyCode
                Case Keys.Escape : ActionKey_ESC()
                Case Keys.F2 : ActionKey_F2()
                Case Keys.F6 : ActionKey_F6()
                Case Keys.F10 : ActionKey_F10()
                Case Keys.F12 : ActionKey_F12()
            End Select
        End Sub
#End Region

        ''' <summary>Permission tags are checked once the form and its subclass have set them up.</summary>
        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            IsFirstThissRun = False
            If Not DesignMode Then ApplyPermissionTags(Me)
        End Sub

    End Class

    ''' <summary>The base of the parts' forms.</summary>
    Public Class FormBase16
        Inherits FormBase
    End Class

End Namespace
