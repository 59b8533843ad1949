Namespace CoreLib

    ''' <summary>More of the program's small helpers, under the names the HR forms call them by.</summary>
    Partial Public Module Fx

        ''' <summary>The question asked before a form with unsaved changes closes.</summary>
        Public Const MsgExitForm As String = App.Message_ConfirmCancelUpdate

        ''' <summary>The question asked before a form with unsaved changes closes (MsgExitForm).</summary>
        Public Function GetConfirmCloseMessage() As String
            Return MsgExitForm
        End Function

        ''' <summary>The unit (ID_DV) of the session's user.</summary>
        Public Function GetID_DVNguoiDung() As Integer
            Return SessionHelper.ID_DV
        End Function

        ''' <summary>The value, or defaultValue when it is Nothing or DBNull (as Nz).</summary>
        Public Function NVL(ByVal value As Object, ByVal defaultValue As Object) As Object
            Return Nz(value, defaultValue)
        End Function

        ''' <summary>A message box with the message only (ThongBao).</summary>
        Public Sub ShowMsg(ByVal message As String)
            ThongBao(message)
        End Sub

        ''' <summary>A date as SQL date text (ToSqlDate).</summary>
        Public Function TIL(ByVal value As Object) As String
            Return ToSqlDate(value)
        End Function

        ''' <summary>The text of a standard message about a field: ExistCode gives "&lt;field&gt; &lt;value&gt; đã tồn tại!".</summary>
        Public Function ReturnMsgString(ByVal code As enumMessage, Optional ByVal arg As Object = Nothing, Optional ByVal fieldName As String = "") As String
            Dim subject As String = (fieldName & " " & Convert.ToString(arg)).Trim()
            Select Case code
                Case enumMessage.ExistCode
                    Return subject & " đã tồn tại!"
                Case Else
                    Return subject
            End Select
        End Function

        ''' <summary>A notice that closes itself after the seconds (Alert).</summary>
        Public Sub ShowMsg(ByVal message As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal alignment As ContentAlignment)
            Alert(message, seconds, icon, alignment)
        End Sub

        ''' <summary>A message box (ThongBao).</summary>
        Public Function ShowMsg(ByVal message As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal alignment As ContentAlignment,
                                Optional ByVal caption As String = "", Optional ByVal defaultButton As eDefaultButton = eDefaultButton.Button1) As DialogResult
            Return ThongBao(message, buttons, icon, alignment, caption, defaultButton)
        End Function

        Public Sub ShowNotify(ByVal message As String, Optional ByVal seconds As Integer = 5, Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                              Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft)
            Alert(message, seconds, icon, alignment)
        End Sub

        Public Sub ShowNotification(ByVal message As String, Optional ByVal seconds As Integer = 5, Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                                    Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft)
            Alert(message, seconds, icon, alignment)
        End Sub

        ''' <summary>Shows (or, with an empty message, clears) the error mark of a control (SetErrPro).</summary>
        Public Sub SetErrorProvider(ByVal control As Control, ByVal provider As ErrorProvider, ByVal message As String,
                                    Optional ByVal alignment As ErrorIconAlignment = ErrorIconAlignment.MiddleRight)
            SetErrPro(control, provider, message, alignment)
        End Sub

        Public Function GetDataTable(ByVal sql As String, Optional ByVal showError As Boolean = False) As DataTable
            Return Db.GetDataTable(sql, showError)
        End Function

        Public Function ExecuteNonQuery(ByVal sql As String, Optional ByVal parameters As Object = Nothing, Optional ByVal showError As Boolean = False) As Integer
            Return Db.ExecuteNonQuery(sql, parameters, showError)
        End Function

        ''' <summary>Enter moves to the next control (HandleNextTAB).</summary>
        Public Sub FormKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            HandleNextTAB(sender, e)
        End Sub

        ''' <summary>
        ''' Formats the grid's columns from column infos: a list of DataField, or a table with one row
        ''' per column (columns Name or COLUMN_NAME/COL_NAME, Caption, Format, Width, Visible, any
        ''' case); without infos the columns keep their settings. Then sizes the shown columns
        ''' (autoSizeMode None: not).
        ''' </summary>
        Public Sub FormatGrid(ByVal grid As C1.Win.C1FlexGrid.C1FlexGridBase, Optional ByVal columnInfo As Object = Nothing,
                              Optional ByVal autoSizeMode As AutoSizeModeEnum = AutoSizeModeEnum.AllCells)
            If grid Is Nothing Then Return
            Dim fields As List(Of DataField) = TryCast(columnInfo, List(Of DataField))
            If fields Is Nothing AndAlso TypeOf columnInfo Is DataTable Then
                Dim t As DataTable = DirectCast(columnInfo, DataTable)
                Dim col As Func(Of String(), DataColumn) = Function(names) names.Select(Function(n) If(t.Columns.Contains(n), t.Columns(n), Nothing)).FirstOrDefault(Function(c) c IsNot Nothing)
                Dim cName = col({"Name", "COLUMN_NAME", "COL_NAME"}), cCaption = col({"Caption", "CAPTION"}), cFormat = col({"Format", "FORMAT"}),
                    cWidth = col({"Width", "WIDTH"}), cVisible = col({"Visible", "VISIBLE"})
                If cName IsNot Nothing Then
                    fields = New List(Of DataField)
                    For Each r As DataRow In t.Rows
                        If r.RowState = DataRowState.Deleted Then Continue For
                        fields.Add(New DataField With {.Name = Convert.ToString(r(cName)),
                                   .Caption = If(cCaption Is Nothing, "", Convert.ToString(r(cCaption))),
                                   .Format = If(cFormat Is Nothing, "", Convert.ToString(r(cFormat))),
                                   .Width = If(cWidth Is Nothing, 0, Extensions.DataHelper.GetValue(r(cWidth), 0)),
                                   .Visible = cVisible Is Nothing OrElse Extensions.DataHelper.GetValue(r(cVisible), True)})
                    Next
                End If
            End If
            If fields IsNot Nothing Then grid.FormatColumns(fields)
            grid.AutoSizeColumns(Nothing, autoSizeMode)
        End Sub

        ''' <summary>The value as short date text, or "" when it is not a date.</summary>
        Public Function FormatDate(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) OrElse Not IsDate(value) Then Return ""
            Return CDate(value).ToShortDateString()
        End Function

    End Module

End Namespace
