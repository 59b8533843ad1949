' Part of the QuaTrinhLuongForm class that reshapes coefficient rows into a fixed five-column
' table, counts the rows and columns of possibly missing tables, and checks grid edits. When the
' code column of _GridMain is edited, the typed text is looked up in dtHeSoLuong through
' bit1HeSoLuong.SelectList, and the edit is rejected if no row matches.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.LogManager
Imports System.Windows.Forms


Partial Public Class QuaTrinhLuongForm
    Inherits FormBase16
#Region "Fields"
    ''' <summary>
    ''' Lookup table passed to SelectList when checking the MaHeSoLuong column.
    ''' </summary>
    Private dtHeSoLuong As DataTable
#End Region
#Region "Overrides Functions"
    ''' <summary>
    ''' Returns Nothing for a null or empty table; otherwise it copies each source row into a new
    ''' table with columns STT, MaHSL, TenHSL, an unnamed column and Chon.
    ''' </summary>
    Private Function CapNhatHeSo(ByVal dt As DataTable) As DataTable
        Dim dtExp As DataTable
        If (dt Is Nothing) Then
            Return Nothing
        End If
        If (dt.Rows.Count > 0) Then
            dtExp = New DataTable("dtExp")
            Dim colSTT As DataColumn = New DataColumn("STT", GetType(Integer))
            colSTT.Caption = ""
            Dim colMa As DataColumn = New DataColumn("MaHSL", GetType(String))
            colMa.Caption = ""
            Dim colTen As DataColumn = New DataColumn("TenHSL", GetType(String))
            colTen.Caption = ""
            Dim newCol As DataColumn = New DataColumn("", GetType(Boolean))
            newCol.Caption = ""
            Dim colChon As DataColumn = New DataColumn("Chon", GetType(Boolean))
            colChon.Caption = ""
            dtExp.Columns.AddRange(New DataColumn() {
               colSTT,
               colMa,
               colTen,
               newCol,
               colChon
              })
            For Each r As DataRow In dt.Rows
                Dim newRow As DataRow = dtExp.NewRow()
                newRow("STT") = IIf(Not IsDBNull(r("STT")), r("STT"), DBNull.Value)
                ' An empty MaHSL or TenHSL string is stored as DBNull, so a blank code ends up
                ' null just like a missing one.
                newRow("MaHSL") = IIf(Not IsDBNull(r("MaHSL")) AndAlso r("MaHSL") <> "", r("MaHSL"), DBNull.Value)
                newRow("TenHSL") = IIf(Not IsDBNull(r("TenHSL")) AndAlso r("TenHSL") <> "", r("TenHSL"), DBNull.Value)
                ' A zero or DBNull value becomes DBNull; Chon is filled from the same unnamed
                ' source column.
                newRow("") = IIf(Not IsDBNull(r("")) AndAlso r("") <> 0, r(""), DBNull.Value)
                newRow("Chon") = IIf(Not IsDBNull(r("")) AndAlso r("") <> 0, r(""), DBNull.Value)
                dtExp.Rows.Add(newRow)
            Next
            Return dtExp
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Treats a missing table as having zero columns, so callers need no null check.
    ''' </summary>
    Private Function CountColumn(ByVal dt As DataTable) As Integer
        If (dt Is Nothing) Then
            Return 0
        Else
            Return dt.Columns.Count
        End If
    End Function
    ''' <summary>
    ''' Treats a missing table as having zero rows.
    ''' </summary>
    Private Function CountRow(ByVal dt As DataTable) As Integer
        If Not (dt Is Nothing) Then
            Return dt.Rows.Count
        End If
        Return 0
    End Function
 
    Private Sub btnSave_Click(sender As Object, e As System.EventArgs)

    End Sub
    Private Sub c1Flex_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles _GridMain.ValidateEdit
        ' Not binds tighter than And, and And tighter than Or, so this exits when the grid is
        ' read-only or the form is in neither the new nor the update state.
        If Me._GridMain.ReadOnly Or Not (Me.FormStatus = EActionState.actionStateNew) And Not (Me.FormStatus = EActionState.actionStateUpdate) Then
            Exit Sub
        End If
        If (Me._GridMain.Row < 0) Then
            Exit Sub
        End If
        Dim ma As String = _GridMain.Cols(e.Col).Name.Trim()
        Try
            ' Only the MaHeSoLuong column is checked, and the name match is case-sensitive.
            If String.Compare(ma, "MaHeSoLuong", False) = 0 Then

                Dim fbase = New bit1HeSoLuong()
                ' A returned row means the typed code exists in dtHeSoLuong, so the edit is
                ' accepted.
                Dim r As DataRow = fbase.SelectList(Me, sender, dtHeSoLuong, "MaHeSoLuong", "MaHeSoLuong", _GridMain.Editor.Text, False)
                If (r IsNot Nothing) Then
                    Exit Sub
                End If
                e.Cancel = True
            End If
        Catch ex As Exception
            ' On an exception the error is shown and logged, and the edit is not cancelled.
            NotifyHelper.Show(NotifyHelper.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Logger.WriteLog(MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
#End Region
End Class
