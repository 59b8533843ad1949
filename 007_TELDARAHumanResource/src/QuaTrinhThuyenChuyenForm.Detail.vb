' Copies the grid's current transfer row into HRM_QTrThuyenChuyen, switches the form between an
' editing mode and a browsing mode, and checks the rows of _vw before saving. UpdateControl always
' calls LoadData first and then picks the mode from KieuTuyenDung. IsValid walks _vw and collects
' every problem on every row that is not deleted. It then shows all of them in one message box and
' returns False if there were any. The grid, _vw and HRM_QTrThuyenChuyen are the state these
' methods share.
Imports TELDARA.HumanResource.QuaTrinhThuyenChuyen

Partial Public Class QuaTrinhThuyenChuyenForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' IsValid reads Rows from this table without a Nothing check, so it must be assigned first.
    ''' Its rows need the columns NGAY_QUYET_DINH, ID_DON_VI_CU and ID_DON_VI_MOI.
    ''' </summary>
    Private _vw As DataTable

    ''' <summary>
    ''' idx becomes ID_DT, and every other field comes from the grid's current Row. A field is
    ''' assigned only when its cell passes the checks. Otherwise the property keeps whatever it held
    ''' before, which may be a value from an earlier row.
    ''' </summary>
    Private Sub DisplayDetail(ByVal j As Integer, ByVal idx As Integer)
        With HRM_QTrThuyenChuyen
            .ID_DT = idx
            ' AndAlso stops at IsDBNull, so CStr never sees DBNull, and IsNumeric runs before
            ' CInt. A cell "12" sets ID_BP_CU to 12, while "" or "abc" leaves it unchanged.
            If Not IsDBNull(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "ID_DON_VI_CU")) AndAlso IsNumeric(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "ID_DON_VI_CU")) AndAlso Trim(CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "ID_DON_VI_CU"))) <> "" Then
                .ID_BP_CU = CInt(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "ID_DON_VI_CU"))
            End If
            If Not IsDBNull(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "ID_DON_VI_MOI")) AndAlso IsNumeric(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "ID_DON_VI_MOI")) AndAlso Trim(CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "ID_DON_VI_MOI"))) <> "" Then
                .ID_BP_MOI = CInt(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "ID_DON_VI_MOI"))
            End If
            ' IsDate guards CDate the same way, so a cell that is not a date is skipped instead of
            ' throwing.
            If Not IsDBNull(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "NGAY_QUYET_DINH")) AndAlso IsDate(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "NGAY_QUYET_DINH")) AndAlso Trim(CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "NGAY_QUYET_DINH"))) <> "" Then
                .NGAY_KQD = CDate(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "NGAY_QUYET_DINH"))
            End If
            If Not IsDBNull(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "NGAY_HIEU_LUC")) AndAlso IsDate(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "NGAY_HIEU_LUC")) AndAlso Trim(CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "NGAY_HIEU_LUC"))) <> "" Then
                .NGAY_CHUYEN = CDate(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "NGAY_HIEU_LUC"))
            End If
            ' Text columns get only the null and blank checks, and the untrimmed value is stored.
            If Not IsDBNull(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "SO_QUYET_DINH")) AndAlso Trim(CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "SO_QUYET_DINH"))) <> "" Then
                .SO_QD = CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "SO_QUYET_DINH"))
            End If
            If Not IsDBNull(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "LY_DO")) AndAlso Trim(CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "LY_DO"))) <> "" Then
                .LYDO_CHUYEN = CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "LY_DO"))
            End If
            If Not IsDBNull(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "NGUOI_KY")) AndAlso Trim(CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "NGUOI_KY"))) <> "" Then
                .NGUOI_KQD = CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "NGUOI_KY"))
            End If
            If Not IsDBNull(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "GHI_CHU")) AndAlso Trim(CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "GHI_CHU"))) <> "" Then
                .GHICHU = CStr(Me.grdQuaTrinhThuyenChuyen(Me.grdQuaTrinhThuyenChuyen.Row, "GHI_CHU"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' LoadData(e) runs before the mode is chosen, so the grid holds fresh data when editing is
    ''' switched on or off.
    ''' </summary>
    Private Sub UpdateControl(e As Integer)
        Me.LoadData(e)
        ' Values 21 and 31 open editing. Any other value gives the read-only browsing layout.
        If Me.KieuTuyenDung = 21 Or Me.KieuTuyenDung = 31 Then
            Me.btPrint.Enabled = False
            Me.btExcel.Enabled = False
            Me.btClose.Enabled = False
            Me.grdQuaTrinhThuyenChuyen.AllowEditing = True
            Me.grdQuaTrinhThuyenChuyen.AllowAddNew = True
            Me.grdQuaTrinhThuyenChuyen.Focus()
            ' Cols.Fixed + 2 places the cursor on the third non-fixed column of the current row.
            Me.grdQuaTrinhThuyenChuyen.Select(Me.grdQuaTrinhThuyenChuyen.Row, Me.grdQuaTrinhThuyenChuyen.Cols.Fixed + 2)
            ' SetVisible takes a visibility flag and then nine control slots. Here Nothing fills
            ' the slots that are not used.
            Me.SetVisible(False, Me.btAdd, Me.btEdit, Me.btDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetVisible(True, Me.btSave, Me.btCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            Me.btPrint.Enabled = True
            Me.btExcel.Enabled = True
            Me.btClose.Enabled = True
            Me.grdQuaTrinhThuyenChuyen.AllowEditing = False
            Me.grdQuaTrinhThuyenChuyen.AllowAddNew = False
            ' In browsing mode the grid is locked and focus moves to grdDinhKem.
            Me.grdDinhKem.Select()
            Me.SetVisible(True, Me.btAdd, Me.btEdit, Me.btDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetVisible(False, Me.btSave, Me.btCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when nothing is reported, which includes an empty _vw or one where every row is
    ''' deleted.
    ''' </summary>
    Private Function IsValid() As Boolean
        Dim lstLoi As New ArrayList()
        Dim soDongXoa As Short = 0
        ' Deleted rows are counted as the loop passes them so the row numbers shown in messages
        ' leave them out.
        For z As Integer = 0 To Me._vw.Rows.Count - 1
            If Me._vw.Rows(z).RowState <> DataRowState.Deleted Then
                Dim message As String = ""
                ' ToString turns DBNull into "", so this catches both a missing and a blank
                ' decision date.
                If Trim(Me._vw.Rows(z).Item("NGAY_QUYET_DINH").ToString()) = "" Then
                    ' The deleted rows above it are subtracted. With two of them, the row at
                    ' index 4 is reported as row 3.
                    message = "Dòng " & CStr(z + 1 - soDongXoa) & ": [Ngày ký quyết định] bị trống."
                    lstLoi.Add(message)
                End If
                ' This runs for every row with a non-null decision date, and m_ID_DT is the same
                ' on every call.
                If Not IsDBNull(Me._vw.Rows(z).Item("NGAY_QUYET_DINH")) Then
                    Me.bit2QTrHDLD.Load(m_ID_DT)
                End If
                ' The units are compared as trimmed strings, so 5 and "5 " count as the same unit
                ' and raise an error.
                If Not IsDBNull(Me._vw.Rows(z).Item("ID_DON_VI_CU")) AndAlso Not IsDBNull(Me._vw.Rows(z).Item("ID_DON_VI_MOI")) AndAlso Trim(CStr(Me._vw.Rows(z).Item("ID_DON_VI_CU"))) = Trim(CStr(Me._vw.Rows(z).Item("ID_DON_VI_MOI"))) Then
                    message = "Lỗi dòng " & CStr(z + 1 - soDongXoa) & ": đơn vị chuyển đến trùng với đơn vị hiện tại."
                    lstLoi.Add(message)
                End If
                ' A row missing both units gets two messages. The equality check above is skipped
                ' for it because that check needs both values.
                If IsDBNull(Me._vw.Rows(z).Item("ID_DON_VI_CU")) Then
                    message = "Dòng " & CStr(z + 1 - soDongXoa) & ": chưa chọn đơn vị hiện tại."
                    lstLoi.Add(message)
                End If
                If IsDBNull(Me._vw.Rows(z).Item("ID_DON_VI_MOI")) Then
                    message = "Dòng " & CStr(z + 1 - soDongXoa) & ": chưa chọn đơn vị chuyển đến."
                    lstLoi.Add(message)
                End If
            Else
                soDongXoa += 1
            End If
        Next
        If lstLoi.Count > 0 Then
            Dim i As Integer
            Dim ten_trung As String = ""
            For i = 0 To lstLoi.Count - 1
                ' Each message is prefixed with vbCrLf, so the list starts on the line below the
                ' heading.
                ten_trung = ten_trung & vbCrLf & lstLoi(i).ToString()
            Next
            teldara_system.HrmMsgBox("Vui lòng kiểm tra lại thông tin:" & ten_trung, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
            ' Returns False only after the message box has been shown.
            Return False
        End If
        Return True
    End Function

End Class
