' Moves data between the grdQuaTrinh grid, its backing m_DataTable and the HRM_QTrThangCap record,
' and switches the form between browsing and editing. ToggleButton sets the mode, then opens or
' locks the grid and swaps which buttons are enabled. LoadBind copies the grid's current row into
' the record, and AfterCheck checks every live table row before saving. The Shown handler enables
' the buttons and calls LoadDonVi with m_Loaded cleared, and sets the flag only once loading ends.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.ExcelHelper
Imports TELDARA.Report.Common
Partial Public Class QuaTrinhThangGiamCapForm
    Inherits FormBase16
#Region "Field"
    Private m_Loaded As Boolean
    ''' <summary>
    ''' Backing table checked by AfterCheck; rows may carry a Deleted state until changes are
    ''' accepted.
    ''' </summary>
    Private m_DataTable As DataTable

#End Region

#Region "Method"
    ''' <summary>
    ''' Always reads the grid's current row (grdQuaTrinh.Row), not iIndex. A property is overwritten
    ''' only when its cell holds a usable value, so otherwise it keeps whatever it held before.
    ''' </summary>
    Private Sub LoadBind(iIndex As Integer, iID As Integer)
        With HRM_QTrThangCap
            .ID_DoiTuong = iID
            ' Dates and numbers are converted only for non-null, non-blank cells; CDate and CDbl
            ' throw on text that does not convert.
            If Not IsDBNull(grdQuaTrinh(grdQuaTrinh.Row, "")) AndAlso Trim(CStr(grdQuaTrinh(grdQuaTrinh.Row, ""))) <> "" Then
                .NgayHieuLuc = CDate(grdQuaTrinh(grdQuaTrinh.Row, ""))
            End If
            If Not IsDBNull(grdQuaTrinh(grdQuaTrinh.Row, "")) AndAlso Trim(CStr(grdQuaTrinh(grdQuaTrinh.Row, ""))) <> "" Then
                .NgayHieuLuc = CDate(grdQuaTrinh(grdQuaTrinh.Row, ""))
            End If
            If Not IsDBNull(grdQuaTrinh(grdQuaTrinh.Row, "")) AndAlso Trim(CStr(grdQuaTrinh(grdQuaTrinh.Row, ""))) <> "" Then
                .HeSoLuong = CDbl(grdQuaTrinh(grdQuaTrinh.Row, ""))
            End If
            If Not IsDBNull(grdQuaTrinh(grdQuaTrinh.Row, "")) AndAlso Trim(CStr(grdQuaTrinh(grdQuaTrinh.Row, ""))) <> "" Then
                .HeSoLuong = CDbl(grdQuaTrinh(grdQuaTrinh.Row, ""))
            End If
            ' For text fields only DBNull is skipped; any other value is stored trimmed, and blank
            ' text is stored as blank.
            If Not IsDBNull(grdQuaTrinh(grdQuaTrinh.Row, "")) Then
                .SoQuyetDinh = CStr(IIf(Trim(CStr(grdQuaTrinh(grdQuaTrinh.Row, ""))) <> "", Trim(CStr(grdQuaTrinh(grdQuaTrinh.Row, ""))), ""))
            End If
            If Not IsDBNull(grdQuaTrinh(grdQuaTrinh.Row, "")) Then
                .NoiDung = CStr(IIf(Trim(CStr(grdQuaTrinh(grdQuaTrinh.Row, ""))) <> "", Trim(CStr(grdQuaTrinh(grdQuaTrinh.Row, ""))), ""))
            End If
            If Not IsDBNull(grdQuaTrinh(grdQuaTrinh.Row, "")) Then
                .GhiChu = CStr(IIf(Trim(CStr(grdQuaTrinh(grdQuaTrinh.Row, ""))) <> "", Trim(CStr(grdQuaTrinh(grdQuaTrinh.Row, ""))), ""))
            End If
        End With
    End Sub
    Private Sub ToggleButton(iMode As Integer)
        SetMode(iMode)
        ' Both edit modes open the grid for editing and adding. The cursor goes two columns past
        ' the fixed columns on the current row.
        If Mode = eFunction.eThangChuc_InsertNew Or Mode = eFunction.eThangChuc_UpdateNew Then
            btnAddNew.Enabled = False
            btnEdit.Enabled = False
            btnDelete.Enabled = False
            grdQuaTrinh.AllowEditing = True
            grdQuaTrinh.AllowAddNew = True
            grdQuaTrinh.Focus()
            grdQuaTrinh.Select(grdQuaTrinh.Row, grdQuaTrinh.Cols.Fixed + 2)
            SetEnabled(False, btnPrint, cmdExport, btnSearch, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetEnabled(True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            btnAddNew.Enabled = True
            btnEdit.Enabled = True
            btnDelete.Enabled = True
            grdQuaTrinh.AllowEditing = False
            grdQuaTrinh.AllowAddNew = False
            btnClose.Select()
            SetEnabled(True, btnPrint, cmdExport, btnSearch, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetEnabled(False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub
    Private Function CountRows() As Integer
        Dim iCount As Integer = 0
        ' Starts at row 1, so row 0 is never counted; with Rows.Count = 5, rows 1 to 4 are
        ' examined.
        For iRow As Integer = 1 To grdQuaTrinh.Rows.Count - 1
            ' A row counts only if both cells are non-null and at least one trims to non-blank
            ' text.
            If Not IsDBNull(grdQuaTrinh(iRow, "")) AndAlso Not IsDBNull(grdQuaTrinh(iRow, "")) Then
                If Trim(CStr(grdQuaTrinh(iRow, ""))) <> "" Or Trim(CStr(grdQuaTrinh(iRow, ""))) <> "" Then
                    iCount += 1
                End If
            End If
        Next
        Return iCount
    End Function
    Private Function AfterCheck() As Boolean
        Dim arrMsg As ArrayList = New ArrayList
        Dim iDeleted As Short = 0
        Dim sMsg As String
        ' Deleted rows are counted as the loop passes them. The row numbers in the messages
        ' depend on the deleted rows that come before each row.
        For z As Integer = 0 To m_DataTable.Rows.Count - 1
            ' A Deleted DataRow throws when its fields are read, so the state is tested before any
            ' column access.
            If m_DataTable.Rows(z).RowState <> DataRowState.Deleted Then
                sMsg = ""
                If Not IsDBNull(m_DataTable.Rows(z)("")) Then
                    bit2QTrHDLD.Init(m_ID_DT)
                End If
                ' Flags a row whose two cells are both present and equal after trimming.
                If Not IsDBNull(m_DataTable.Rows(z)("")) AndAlso Not IsDBNull(m_DataTable.Rows(z)("")) AndAlso Trim(CStr(m_DataTable.Rows(z)(""))) = Trim(CStr(m_DataTable.Rows(z)(""))) Then
                    ' The reported number is the 1-based position minus the deleted rows before
                    ' it. For example, z = 4 with 2 deleted rows before it gives 3.
                    sMsg = "" & CStr(z + 1 - iDeleted) & ""
                    arrMsg.Add(sMsg)
                End If
                ' A null cell in this column also flags the row, using the same row number.
                If IsDBNull(m_DataTable.Rows(z)("")) Then
                    sMsg = "" & CStr(z + 1 - iDeleted) & ""
                    arrMsg.Add(sMsg)
                End If
            Else
                iDeleted += 1
            End If
        Next
        ' All flagged rows go into one message, and False stops the caller from going on.
        If arrMsg.Count > 0 Then
            Dim n As Integer = 0
            Dim sText As String = ""
            For n = 0 To arrMsg.Count - 1
                sText = sText & "" & arrMsg(n).ToString()
            Next
            Msg("" & sText, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Form Event"
    Private Sub QuaTrinhThangGiamCapForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        InitButtons(Me, btnPrint, cmdExport, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        m_Loaded = False
        btnDelete.Invalidate()
        grdQuaTrinh.Refresh()
        LoadDonVi()
        m_Loaded = True
    End Sub

#End Region

End Class
