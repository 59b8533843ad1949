' Lets the user choose which month-data fields to copy, shown in a grid with a CHK tick column per
' row. Loading prefers a previously saved XML file under the application startup folder and falls
' back to querying HR_REF_Field_MonthData when the folder or file is missing. Save writes the
' whole dataset, schema included, to that file and flags the owner form to reload. Cancel reloads
' from the same sources, dropping unsaved ticks. F12 and Escape reach the same handlers as the
' buttons.
Imports System.IO
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager
Partial Public Class frmCopy_PreviousMonth : Inherits TELDARA.CoreLib.FormBase16

#Region " Declare variables "
   ''' <summary>
   ''' Compared with 21 and 31 to send Escape to cancel rather than close, and with 0 on closing to
   ''' decide whether the owner gets a reload flag.
   ''' </summary>
   Private mstrCommand As Integer
   ''' <summary>
   ''' Set False when loading starts and True once loading ends, even if loading failed.
   ''' </summary>
   Private mblnLoadState As Boolean = False
   ''' <summary>
   ''' One dataset shared by load, save and cancel; the grid shows its first table, so every refill
   ''' must call DS_Get again.
   ''' </summary>
   Private ds As New DataSet
   ''' <summary>
   ''' Assigned only in the Shown handler; cancel's database fallback reuses it, so Shown must have
   ''' run first.
   ''' </summary>
   Private mstrSQL As String


#End Region
   ''' <summary>
   ''' Throws if ds holds no table, which is why each call sits inside a Try block.
   ''' </summary>
   Public Sub DS_Get()
      c1gField_Copy.DataSource = ds.Tables(0)
   End Sub

#Region " Declare forms event "
   Private Sub frmCopy_PreviousMonth_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
      Call SetPermission(Me, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
      mblnLoadState = False
      ' Captions are backed up before rebinding and restored at the end, so a freshly bound table
      ' keeps the grid's headers.
      c1gField_Copy.BackupCaption()

      Dim aCode As String = CStr(Application.StartupPath & XML_FILE)
      Dim adp As New SqlClient.SqlDataAdapter
      Dim column As DataColumn
      Dim blnColExist As Boolean
      ' Each row gets a leading CHK of 0 (unticked) and an empty Action ahead of the table's own
      ' columns.
      mstrSQL = "SELECT 0 as CHK, '' as Action, *  FROM HR_REF_Field_MonthData "
      Try
         ' Folder and file both present means the XML file is read; any other case queries the
         ' database.
         If Directory.Exists(aCode) Then
            If File.Exists(CStr(aCode & XML_FILE_COPY)) Then
               ds.ReadXml(CStr(aCode & XML_FILE_COPY))
            Else
               adp = New SqlClient.SqlDataAdapter(mstrSQL, Db.ConnectionString)
               adp.Fill(ds)
            End If
         Else
            adp = New SqlClient.SqlDataAdapter(mstrSQL, Db.ConnectionString)
            '-- Define new column
            adp.Fill(ds)

            ' Adds a Boolean CHK defaulting to False only when the filled table has no CHK column.
            blnColExist = ds.Tables(0).Columns.Contains("CHK")
            If blnColExist.Equals(False) Then
               column = New DataColumn("CHK", GetType(Boolean))
               column.DefaultValue = False
               ds.Tables(0).Columns.Add(column)
            End If
         End If

         Call DS_Get()
         '-- Accept Changes
         ds.AcceptChanges()
      Catch ex As Exception
         Fx.ThongBao("Load data error: " & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
      End Try
      mblnLoadState = True

      ' Repeats the CHK guard for every load path, including the XML file, but only when a table
      ' was actually loaded.
      If ds.Tables.Count > 0 Then
         blnColExist = ds.Tables(0).Columns.Contains("CHK")
         If blnColExist.Equals(False) Then
            column = New DataColumn("CHK", GetType(Boolean))
            column.DefaultValue = False
            ds.Tables(0).Columns.Add(column)
         End If
      End If
      c1gField_Copy.RestoreCaption(Nothing, AutoSizeModeEnum.AllCells)
   End Sub
   Private Sub frmCopy_PreviousMonth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      If Not ErrorProvider1 Is Nothing Then ErrorProvider1.Clear()
      ' Select Case True runs the first Case whose condition is True.
      Select Case True
         Case e.KeyCode = Keys.F12
            ' Shortcuts call a button's handler only while that button is visible and enabled, so
            ' keys follow the same state as the buttons.
            If btnSave.Visible Then
               If btnSave.Enabled Then btnSave_Click(btnSave, e)
            End If
         Case e.KeyCode = Keys.F10
            Fx.Alert("This function key is not supported.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
         Case e.KeyCode = Keys.F1
            Fx.Alert("Help is not available.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
         Case e.KeyCode = Keys.Escape
            ' Escape cancels for commands 21 and 31 and closes the form otherwise.
            If mstrCommand = 21 Or mstrCommand = 31 Then
               If btnCancel.Visible Then
                  If btnCancel.Enabled Then btnCancel_Click(btnCancel, e)
               End If
            Else
               If btnClose.Visible Then
                  If btnClose.Enabled Then btnClose_Click(btnClose, e)
               End If
            End If
         Case Else
            Fx.HandleNextTAB(CType(sender, Form), e)
      End Select
   End Sub
   Private Sub frmCopy_PreviousMonth_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
   End Sub
   Private Sub frmCopy_PreviousMonth_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
      If Not Me.Owner Is Nothing Then
         ' The owner is flagged for reload only when it exists and mstrCommand is 0.
         If mstrCommand = 0 AndAlso Not Me.Owner Is Nothing Then Fx.SetReloadState(Me.Owner, True)
      End If
   End Sub
#End Region

#Region " Declare Control event "
   Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
      Dim aCode As String = CStr(Application.StartupPath & XML_FILE)
      Try
         If Directory.Exists(aCode) Then
            ' WriteSchema stores column types with the data, so a later ReadXml rebuilds CHK as
            ' Boolean rather than text.
            ds.WriteXml(CStr(aCode & XML_FILE_COPY), XmlWriteMode.WriteSchema)
         Else
            ' A missing folder is created before writing; an existing file is overwritten.
            Directory.CreateDirectory(aCode)
            ds.WriteXml(CStr(aCode & XML_FILE_COPY), XmlWriteMode.WriteSchema)
         End If

         Fx.Alert("Saved successfully.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
         If Me.Owner Is Nothing = False Then
            Fx.SetReloadState(Me.Owner, True)
         End If
      Catch ex As Exception
         LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
         Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
      End Try

   End Sub

   Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
      Dim aCode As String = CStr(Application.StartupPath & XML_FILE)
      Dim adp As New SqlClient.SqlDataAdapter
      Dim column As DataColumn
      Dim blnColExist As Boolean
      Try
         ' Clear empties the rows but keeps the tables, so ReadXml or Fill loads into the same
         ' dataset and every edit since the last save is discarded.
         ds.Clear()
         If Directory.Exists(aCode) Then
            If File.Exists(CStr(aCode & XML_FILE_COPY)) Then
               ds.ReadXml(CStr(aCode & XML_FILE_COPY))
            Else
               adp = New SqlClient.SqlDataAdapter(mstrSQL, Db.ConnectionString)
               adp.Fill(ds)
            End If
         Else
            adp = New SqlClient.SqlDataAdapter(mstrSQL, Db.ConnectionString)
            adp.Fill(ds)
         End If

         Call DS_Get()
         ' Captions are restored right after rebinding, before the CHK guard runs.
         c1gField_Copy.RestoreCaption(Nothing, AutoSizeModeEnum.AllCells)

         blnColExist = ds.Tables(0).Columns.Contains("CHK")
         If blnColExist.Equals(False) Then
            column = New DataColumn("CHK", GetType(Boolean))
            column.DefaultValue = False
            ds.Tables(0).Columns.Add(column)
         End If
      Catch ex As Exception
         LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
         Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
      End Try
   End Sub

   Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
      Me.Close()
   End Sub

   Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefault.Click
      Dim intRow As Integer
      If Fx.ThongBao("Do you want to select the default fields?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
         ' Starting at Rows.Fixed skips the header rows, so only data rows are visited.
         For intRow = c1gField_Copy.Rows.Fixed To c1gField_Copy.Rows.Count - 1
            ' Rows whose FieldCode is CODE_1 or CODE_2 keep their current tick and all others are
            ' ticked; nothing is unticked. Example: rows CODE_1 (unticked) and X (unticked) end as
            ' CODE_1 unticked, X ticked.
            If c1gField_Copy(intRow, "FieldCode") <> "CODE_1" And c1gField_Copy(intRow, "FieldCode") <> "CODE_2" And c1gField_Copy(intRow, "FieldCode") <> "CODE_2" Then
               c1gField_Copy(intRow, "CHK") = True
            End If
         Next
      End If
   End Sub
#End Region

#Region " Function and Sub"
   Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
      Dim intcol As Integer

      ' Ticking sets every data row True and unticking sets every row False, overwriting single
      ' choices and defaults alike.
      If chkAll.Checked = True Then
         For intcol = c1gField_Copy.Rows.Fixed To c1gField_Copy.Rows.Count - 1
            c1gField_Copy(intcol, "CHK") = True
         Next
      ElseIf chkAll.Checked = False Then
         For intcol = c1gField_Copy.Rows.Fixed To c1gField_Copy.Rows.Count - 1
            c1gField_Copy(intcol, "CHK") = False
         Next
      End If
   End Sub
#End Region

End Class
