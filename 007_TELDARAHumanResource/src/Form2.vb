' Loads a dictionary table into the C1hienthi grid from an XML cache, building the cache from the
' tblDictionary query when the folder or file is missing or cannot be read. Form2_Load runs on
' Shown and fills the shared _Ds, and the grid binds to its Dong table. Edits in the Value column
' are committed in place. btnnhan blanks every Value, writes _Ds back to the same XML and then
' closes the form.
Imports TELDARA.CoreLib.Fx
Imports TELDARA.CoreLib.Db
Imports C1.Win.C1FlexGrid
Imports TELDARA.LogManager
Imports System.IO

Public Class Form2

    ''' <summary>
    ''' PathFile is used below as a directory name, with DictionaryThao.xml appended again to form
    ''' the file that is actually read and written.
    ''' </summary>
    Private PathFile As String = Application.StartupPath & "\TemplateReports\DictionaryThao.xml"
    ''' <summary>
    ''' Shared by the load, grid edit and save handlers; after a successful load it holds a table
    ''' named Dong.
    ''' </summary>
    Private _Ds As New DataSet("DULIEU")

    ''' <summary>
    ''' Loading on Shown means the form is already visible when the grid is filled.
    ''' </summary>
    Private Sub Form2_Shown(Sender As Object, e As EventArgs) Handles Me.Shown
        Call Form2_Load()
    End Sub

    Private Sub Form2_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

    End Sub

    ''' <summary>
    ''' Each rebuild branch queries tblDictionary, names the table Dong, writes it with its schema,
    ''' clears it and reads it back, so the data in memory matches the file's contents.
    ''' </summary>
    Private Sub Form2_Load()
        C1hienthi.BackupCaption()
        Try
            If IO.Directory.Exists(PathFile) Then
                If IO.File.Exists(PathFile & "\DictionaryThao.xml") Then
                    Try
                        _Ds.ReadXml(PathFile & "\DictionaryThao.xml")
                    Catch ex As Exception
                        ThongBao("File bị lỗi" & ex.Message & ". Đã tạo lại file.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
                        LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
                        ' Reset drops anything left by the failed read, so Tables(0) is the
                        ' freshly loaded table.
                        _Ds.Reset()
                        _Ds.Tables.Add(LoadTable("SELECT * FROM tblDictionary", False))
                        _Ds.Tables(0).TableName = "Dong"
                        _Ds.WriteXml(PathFile & "\DictionaryThao.xml", XmlWriteMode.WriteSchema)
                        _Ds.Clear()
                        _Ds.ReadXml(PathFile & "\DictionaryThao.xml")
                    End Try
                Else
                    _Ds.Tables.Add(LoadTable("SELECT * FROM tblDictionary", False))
                    _Ds.Tables(0).TableName = "Dong"
                    _Ds.WriteXml(PathFile & "\DictionaryThao.xml", XmlWriteMode.WriteSchema)
                    _Ds.Clear()
                    _Ds.ReadXml(PathFile & "\DictionaryThao.xml")
                End If
            Else
                IO.Directory.CreateDirectory(PathFile)
                _Ds.Tables.Add(LoadTable("SELECT * FROM tblDictionary", False))
                _Ds.Tables(0).TableName = "Dong"
                _Ds.WriteXml(PathFile & "\DictionaryThao.xml", XmlWriteMode.WriteSchema)
                _Ds.Clear()
                _Ds.ReadXml(PathFile & "\DictionaryThao.xml")
            End If
        Catch ex As Exception
            ThongBao("File bị lỗi" & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            ' On failure the grid stays unbound, and the caption restore and row hiding below are
            ' skipped.
            Exit Sub
        End Try
        ' With no rows the grid is not bound, but captions are still restored and rows hidden.
        If _Ds.Tables!Dong.Rows.Count() > 0 Then
            _Ds.Tables!Dong.DefaultView.Sort = "DictName"
            C1hienthi.DataSource = _Ds.Tables!Dong
        End If
        C1hienthi.RestoreCaption(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.None)
        C1hienthi.Rows(1).Visible = False
        C1hienthi.Rows(2).Visible = False
    End Sub

    Private Sub btnnhan_Click(sender As Object, e As EventArgs) Handles btnnhan.Click
        ' No Dong table means loading failed, so the form closes without writing the file.
        If _Ds.Tables("Dong") Is Nothing Then
            Me.Close()
            Exit Sub
        End If
        ' Each row's Value is blanked before the write, so the saved file keeps all rows but no
        ' values.
        Dim id As Integer = _Ds.Tables!Dong.Rows.Count() - 1
        Dim i As Integer = 0
        While i <= id
            _Ds.Tables!Dong.Rows(i)("Value") = ""
            i += 1
        End While
        _Ds.AcceptChanges()
        _Ds.WriteXml(PathFile & "\DictionaryThao.xml", XmlWriteMode.WriteSchema)
        Me.Close()

    End Sub

    Private Sub btnHuy_Click(sender As Object, e As EventArgs) Handles btnHuy.Click
        Me.Close()
    End Sub

    Private Sub C1hienthi_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1hienthi.AfterEdit
        If C1hienthi.Cols(e.Col).Name = "Value" Then
            ' A value that FormatDate turns into an empty string is cleared, and AcceptChanges
            ' then commits the edit so the table holds no pending changes.
            If FormatDate(C1hienthi.Rows(e.Row)("Value")) = "" Then
                C1hienthi.Rows(e.Row)("Value") = ""
            End If
            _Ds.Tables!Dong.AcceptChanges()
        End If
    End Sub

    Private Sub C1hienthi_Click(sender As Object, e As EventArgs) Handles C1hienthi.Click

    End Sub

End Class
