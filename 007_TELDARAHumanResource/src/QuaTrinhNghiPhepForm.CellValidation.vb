' Computes leave-related values in the C1NSNghiPhep grid as cells are edited, by handling the
' grid's ValidateEdit event. Editing ID_LOAINGHIPHEP turns the typed code into an ID, using a
' lookup table that is loaded once and kept in m_LoaiNghiPhep_DT. Editing PHEPNAMCON or TYLE
' checks that both values are positive. It then loads LUONG, HESO and PHUCAP and writes a computed
' DAYS value into the same row. The value being edited comes from Editor.Text, because it is not
' yet in the cell. The other operand is read from the grid row.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.SharedLib
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Partial Public Class QuaTrinhNghiPhepForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Filled with ID and CODE on the first edit of ID_LOAINGHIPHEP and reused on later edits, so
    ''' the query runs at most once per form instance.
    ''' </summary>
    Private m_LoaiNghiPhep_DT As DataTable

#Region "Control Events"

    ' Validate nghi phep
    Private Sub Control_OnfrmValidating(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles C1NSNghiPhep.ValidateEdit
        ' The name is upper-cased so the Select Case labels below match whatever case the column
        ' was named with.
        Dim colName As String = UCase(C1NSNghiPhep.Cols(C1NSNghiPhep.Col).Name)

        ' Without an active editor there is no typed text to read, so nothing is validated.
        If C1NSNghiPhep.Editor Is Nothing Then
            Exit Sub
        End If

        Select Case colName
            Case "ID_LOAINGHIPHEP"
                ' Lay danh sach loai nghi phep
                If m_LoaiNghiPhep_DT Is Nothing Then
                    m_LoaiNghiPhep_DT = GetDataTable("SELECT ID, CODE FROM NS_LOAINGHIPHEP", False)
                End If

                ' This is a linear scan by CODE. When no code matches, the loop ends and the
                ' cell's ID is left unchanged, with no message.
                For i As Integer = 0 To m_LoaiNghiPhep_DT.Rows.Count - 1
                    If m_LoaiNghiPhep_DT.Rows(i)("CODE") = C1NSNghiPhep.Editor.Text Then
                        ' Stores the matching ID in the current row and stops at the first match.
                        C1NSNghiPhep(C1NSNghiPhep.Row, "ID_LOAINGHIPHEP") = m_LoaiNghiPhep_DT.Rows(i)("ID")
                        Exit Sub
                    End If
                Next

            Case "PHEPNAMCON"
                ' None of these checks sets e.Cancel, so the edit still goes through. An invalid
                ' input is marked only by the message and by setting DAYS to 0.
                If C1NSNghiPhep.Editor.Text = "" Then
                    frmMain.WriteMessage("Vui lòng nhập phép năm còn!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = 0
                    Exit Sub
                End If

                ' OrElse short-circuits, so CDbl runs only on text that IsNumeric accepts. Zero
                ' and negative numbers are rejected.
                If Not IsNumeric(C1NSNghiPhep.Editor.Text) OrElse CDbl(C1NSNghiPhep.Editor.Text) <= 0 Then
                    frmMain.WriteMessage("Phép năm còn phải lớn hơn 0!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = 0
                    Exit Sub
                End If

                ' TYLE has not been edited here, so it is read from the committed grid cell and
                ' must be present and positive before the calculation runs.
                If IsDBNull(C1NSNghiPhep(C1NSNghiPhep.Row, "TYLE")) Then
                    frmMain.WriteMessage("Vui lòng nhập tỷ lệ!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = 0
                    Exit Sub
                End If

                If CDbl(C1NSNghiPhep(C1NSNghiPhep.Row, "TYLE")) <= 0 Then
                    frmMain.WriteMessage("Tỷ lệ phải lớn hơn 0!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = 0
                    Exit Sub
                End If

                ' He so cua nhan vien
                Dim sqlHeSo As String = "SELECT HESO FROM NS_QUATRINHLUONG WHERE ID_USERS_DT = " & C1NSNghiPhep(C1NSNghiPhep.Row, "ID_USERS_DT") & " AND ID_DT = {ID_DT}"
                ' The {ID_DT} placeholder becomes m_ID_DT wrapped in single quotes.
                sqlHeSo = Replace(sqlHeSo, "{ID_DT}", "'" & CStr(m_ID_DT) & "'")
                ' Luong co ban
                Dim sqlLuong As String = "SELECT LUONG FROM NS_LUONGCOBAN"
                ' Phu cap
                Dim sqlPhuCap As String = Replace("SELECT PHUCAP FROM NS_PHUCAP WHERE ID_DT = {ID_DT}", "{ID_DT}", "'" & CStr(m_ID_DT) & "'")

                ' The LUONG query has no filter, and only the first row of each table is used
                ' below.
                Dim dtLuong As DataTable = GetDataTable(sqlLuong, False)
                Dim dtHeSo As DataTable = GetDataTable(sqlHeSo, False)
                Dim dtPhuCap As DataTable = GetDataTable(sqlPhuCap, False)

                ' If there is no coefficient row, a message is shown and DAYS is reset to 0.
                If dtHeSo.Rows.Count > 0 Then
                    ' When a PHUCAP row exists it is added to LUONG before multiplying. Otherwise
                    ' LUONG is used alone.
                    If dtPhuCap.Rows.Count > 0 Then
                        ' Example: LUONG 1000000, PHUCAP 200000, HESO 2, PHEPNAMCON 3, TYLE 0.5
                        ' gives 1200000*2*3*0.5/26 = 138461.538..., which is rounded to 4 decimals
                        ' as 138461.5385.
                        C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = Math.Round((dtLuong.Rows(0)("LUONG") + dtPhuCap.Rows(0)("PHUCAP")) * dtHeSo.Rows(0)("HESO") * CDbl(C1NSNghiPhep.Editor.Text) * C1NSNghiPhep(C1NSNghiPhep.Row, "TYLE") / 26, 4)
                    Else
                        C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = Math.Round(dtLuong.Rows(0)("LUONG") * dtHeSo.Rows(0)("HESO") * CDbl(C1NSNghiPhep.Editor.Text) * C1NSNghiPhep(C1NSNghiPhep.Row, "TYLE") / 26, 4)
                    End If
                Else
                    frmMain.WriteMessage("Không tìm thấy dữ liệu lương!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = 0
                End If

            ' Mirrors the PHEPNAMCON case with the roles swapped: TYLE comes from the editor and
            ' PHEPNAMCON from the grid row.
            Case "TYLE"
                If C1NSNghiPhep.Editor.Text = "" Then
                    frmMain.WriteMessage("Vui lòng nhập tỷ lệ!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = 0
                    Exit Sub
                End If

                If Not IsNumeric(C1NSNghiPhep.Editor.Text) OrElse CDbl(C1NSNghiPhep.Editor.Text) <= 0 Then
                    frmMain.WriteMessage("Tỷ lệ phải lớn hơn 0!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = 0
                    Exit Sub
                End If

                ' PHEPNAMCON must already be committed in the row, or DAYS is reset to 0.
                If IsDBNull(C1NSNghiPhep(C1NSNghiPhep.Row, "PHEPNAMCON")) Then
                    frmMain.WriteMessage("Vui lòng nhập phép năm còn!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = 0
                    Exit Sub
                End If

                If CDbl(C1NSNghiPhep(C1NSNghiPhep.Row, "PHEPNAMCON")) <= 0 Then
                    frmMain.WriteMessage("Phép năm còn phải lớn hơn 0!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = 0
                    Exit Sub
                End If

                ' He so cua nhan vien
                Dim sqlHeSo As String = "SELECT HESO FROM NS_QUATRINHLUONG WHERE ID_USERS_DT = " & C1NSNghiPhep(C1NSNghiPhep.Row, "ID_USERS_DT") & " AND ID_DT = {ID_DT}"
                sqlHeSo = Replace(sqlHeSo, "{ID_DT}", "'" & CStr(m_ID_DT) & "'")
                ' Luong co ban
                Dim sqlLuong As String = "SELECT LUONG FROM NS_LUONGCOBAN"
                ' Phu cap
                Dim sqlPhuCap As String = Replace("SELECT PHUCAP FROM NS_PHUCAP WHERE ID_DT = {ID_DT}", "{ID_DT}", "'" & CStr(m_ID_DT) & "'")

                Dim dtLuong As DataTable = GetDataTable(sqlLuong, False)
                Dim dtHeSo As DataTable = GetDataTable(sqlHeSo, False)
                Dim dtPhuCap As DataTable = GetDataTable(sqlPhuCap, False)

                ' A missing HESO row for this ID_USERS_DT and m_ID_DT stops the calculation, shows
                ' the message below and sets DAYS to 0.
                If dtHeSo.Rows.Count > 0 Then
                    If dtPhuCap.Rows.Count > 0 Then
                        ' This is the same formula as the PHEPNAMCON case, so both edit paths give
                        ' the same DAYS for the same pair of values.
                        C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = Math.Round((dtLuong.Rows(0)("LUONG") + dtPhuCap.Rows(0)("PHUCAP")) * dtHeSo.Rows(0)("HESO") * C1NSNghiPhep(C1NSNghiPhep.Row, "PHEPNAMCON") * CDbl(C1NSNghiPhep.Editor.Text) / 26, 4)
                    Else
                        C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = Math.Round(dtLuong.Rows(0)("LUONG") * dtHeSo.Rows(0)("HESO") * C1NSNghiPhep(C1NSNghiPhep.Row, "PHEPNAMCON") * CDbl(C1NSNghiPhep.Editor.Text) / 26, 4)
                    End If
                Else
                    frmMain.WriteMessage("Không tìm thấy dữ liệu lương!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    C1NSNghiPhep(C1NSNghiPhep.Row, "DAYS") = 0
                End If

        End Select
    End Sub

#End Region

End Class
