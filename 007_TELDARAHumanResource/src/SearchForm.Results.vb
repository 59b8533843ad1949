' Fills the form's current-record fields from the selected row of the PN grid, replaces null cells
' after a load, and builds the grid's columns from an XML layout file. GetIDString expects dt to
' be loaded first. It builds fIN from dt's DTCN values, replaces DBNull in the ID, Ten and DTCN
' cells, and then calls GetCurrentID. LoadGridColumns creates the layout file from Search_Columns
' when it is missing or unreadable. It adds any listed columns the grid lacks, then sets each
' listed column's visibility.
Imports System.Data.SqlClient
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.LogManager.Log
Partial Public Class SearchForm
    Inherits FormBase16


#Region "Read-only property"

#End Region

#Region "Variables"
    ''' <summary>
    ''' The row count of dt sets how many grid rows GetIDString cleans. When dt is Nothing,
    ''' GetIDString changes nothing.
    ''' </summary>
    Private dt As DataTable

#End Region

#Region "Methods"

    ''' <summary>
    ''' Copies ID, Ten and DTCN from the grid's current row into m_ID_BP, fTen_DT and m_ID_DT.
    ''' </summary>
    Public Sub GetCurrentID()
        Dim iRow As Integer
        iRow = PN.Row
        ' Any row index below Rows.Fixed, such as a header row, resets all three fields to 0 or
        ' empty.
        If iRow < PN.Rows.Fixed Then
            m_ID_BP = 0
            fTen_DT = ""
            m_ID_DT = 0
            Exit Sub
        End If

        Try
            ' If a later read throws, the fields already assigned keep their new values and the
            ' error is only shown.
            m_ID_BP = _Global.GetInt(PN.Rows(iRow)("ID"))
            fTen_DT = _Global.GetString(PN.Rows(iRow)("Ten"))
            m_ID_DT = _Global.GetInt(PN.Rows(iRow)("DTCN"))

        Catch ex As Exception
            ShowMessage(ex.ToString, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try

    End Sub

    Public Sub GetIDString()
        Dim iRow As Integer
        If dt IsNot Nothing Then
            If dt.Rows.Count <> 0 Then
                ' An empty table gives fIN the result of GetString on DBNull instead of a list.
                fIN = _Global.GetStringIN(dt, "DTCN", "")
            Else
                fIN = _Global.GetString(DBNull.Value)
            End If
            '---
            If dt.Rows.Count > 0 Then
                ' With one fixed row and 5 rows in dt, grid rows 1 to 5 are cleaned. The loop
                ' assumes the grid holds at least that many data rows.
                For iRow = PN.Rows.Fixed To PN.Rows.Fixed + dt.Rows.Count - 1
                    If IsDBNull(PN.Rows(iRow)("ID")) Then
                        PN.Rows(iRow)("ID") = 0
                    End If
                    If IsDBNull(PN.Rows(iRow)("Ten")) Then
                        PN.Rows(iRow)("Ten") = ""
                    End If
                    If IsDBNull(PN.Rows(iRow)("DTCN")) Then
                        PN.Rows(iRow)("DTCN") = 0
                    End If
                Next
                Try
                    ' This runs after the cleaning so that it reads 0 or empty replacements
                    ' instead of DBNull.
                    GetCurrentID()

                Catch ex As Exception
                    ShowMessage(ex.ToString, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                End Try
            Else
                ' With no rows there is nothing to select, so the fields are cleared directly.
                m_ID_BP = 0
                m_ID_DT = 0
                fTen_DT = ""
            End If
        End If

    End Sub

    Private Sub PN_Filtered(ByVal sender As Object, ByVal e As EventArgs)
        ' View and Print are enabled only while the search panel is active. Otherwise they keep
        ' their state, and RefreshButton runs either way.
        If Me.pnlMain.ActivePanel Is Me.pnlSearch Then
            rbtnView.Enabled = True
            rbtnPrint.Enabled = True
        End If
        RefreshButton()
    End Sub

    Private Sub PN_GetDataSource(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub LoadGridColumns()
        Dim sPath As String
        Dim dsLayout As DataSet
        Dim iCol As Integer
        Dim sName As String
        sPath = Application.StartupPath & "\Layout\"
        dsLayout = New DataSet("Layout")
        Try
            If Directory.Exists(sPath) Then
                If File.Exists(sPath & "SearchForm.xml") Then
                    Try
                        dsLayout.ReadXml(sPath & "SearchForm.xml")
                    Catch ex As Exception
                        ShowMessage("Cannot read the layout file (" & ex.Message & ").", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                        LogHelper.Instance.Logger.WriteError(ex)
                        ' An unreadable file is overwritten with the Search_Columns table, renamed
                        ' to Columns, then read back.
                        dsLayout.Tables.Add(GetDataTable("Search_Columns", False))
                        dsLayout.Tables(0).TableName = "Columns"
                        dsLayout.WriteXml(sPath & "SearchForm.xml", XmlWriteMode.WriteSchema)
                        dsLayout.ReadXml(sPath & "SearchForm.xml")
                    End Try
                Else
                    dsLayout.Tables.Add(GetDataTable("Search_Columns", False))
                    dsLayout.Tables(0).TableName = "Columns"
                    dsLayout.WriteXml(sPath & "SearchForm.xml", XmlWriteMode.WriteSchema)
                    dsLayout.ReadXml(sPath & "SearchForm.xml")
                End If
            Else
                Directory.CreateDirectory(sPath)
                dsLayout.Tables.Add(GetDataTable("Search_Columns", False))
                dsLayout.Tables(0).TableName = "Columns"
                dsLayout.WriteXml(sPath & "SearchForm.xml", XmlWriteMode.WriteSchema)
                dsLayout.ReadXml(sPath & "SearchForm.xml")
            End If
        Catch ex As Exception
            ShowMessage("Cannot load the column layout: " & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            LogHelper.Instance.Logger.WriteError(ex)
            ' Any failure here leaves the grid's columns unchanged.
            Exit Sub
        End Try

        For iCol = 0 To dsLayout.Tables("Columns").Rows.Count - 1
            sName = Trim(dsLayout.Tables("Columns").Rows(iCol)("ColumnName").ToString())
            ' Only missing columns are added, centred and 150 wide. Existing columns keep their
            ' caption and width.
            If Not PN.Cols.Contains(sName) Then
                Dim col As Column = PN.Cols.Add()
                col.Caption = Trim(dsLayout.Tables("Columns").Rows(iCol)("Caption").ToString())
                col.Name = Trim(dsLayout.Tables("Columns").Rows(iCol)("ColumnName").ToString())
                col.TextAlign = TextAlignEnum.CenterCenter
                col.TextAlignFixed = TextAlignEnum.CenterCenter
                col.Width = 150
            End If
        Next

        For iCol = 0 To dsLayout.Tables("Columns").Rows.Count - 1
            ' Visibility is set for every listed column, including ones that were already in the
            ' grid.
            If dsLayout.Tables("Columns").Rows(iCol)("Visible") = False Then
                PN.Cols(Trim(dsLayout.Tables("Columns").Rows(iCol)("ColumnName").ToString())).Visible = False
            Else
                PN.Cols(Trim(dsLayout.Tables("Columns").Rows(iCol)("ColumnName").ToString())).Visible = True
            End If
            PN.Refresh()
        Next
    End Sub
#End Region

End Class
