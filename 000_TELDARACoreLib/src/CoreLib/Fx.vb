Imports System.Globalization

Namespace CoreLib

    ''' <summary>Which button of ThongBao's message box is the default.</summary>
    Public Enum eDefaultButton As Integer
        Button1 = 0
        Button2 = 1
        Button3 = 2
        DefaultButton1 = 0
        _1 = 0
        First = 0
        Second = 1
        Two = 1
    End Enum

    ''' <summary>
    ''' The program's dialogs and small form helpers: ThongBao (a message box), Alert (a notice that
    ''' closes itself), keyboard navigation, column lists and date text for SQL.
    ''' </summary>
    Public Module Fx

        ''' <summary>Alert kinds that callers pass where a duration is expected: each is that many seconds.</summary>
        ''' <summary>App.Message_Error, also read unqualified.</summary>
        Public Const Message_Error As String = App.Message_Error

        Public Enum MessageType As Integer
            Information = 5
            Warning = 7
            [Error] = 10
        End Enum

        Public Enum Location As Integer
            Bottom = 5
            Bottom_Right = 5
        End Enum

        Public Enum enuGroupMessage As Integer
            HeThong = 5
        End Enum

        Public Function ThongBao(ByVal message As String,
                                 Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                 Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                 Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft,
                                 Optional ByVal caption As String = "",
                                 Optional ByVal defaultButton As eDefaultButton = eDefaultButton.Button1) As DialogResult
            Dim db As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1
            If defaultButton = eDefaultButton.Button2 Then db = MessageBoxDefaultButton.Button2
            If defaultButton = eDefaultButton.Button3 Then db = MessageBoxDefaultButton.Button3
            If String.IsNullOrEmpty(caption) Then caption = App.ProductName
            Return MessageBox.Show(Form.ActiveForm, If(message, ""), caption, buttons, icon, db)
        End Function

        ''' <summary>Shows the message in a small window that closes itself after the given seconds.</summary>
        Public Sub Alert(ByVal message As String, Optional ByVal seconds As Integer = 5,
                         Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                         Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft)
            Dim f As New AlertForm(message, seconds, icon, alignment)
            f.Show()
        End Sub

        ''' <summary>Enter moves to the next control of the form, as Tab does.</summary>
        Public Sub HandleNextTAB(ByVal sender As Object, ByVal e As KeyEventArgs)
            Dim f As Form = TryCast(sender, Form)
            If f Is Nothing OrElse e Is Nothing Then Return
            If e.KeyCode = Keys.Enter AndAlso Not e.Control AndAlso Not e.Alt Then
                If TypeOf f.ActiveControl Is TextBoxBase AndAlso DirectCast(f.ActiveControl, TextBoxBase).Multiline Then Return
                f.SelectNextControl(f.ActiveControl, Not e.Shift, True, True, True)
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End Sub

        ''' <summary>Tells a FormBase owner that its data changed and must be read again.</summary>
        Public Sub SetReloadState(ByVal owner As Object, Optional ByVal reload As Boolean = True)
            Dim f As FormBase = TryCast(owner, FormBase)
            If f IsNot Nothing Then f.ReLoad = reload
        End Sub

        ''' <summary>Appends value to target, with the separator between when target is not empty.</summary>
        Public Sub AddString(ByRef target As String, ByVal value As String, Optional ByVal separator As String = ",")
            If String.IsNullOrEmpty(value) Then Return
            If String.IsNullOrEmpty(target) Then
                target = value
            Else
                target = target & separator & value
            End If
        End Sub

        ''' <summary>
        ''' Parses "Name:Caption:Format:Width;..." into fields (separators as given).
        ''' </summary>
        Public Function GetColumnInfo(ByVal columnList As String, Optional ByVal entrySeparator As Char = ";"c, Optional ByVal partSeparator As Char = ":"c) As List(Of DataField)
            Dim list As New List(Of DataField)
            If String.IsNullOrEmpty(columnList) Then Return list
            For Each entry As String In columnList.Split(entrySeparator)
                If entry.Trim() = "" Then Continue For
                Dim parts As String() = entry.Split(partSeparator)
                ' Every listed column is shown, in list order.
                Dim f As New DataField With {.Name = parts(0).Trim(), .Index = list.Count, .VisibleIndex = list.Count}
                If parts.Length > 1 Then f.Caption = parts(1).Trim()
                If parts.Length > 2 Then f.Format = parts(2).Trim()
                If parts.Length > 3 Then
                    Dim w As Integer
                    If Integer.TryParse(parts(3).Trim(), w) Then f.Width = w : f.WidthInTwips = w * 15
                End If
                list.Add(f)
            Next
            Return list
        End Function

        Public Sub EndCurrentEdit(ByVal form As Control)
            If form Is Nothing Then Return
            If TypeOf form Is ContainerControl Then DirectCast(form, ContainerControl).Validate()
            For Each c As Control In form.Controls
                For Each b As Binding In c.DataBindings
                    If b.BindingManagerBase IsNot Nothing Then b.BindingManagerBase.EndCurrentEdit()
                Next
            Next
        End Sub

        ''' <summary>
        ''' Shows a form (or the form class of that full name): modal or not, with the owner, title
        ''' (when text is given) and start position.
        ''' </summary>
        Public Function ShowForm(ByVal form As Object, Optional ByVal owner As Form = Nothing, Optional ByVal title As Object = "",
                                 Optional ByVal modal As Boolean = False,
                                 Optional ByVal position As FormStartPosition = FormStartPosition.CenterScreen,
                                 Optional ByVal singleInstance As Boolean = False) As DialogResult
            Dim f As Form = TryCast(form, Form)
            If f Is Nothing AndAlso TypeOf form Is String Then
                Dim t As Type = FindType(CStr(form))
                If t Is Nothing Then Throw New TypeLoadException(CStr(form))
                If singleInstance Then
                    For Each open As Form In Application.OpenForms
                        If open.GetType() Is t Then
                            open.Activate()
                            Return DialogResult.None
                        End If
                    Next
                End If
                f = DirectCast(Activator.CreateInstance(t), Form)
            End If
            If f Is Nothing Then Return DialogResult.None
            If TypeOf title Is String AndAlso CStr(title) <> "" Then f.Text = CStr(title)
            f.StartPosition = position
            If modal Then Return f.ShowDialog(owner)
            If owner IsNot Nothing Then f.Show(owner) Else f.Show()
            Return DialogResult.None
        End Function

        ''' <summary>
        ''' Writes a looked-up row back to the control that asked for it: into a grid's current row
        ''' (each of resultColumns, ';' or ',' separated, that the grid has), or into the control's
        ''' Value/Text (the key column's value). keyValue becomes the row's key. With no row the
        ''' control's text is cleared and keyValue left as it was.
        ''' </summary>
        Public Sub SetResultInfo(ByVal control As Object, ByVal row As DataRow, ByVal resultColumns As String, ByVal keyColumn As String, ByRef keyValue As Object)
            If control Is Nothing Then Return
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = TryCast(control, C1.Win.C1FlexGrid.C1FlexGrid)
            If grid IsNot Nothing Then
                If row Is Nothing OrElse grid.Row < grid.Rows.Fixed Then Return
                For Each name As String In If(resultColumns, "").Split(";"c, ","c)
                    name = name.Trim()
                    If name <> "" AndAlso row.Table.Columns.Contains(name) AndAlso grid.Cols.IndexOf(name) >= 0 Then grid(grid.Row, name) = row(name)
                Next
                If row.Table.Columns.Contains(keyColumn) Then keyValue = row(keyColumn)
                Return
            End If
            Dim value As Object = Nothing
            If row IsNot Nothing AndAlso row.Table.Columns.Contains(keyColumn) Then
                value = row(keyColumn)
                keyValue = value
            End If
            Dim p As Reflection.PropertyInfo = control.GetType().GetProperty("Value", Type.EmptyTypes)
            If p IsNot Nothing AndAlso p.CanWrite AndAlso p.PropertyType Is GetType(Object) Then
                p.SetValue(control, If(value, DBNull.Value), Nothing)
            ElseIf TypeOf control Is Control Then
                DirectCast(control, Control).Text = If(value Is Nothing OrElse IsDBNull(value), "", value.ToString())
            End If
        End Sub

        ''' <summary>Puts the report period in use (KyBaoCao) into two date editors (their Value).</summary>
        Public Sub SetDateDefault(ByVal fromEditor As Object, ByVal toEditor As Object)
            CoreSystem.KyBaoCao.ShowDate(fromEditor, toEditor)
        End Sub

        Private Function AsDate(ByVal value As Object) As Date
            If TypeOf value Is Date Then Return DirectCast(value, Date)
            Return Extensions.DataHelper.GetValue(value, Date.Today)
        End Function

        ''' <summary>The date as SQL text, yyyy-MM-dd (with the time, yyyy-MM-dd HH:mm:ss, when withTime).</summary>
        Public Function ToSqlDate(ByVal value As Object, Optional ByVal withTime As Boolean = False) As String
            Return AsDate(value).ToString(If(withTime, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd"), Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Function ConvertStringToDate(ByVal value As Object) As String
            Return ToSqlDate(value)
        End Function

        Public Function DateToSQL(ByVal value As Object) As String
            Return ToSqlDate(value)
        End Function

        Public Function FormatDateSQL(ByVal value As Object) As String
            Return ToSqlDate(value)
        End Function

        ''' <summary>The date as a report-formula literal: Date(yyyy,MM,dd).</summary>
        Public Function CrystalDate(ByVal value As Object) As String
            Dim d As Date = AsDate(value)
            Return String.Format("Date({0},{1},{2})", d.Year, d.Month, d.Day)
        End Function

        ''' <summary>Shows (or, with an empty message, clears) the error mark of a control.</summary>
        Public Sub SetErrPro(ByVal control As Control, ByVal provider As ErrorProvider, ByVal message As String,
                             Optional ByVal alignment As ErrorIconAlignment = ErrorIconAlignment.MiddleRight)
            If control Is Nothing OrElse provider Is Nothing Then Return
            provider.SetIconAlignment(control, alignment)
            provider.SetError(control, If(message, ""))
        End Sub

        Public Function ShowMessage(ByVal message As String,
                                    Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                    Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                    Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft,
                                    Optional ByVal caption As String = "",
                                    Optional ByVal defaultButton As eDefaultButton = eDefaultButton.Button1) As DialogResult
            Return ThongBao(message, buttons, icon, alignment, caption, defaultButton)
        End Function

        ''' <summary>With a number of seconds in place of the buttons: the message in the alert window that closes itself.</summary>
        Public Function ShowMessage(ByVal message As String, ByVal seconds As Integer,
                                    Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                    Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft) As DialogResult
            Alert(message, seconds, icon, alignment)
            Return DialogResult.OK
        End Function

        ''' <summary>Moves the grid's cursor to the cell when isSelect (and the row is a data row); repaints it when refresh.</summary>
        Public Sub C1Grid_OnSelect(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal isSelect As Boolean, ByVal row As Integer, ByVal col As Integer, Optional ByVal refresh As Boolean = True)
            If grid Is Nothing Then Return
            If isSelect AndAlso row >= grid.Rows.Fixed AndAlso row < grid.Rows.Count Then
                grid.Select(row, Math.Max(col, grid.Cols.Fixed))
            End If
            If refresh Then grid.Invalidate()
        End Sub

        ''' <summary>The text between the first startTag and the following endTag (the whole text when the tags are empty or absent).</summary>
        Public Function XmlTELDARA_GetQuoteContent(ByVal text As String, ByVal startTag As String, ByVal endTag As String) As String
            If String.IsNullOrEmpty(text) Then Return ""
            Dim a As Integer = If(String.IsNullOrEmpty(startTag), -1, text.IndexOf(startTag, StringComparison.Ordinal))
            If a < 0 Then Return text
            a += startTag.Length
            Dim b As Integer = If(String.IsNullOrEmpty(endTag), -1, text.IndexOf(endTag, a, StringComparison.Ordinal))
            Return If(b < 0, text.Substring(a), text.Substring(a, b - a))
        End Function

        ''' <summary>
        ''' "key=value" entries (separated by entrySeparator, or by line breaks and ';' when it is
        ''' empty) as a Hashtable; trimChars are trimmed from keys and values.
        ''' </summary>
        Public Function XmlTELDARA_ToHashTable(ByVal text As String, ByVal entrySeparator As String, ByVal keyValueSeparator As Char, Optional ByVal trimChars As String = "") As Hashtable
            Dim ht As New Hashtable(StringComparer.OrdinalIgnoreCase)
            If String.IsNullOrEmpty(text) Then Return ht
            Dim entries As String() = If(String.IsNullOrEmpty(entrySeparator), text.Split(New String() {vbCrLf, vbLf, ";"}, StringSplitOptions.RemoveEmptyEntries),
                                         text.Split(New String() {entrySeparator}, StringSplitOptions.RemoveEmptyEntries))
            Dim trim As Char() = (If(trimChars, "") & " " & vbTab).ToCharArray()
            For Each entry As String In entries
                Dim i As Integer = entry.IndexOf(keyValueSeparator)
                If i <= 0 Then Continue For
                ht(entry.Substring(0, i).Trim(trim)) = entry.Substring(i + 1).Trim(trim)
            Next
            Return ht
        End Function

        ''' <summary>The value, or defaultValue when it is Nothing or DBNull.</summary>
        Public Function Nz(ByVal value As Object, Optional ByVal defaultValue As Object = Nothing) As Object
            Return If(value Is Nothing OrElse IsDBNull(value), defaultValue, value)
        End Function

        ''' <summary>The next code after the last one (see Db.AutoCode).</summary>
        Public Function GenerateAutoCode(ByVal lastCode As String, ByVal separator As Char, ByVal incPos As Integer) As String
            Return Db.AutoCode(lastCode, separator, incPos)
        End Function

        Public Function ShowMessageBox(ByVal message As String, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                       Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                       Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft,
                                       Optional ByVal caption As String = "",
                                       Optional ByVal defaultButton As eDefaultButton = eDefaultButton.Button1) As DialogResult
            Return ThongBao(message, buttons, icon, alignment, caption, defaultButton)
        End Function

        Public Function MsgBoxA(ByVal message As String, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft,
                                Optional ByVal caption As String = "",
                                Optional ByVal defaultButton As eDefaultButton = eDefaultButton.Button1) As DialogResult
            Return ThongBao(message, buttons, icon, alignment, caption, defaultButton)
        End Function

        Public Function MsgBoxWarning(ByVal message As String, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                      Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Warning,
                                      Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft,
                                      Optional ByVal caption As String = "",
                                      Optional ByVal defaultButton As eDefaultButton = eDefaultButton.Button1) As DialogResult
            Return ThongBao(message, buttons, icon, alignment, caption, defaultButton)
        End Function

        Friend Function FindType(ByVal fullName As String) As Type
            For Each a As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
                Dim t As Type = a.GetType(fullName, False, True)
                If t IsNot Nothing Then Return t
            Next
            Return Nothing
        End Function

        Public Function Round(ByVal value As Decimal, ByVal digits As Integer, Optional ByVal mode As MidpointRounding = MidpointRounding.AwayFromZero) As Decimal
            Return Math.Round(value, digits, mode)
        End Function

    End Module

    ''' <summary>The window behind Fx.Alert: bottom right of the screen, closes after its seconds or on a click.</summary>
    Friend Class AlertForm
        Inherits Form

        Private WithEvents m_Timer As New Timer()

        Public Sub New(ByVal message As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal alignment As ContentAlignment)
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            ShowInTaskbar = False
            TopMost = True
            StartPosition = FormStartPosition.Manual
            Text = App.ProductName
            Size = New Size(360, 120)
            Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
            Location = New Point(area.Right - Width - 8, area.Bottom - Height - 8)
            Dim lbl As New Label With {.Dock = DockStyle.Fill, .Text = If(message, ""), .TextAlign = alignment, .Padding = New Padding(8)}
            AddHandler lbl.Click, Sub() Close()
            Controls.Add(lbl)
            m_Timer.Interval = Math.Max(1, seconds) * 1000
            m_Timer.Start()
        End Sub

        Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
            m_Timer.Stop()
            Close()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then m_Timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
