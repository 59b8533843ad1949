' Checks edits in the grdLuoi grid and keeps the row's TroCap value in step with its TyLe and
' SoNgay cells. An edit to MaNhomBenh turns the typed name into an ID from a lookup table that is
' loaded once and kept in m_dtQuaTrinhThaiSan. An edit to TyLe or SoNgay validates both values,
' then queries a salary coefficient, the base salary and an optional allowance to recompute
' TroCap. ToSqlLiteral builds the quoted start-date argument for the stored-procedure call. A
' separate handler adds up SoNgay across the selected rows and shows the total.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Report.Common

Partial Public Class QuaTrinhThaiSanForm
    Inherits FormBase16

    ''' <summary>
    ''' Holds ID/TenNhomBenh rows. It is filled on the first MaNhomBenh edit and never reloaded, so
    ''' catalog changes made later are not seen by this form instance.
    ''' </summary>
    Private m_dtQuaTrinhThaiSan As DataTable

    ''' <summary>
    ''' The new value is read from grdLuoi.Editor.Text because the cell has not been committed yet,
    ''' while the other operand is read from the row's stored cell. e.Cancel is never set, so each
    ''' edit is accepted even when a message appears, and only TroCap is reset to 0.
    ''' </summary>
    Private Sub grdLuoi_ValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs) Handles grdLuoi.ValidateEdit
        ' Cells are later addressed by column name, so the branch depends on the names and not on
        ' the column positions.
        Dim columnName As String = grdLuoi.Cols(grdLuoi.Col).Name

        'Kiem tra dieu kien dau vao
        If grdLuoi.Editor Is Nothing Then Exit Sub

        Select Case columnName
            Case "MaNhomBenh"
                If m_dtQuaTrinhThaiSan Is Nothing Then
                    ' The lookup is loaded lazily here and reused for every later MaNhomBenh edit.
                    m_dtQuaTrinhThaiSan = CType(gv.SQLRunQuery("SELECT ID, TenNhomBenh FROM tblDM_NhomBenh", False), DataTable)
                End If
                For iRow As Integer = 0 To m_dtQuaTrinhThaiSan.Rows.Count - 1
                    ' The name must match exactly, and the first match wins. If no row matches,
                    ' MaNhomBenh keeps its earlier value.
                    If m_dtQuaTrinhThaiSan.Rows(iRow)("TenNhomBenh") = grdLuoi.Editor.Text Then
                        grdLuoi(grdLuoi.Row, "MaNhomBenh") = m_dtQuaTrinhThaiSan.Rows(iRow)("ID")
                        Exit Sub
                    End If
                Next
                Exit Sub

            Case "TyLe"
                If grdLuoi.Editor.Text = "" Then
                    TELDARACommon.ShowMessageBox("Chua nhap ty le huong!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    grdLuoi(grdLuoi.Row, "TroCap") = 0
                    Exit Sub
                End If
                ' Non-numeric text makes CDbl throw here, before any message is shown.
                If CDbl(grdLuoi.Editor.Text) <= 0 Then
                    TELDARACommon.ShowMessageBox("Ty le huong phai lon hon 0!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    grdLuoi(grdLuoi.Row, "TroCap") = 0
                    Exit Sub
                End If
                ' Only TyLe is being edited, so SoNgay must come from the stored cell and needs
                ' its own null and range checks.
                If IsDBNull(grdLuoi(grdLuoi.Row, "SoNgay")) Then
                    TELDARACommon.ShowMessageBox("Chua nhap so ngay nghi!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    grdLuoi(grdLuoi.Row, "TroCap") = 0
                    Exit Sub
                End If
                If CDbl(grdLuoi(grdLuoi.Row, "SoNgay")) <= 0 Then
                    TELDARACommon.ShowMessageBox("So ngay nghi phai lon hon 0!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    grdLuoi(grdLuoi.Row, "TroCap") = 0
                    Exit Sub
                End If

                ' The start date goes through ToSqlLiteral so that it reaches the procedure call
                ' as a quoted literal.
                Dim strSQLHeSo As String = "EXEC spd_DanhSachNangBacLuong @idDT, " & ToSqlLiteral(grdLuoi(grdLuoi.Row, "NgayBatDau")) & ", -99999999"
                strSQLHeSo = Replace(strSQLHeSo, "@idDT", "'" & m_ID_DT & "'")
                ' This takes the base salary in force at NgayBatDau, the one with the latest
                ' NgayApDung on or before it.
                Dim strSQLLuongCoSo As String = "SELECT TOP 1 LuongCoSo FROM tblDM_LuongCoSo WHERE NgayApDung <= @NgayBatDau ORDER BY NgayApDung DESC"
                Dim strSQLPhuCap As String = Replace("SELECT PhuCap FROM tblDM_PhuCapThaiSan WHERE idDT = @idDT", "@idDT", "'" & m_ID_DT & "'")
                ' The base salary query binds NgayBatDau as a parameter, unlike the two queries
                ' built as text.
                Dim dtLuongCoSo As DataTable = Db.LoadTable(strSQLLuongCoSo, {New DbParameter("@NgayBatDau", grdLuoi(grdLuoi.Row, "NgayBatDau"), False)}, False)
                Dim dtHeSo As DataTable = CType(gv.SQLRunQuery(strSQLHeSo, False), DataTable)
                Dim dtPhuCap As DataTable = CType(gv.SQLRunQuery(strSQLPhuCap, False), DataTable)

                ' Only the first row of each result is used. With no coefficient or base salary
                ' row, TroCap is reset to 0.
                If dtHeSo.Rows.Count > 0 AndAlso dtLuongCoSo.Rows.Count > 0 Then
                    If dtPhuCap.Rows.Count > 0 Then
                        ' For example, LuongCoSo 1,800,000 plus PhuCap 200,000 gives 2,000,000.
                        ' Times HeSoLuong 2.34 is 4,680,000, times TyLe 0.75 is 3,510,000, times
                        ' SoNgay 13 is 45,630,000, and divided by 26 gives 1,755,000. The result
                        ' is rounded to 4 decimals.
                        grdLuoi(grdLuoi.Row, "TroCap") = Math.Round((dtLuongCoSo.Rows(0)("LuongCoSo") + dtPhuCap.Rows(0)("PhuCap")) * dtHeSo.Rows(0)("HeSoLuong") * CDbl(grdLuoi.Editor.Text) * grdLuoi(grdLuoi.Row, "SoNgay") / 26, 4)
                    Else
                        ' With no allowance row, only LuongCoSo is scaled by the same factors.
                        grdLuoi(grdLuoi.Row, "TroCap") = Math.Round(dtLuongCoSo.Rows(0)("LuongCoSo") * dtHeSo.Rows(0)("HeSoLuong") * CDbl(grdLuoi.Editor.Text) * grdLuoi(grdLuoi.Row, "SoNgay") / 26, 4)
                    End If
                Else
                    TELDARACommon.ShowMessageBox("Khong tim thay he so luong cua nhan vien!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    grdLuoi(grdLuoi.Row, "TroCap") = 0
                End If
                Exit Sub

            ' This mirrors the TyLe case with the roles swapped: SoNgay comes from the editor and
            ' TyLe from the stored cell.
            Case "SoNgay"
                If grdLuoi.Editor.Text = "" Then
                    TELDARACommon.ShowMessageBox("Chua nhap so ngay nghi!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    grdLuoi(grdLuoi.Row, "TroCap") = 0
                    Exit Sub
                End If
                If CDbl(grdLuoi.Editor.Text) <= 0 Then
                    TELDARACommon.ShowMessageBox("So ngay nghi phai lon hon 0!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    grdLuoi(grdLuoi.Row, "TroCap") = 0
                    Exit Sub
                End If
                If IsDBNull(grdLuoi(grdLuoi.Row, "TyLe")) Then
                    TELDARACommon.ShowMessageBox("Chua nhap ty le huong!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    grdLuoi(grdLuoi.Row, "TroCap") = 0
                    Exit Sub
                End If
                If CDbl(grdLuoi(grdLuoi.Row, "TyLe")) <= 0 Then
                    TELDARACommon.ShowMessageBox("Ty le huong phai lon hon 0!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    grdLuoi(grdLuoi.Row, "TroCap") = 0
                    Exit Sub
                End If

                Dim strSQLHeSo As String = "EXEC spd_DanhSachNangBacLuong @idDT, " & ToSqlLiteral(grdLuoi(grdLuoi.Row, "NgayBatDau")) & ", -99999999"
                strSQLHeSo = Replace(strSQLHeSo, "@idDT", "'" & m_ID_DT & "'")
                Dim strSQLLuongCoSo As String = "SELECT TOP 1 LuongCoSo FROM tblDM_LuongCoSo WHERE NgayApDung <= @NgayBatDau ORDER BY NgayApDung DESC"
                Dim strSQLPhuCap As String = Replace("SELECT PhuCap FROM tblDM_PhuCapThaiSan WHERE idDT = @idDT", "@idDT", "'" & m_ID_DT & "'")
                Dim dtLuongCoSo As DataTable = Db.LoadTable(strSQLLuongCoSo, {New DbParameter("@NgayBatDau", grdLuoi(grdLuoi.Row, "NgayBatDau"), False)}, False)
                Dim dtHeSo As DataTable = CType(gv.SQLRunQuery(strSQLHeSo, False), DataTable)
                Dim dtPhuCap As DataTable = CType(gv.SQLRunQuery(strSQLPhuCap, False), DataTable)

                If dtHeSo.Rows.Count > 0 AndAlso dtLuongCoSo.Rows.Count > 0 Then
                    If dtPhuCap.Rows.Count > 0 Then
                        ' The formula matches the TyLe case, so TroCap comes out the same
                        ' whichever of the two cells was edited last.
                        grdLuoi(grdLuoi.Row, "TroCap") = Math.Round((dtLuongCoSo.Rows(0)("LuongCoSo") + dtPhuCap.Rows(0)("PhuCap")) * dtHeSo.Rows(0)("HeSoLuong") * grdLuoi(grdLuoi.Row, "TyLe") * CDbl(grdLuoi.Editor.Text) / 26, 4)
                    Else
                        grdLuoi(grdLuoi.Row, "TroCap") = Math.Round(dtLuongCoSo.Rows(0)("LuongCoSo") * dtHeSo.Rows(0)("HeSoLuong") * grdLuoi(grdLuoi.Row, "TyLe") * CDbl(grdLuoi.Editor.Text) / 26, 4)
                    End If
                Else
                    TELDARACommon.ShowMessageBox("Khong tim thay he so luong cua nhan vien!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    grdLuoi(grdLuoi.Row, "TroCap") = 0
                End If
                Exit Sub

            Case Else
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Embedded quotes are doubled and the value is wrapped in quotes, e.g. O'Neil becomes
    ''' 'O''Neil'. Dates are written as yyyyMMdd HH:mm:ss whatever the local culture.
    ''' </summary>
    Private Shared Function ToSqlLiteral(ByVal value As Object) As String
        ' Dates are checked first because Convert.ToString would format them using the current
        ' culture.
        If TypeOf value Is Date Then
            Return "'" & CDate(value).ToString("yyyyMMdd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'"
        End If
        Return "'" & Replace(Convert.ToString(value), "'", "''") & "'"
    End Function

    Private Sub grdLuoi_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLuoi.AfterSelChange
        ' An empty selection, or one that does not include the SoNgay column, leaves the total at
        ' 0.
        Dim total As Double = 0
        Dim leftCol As Integer = grdLuoi.Selection.LeftCol
        Dim rightCol As Integer = grdLuoi.Selection.RightCol
        Dim colName As String
        For iRow As Integer = grdLuoi.Selection.TopRow To grdLuoi.Selection.BottomRow
            For iCol As Integer = leftCol To rightCol
                colName = grdLuoi.Cols(iCol).Name
                ' Only cells in the SoNgay column are added, and only if that column lies inside
                ' the selected column range. Each row contributes at most once.
                If colName = "SoNgay" Then
                    ' Cells that are Nothing, DBNull or empty are skipped, so CDbl only sees
                    ' filled values. Non-numeric text would still throw.
                    If grdLuoi(iRow, "SoNgay") IsNot Nothing AndAlso Not IsDBNull(grdLuoi(iRow, "SoNgay")) AndAlso Convert.ToString(grdLuoi(iRow, "SoNgay")) <> "" Then
                        total += CDbl(grdLuoi(iRow, "SoNgay"))
                    End If
                End If
            Next
        Next

        ' The total is appended straight onto the message text, with no separator or number
        ' formatting.
        TELDARACommon.ShowMessageBox("Repost.RecordCount" & total, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Sub
End Class
