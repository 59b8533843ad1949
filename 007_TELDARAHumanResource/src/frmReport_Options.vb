' Lets the user pick one report print option from a small table saved as XML in the application's
' Config folder, and exposes that pick through a shared property. The table and the current choice
' are shared, so the form and TableConfig work on the same DataTable. On show, the form reloads
' the table from disk, sorts it by OptionName and binds it to the grid. Ticking IsUsed makes that
' row the only ticked one and maps its ID to the enum. OK accepts the edits and writes the file;
' Cancel rejects them and restores the choice held when the form was shown.
Partial Public Class frmReport_Options
    Inherits TELDARA.CoreLib.FormBase16

    Shared StrTableName As String = Application.StartupPath & "\Config"
    Shared tblConfig As New DataTable
    Shared _TuyChonIn As Options_Print
    ''' <summary>
    ''' Snapshot of the shared choice, taken when the form is shown, so Cancel can put it back.
    ''' </summary>
    Private _TuyChonInTruoc As Options_Print
    ''' <summary>
    ''' Members are numbered from 0, and the default rows get IDs starting at 1, so ID 1 casts to
    ''' ID_DV, ID 2 to ID_BP, and so on; None is 0.
    ''' </summary>
    Public Enum Options_Print
        None
        ID_DV
        ID_BP
        ID_DT
        ID_QT
    End Enum
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Shared Property TuyChonIn() As Options_Print
        Get
            Return _TuyChonIn
        End Get
        Set(ByVal value As Options_Print)
            _TuyChonIn = value
        End Set
    End Property

    Private Sub frmReport_Options_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Taken before any grid edit, so it holds the choice as it stood on opening.
        _TuyChonInTruoc = _TuyChonIn
        C1hienthi.BackupCaption()
        LoadGridLayout()
        If tblConfig IsNot Nothing Then
            tblConfig.DefaultView.Sort = "OptionName"
            Me.C1hienthi.DataSource = tblConfig
        End If
        C1hienthi.RestoreCaption(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
    End Sub
    ''' <summary>
    ''' Handles three cases. A missing folder is created and a missing file gets the default table.
    ''' A file that fails to read is reported, logged and overwritten with defaults.
    ''' </summary>
    Shared Sub LoadGridLayout()
        ' Empties the shared table first, so reading the file replaces its rows instead of adding
        ' to them.
        If tblConfig IsNot Nothing Then tblConfig.Clear()
        Try
            If IO.Directory.Exists(StrTableName) Then
                If IO.File.Exists(StrTableName & "\ReportOption.Xml") Then
                    Try
                        tblConfig.ReadXml(StrTableName & "\ReportOption.Xml")
                    Catch ex As Exception
                        TELDARA.CoreLib.Fx.Alert("Order dictionary config error: " & ex.Message & " - the configuration has been reset.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                        TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
                        tblConfig = GetTable()
                        ' The schema is written with the data, so the next ReadXml restores the
                        ' Int64, String and Boolean column types.
                        tblConfig.WriteXml(StrTableName & "\ReportOption.Xml", XmlWriteMode.WriteSchema)
                    End Try
                Else
                    tblConfig = GetTable()
                    tblConfig.WriteXml(StrTableName & "\ReportOption.Xml", XmlWriteMode.WriteSchema)
                End If
            Else
                IO.Directory.CreateDirectory(StrTableName)
                tblConfig = GetTable()
                tblConfig.WriteXml(StrTableName & "\ReportOption.Xml", XmlWriteMode.WriteSchema)
            End If
        Catch ex As Exception
            TELDARA.CoreLib.Fx.Alert("Order dictionary config error: " & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' ID auto-increments with seed 1 and step 1, so the four rows get IDs 1 to 4 in the order they
    ''' are added.
    ''' </summary>
    Private Shared Function GetTable() As DataTable
        Dim dt As New DataTable("Config")
        Try
            Dim colSTT As New DataColumn("ID", GetType(System.Int64))
            Dim colTen As New DataColumn("OptionName", GetType(System.String))
            Dim colChon As New DataColumn("IsUsed", GetType(System.Boolean))
            colSTT.AutoIncrement = True
            colSTT.AutoIncrementSeed = 1
            colSTT.AutoIncrementStep = 1
            colChon.DefaultValue = False
            dt.Columns.AddRange(New DataColumn() {colSTT, colTen, colChon})
            Dim dr1 As DataRow = dt.NewRow
            Dim dr2 As DataRow = dt.NewRow
            Dim dr3 As DataRow = dt.NewRow
            Dim dr4 As DataRow = dt.NewRow
            dr1("OptionName") = "Option 1"
            dr1("IsUsed") = False
            dr2("OptionName") = "Option 2"
            dr2("IsUsed") = False
            dr3("OptionName") = "Option 3"
            dr3("IsUsed") = False
            dr4("OptionName") = "Option 4"
            dr3("IsUsed") = False
            dt.Rows.Add(dr1)
            dt.Rows.Add(dr2)
            dt.Rows.Add(dr3)
            dt.Rows.Add(dr4)
        Catch ex As Exception
            TELDARA.CoreLib.Fx.Alert("Order dictionary config error: " & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Each call re-reads the file into the shared table, which replaces any rows not yet written
    ''' back.
    ''' </summary>
    Public Shared Function TableConfig() As DataTable
        LoadGridLayout()
        Return tblConfig
    End Function

#Region " Event Button "
    Private Sub btnnhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnnhan.Click
        ' Accepting first marks the current rows as the baseline, so a later RejectChanges cannot
        ' undo them.
        tblConfig.AcceptChanges()
        tblConfig.WriteXml(StrTableName & "\ReportOption.Xml", XmlWriteMode.WriteSchema)
        Me.Close()
    End Sub

    Private Sub btnHuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHuy.Click
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
        ' Reverts grid edits made since the table was loaded or last accepted.
        tblConfig.RejectChanges()
        _TuyChonIn = _TuyChonInTruoc
        Me.Close()
    End Sub
#End Region

    Private Sub C1hienthi_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1hienthi.AfterEdit
        Try
            If C1hienthi.Cols(e.Col).Name = "IsUsed" Then
                Dim tong As Integer = Me.C1hienthi.Rows.Count - Me.C1hienthi.Rows.Fixed
                ' Row 0 is skipped as the grid's header row, and the edited row is skipped too.
                ' Ticking row 3, for example, clears rows 1, 2 and 4.
                For row As Integer = 0 To tong
                    If row = 0 OrElse row = e.Row Then Continue For
                    Me.C1hienthi.Rows(row)("IsUsed") = False
                Next
                ' Forced true, so unticking the selected row re-ticks it and one row stays chosen.
                Me.C1hienthi.Rows(e.Row)("IsUsed") = True
                ' The row's ID becomes the shared choice, e.g. ID 2 gives ID_BP.
                _TuyChonIn = CType(Me.C1hienthi.Rows(e.Row)("ID"), Options_Print)
            End If
        Catch ex As Exception
            TELDARA.CoreLib.Fx.Alert("Order dictionary config error: " & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
        End Try
    End Sub
End Class
