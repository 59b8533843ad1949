' Lets the user pick a report file, parses it as XML, loads it into the report control and records
' its definition and a check result on the shared report-main object (enZdXTKBcXV). The report
' list grid is filled from that object's data and filtered by a group ID, either from the
' report-main object on reload or from the group of the tree node just selected. The selected node
' also sets the stored group and row used afterwards.
Imports TELDARA.CoreSystem.Security
Imports C1.Win.C1FlexGrid
Imports TELDARA.Report.Common
Imports TELDARA.OpenXML
Imports System.Xml

Partial Public Class frmHRM_ReportDetail_Salary
    Inherits TELDARA.CoreLib.FormBase16

    Private enZdXTKBcXV As bit9ReportMain
    Private OcudXo3UBRd As bit9ReportGroups
    Private VhtdXCKp7Uh As DataTable
    Private gEEdXpuL7Pk As DataTable
    Private nWCdXvjOZ7h As DataRow

    Public Function getWordCount(ByVal InputString As String) As String
        ' Splits on runs of non-word characters, so leading or trailing punctuation yields empty
        ' pieces that are still counted: "a, b." splits into "a", "b" and an empty piece, giving
        ' 3.
        Dim wordCount As Integer = System.Text.RegularExpressions.Regex.Split(InputString, "\W+").GetLength(0)

        Return wordCount.ToString()
    End Function

    Private Sub btnPath_Click(sender As Object, e As EventArgs) Handles btnPath.Click
        Dim strPathChiTiet As String
        Dim ketQuaKiemTraET As String
        Dim xmlDoc As XmlDocument

        ketQuaKiemTraET = ""
        c1reportDetail.Clear()
        OpenFileDialogPath.Filter = ""
        OpenFileDialogPath.DefaultExt = ""
        OpenFileDialogPath.Title = ""
        OpenFileDialogPath.FilterIndex = 1
        OpenFileDialogPath.ShowDialog()
        txtReportPath.Text = OpenFileDialogPath.FileName

        If txtReportPath.Text = "" Then
            Exit Sub
        End If

        xmlDoc = New XmlDocument()
        ' With no resolver, external resources referenced by the file are not fetched while
        ' loading.
        xmlDoc.XmlResolver = Nothing
        ' Load throws on a file that is not well-formed XML, and nothing here catches it, so the
        ' handler stops before the report control is loaded.
        xmlDoc.Load(txtReportPath.Text)

        strPathChiTiet = txtReportPath.Text
        ' Keeps only the part after the last backslash and strips ".docx" case-sensitively, so
        ' "C:\r\Luong.docx" becomes "Luong", which is later shown as the report code.
        Dim ssss = Split(strPathChiTiet, "\")
        strPathChiTiet = ssss(ssss.Length - 1)
        strPathChiTiet = Replace(strPathChiTiet, ".docx", "", 1, -1, CompareMethod.Binary)

        If strPathChiTiet = "" Then
            If Me.VhtdXCKp7Uh Is Nothing Then
                ' The formula table is loaded once and cached in the field for later checks.
                Me.VhtdXCKp7Uh = New bit1CongThucTinhLuong().LoadTable()
            End If
            ketQuaKiemTraET = enZdXTKBcXV.Check_ThamSOHT_TinhLuong(xmlDoc.OuterXml, Me.VhtdXCKp7Uh)
        ElseIf strPathChiTiet = "" Then
            If Me.VhtdXCKp7Uh Is Nothing Then
                Me.VhtdXCKp7Uh = New bit1CongThucTinhLuong().LoadTable()
            End If
            ketQuaKiemTraET = enZdXTKBcXV.Check_ThamSOHT_TinhLuong(xmlDoc.OuterXml, Me.VhtdXCKp7Uh)
        ElseIf strPathChiTiet = "" Then
            ketQuaKiemTraET = xmlDoc.OuterXml
        End If

        Try
            c1reportDetail.Load(txtReportPath.Text, strPathChiTiet)
        Catch ex As Exception
            ShowMsgBox("", 1, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        txtReportCode.Text = strPathChiTiet
        enZdXTKBcXV.ReportDefinition = c1reportDetail.ReportDefinition.ToString()
        enZdXTKBcXV.KetQuaKiemTra = ketQuaKiemTraET
    End Sub

    Private Sub ReloadReportList(sender As Object, e As EventArgs)
        Dim dvData As DataView

        ' In read-only mode the grid keeps its current contents.
        If chkIsReadOnly.Checked Then
            Exit Sub
        End If

        Dim dtData As Object = enZdXTKBcXV.LoadData(0)
        dvData = New DataView()
        dvData = CType(dtData, DataTable).DefaultView
        dvData.RowFilter = "" & CStr(enZdXTKBcXV.GroupID)

        If c1gListBC.Rows.Count = 0 Then
            c1gListBC.Rows.Add()
        End If

        ' Editing is switched on only while binding and autosizing, then off again so the grid
        ' stays read-only.
        c1gListBC.AllowEditing = True
        c1gListBC.DataSource = dvData
        AutoSizeGrid(c1gListBC, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.DataRows)
        c1gListBC.AllowEditing = False
    End Sub

    Private Sub trvChi_Tiet_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trvChi_Tiet.AfterSelect
        Dim dvData As DataView

        If e.Node Is Nothing Then
            Exit Sub
        End If
        If CType(e.Node, TELDARA.Controls.TreeNodeEx).Data Is Nothing Then
            Exit Sub
        End If

        OcudXo3UBRd.LoadFromDataRow(CType(e.Node, TELDARA.Controls.TreeNodeEx).Data)
        nWCdXvjOZ7h = CType(CType(e.Node, TELDARA.Controls.TreeNodeEx).Data, DataRow)

        ' The list is reloaded on every selection, and the filter is applied to the table's own
        ' DefaultView.
        gEEdXpuL7Pk = CType(enZdXTKBcXV.LoadData(0), DataTable)
        dvData = New DataView()
        dvData = gEEdXpuL7Pk.DefaultView

        c1gListBC.AllowEditing = True
        dvData.RowFilter = "" & CStr(OcudXo3UBRd.GroupID)
        c1gListBC.DataSource = dvData
        AutoSizeGrid(c1gListBC, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.DataRows)
        c1gListBC.AllowEditing = False

        ' Rows.Count includes fixed rows, so with one fixed row a count of 1 means no data rows
        ' and formatting is skipped.
        If c1gListBC.Rows.Count - 1 < c1gListBC.Rows.Fixed Then
            Exit Sub
        End If

        enZdXTKBcXV.FormatGridColumns(c1gListBC.Cols, c1gListBC)
        KAHdPPnIpvF(enZdXTKBcXV)
    End Sub

End Class
