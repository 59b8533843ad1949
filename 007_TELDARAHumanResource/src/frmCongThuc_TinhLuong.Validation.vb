' Holds the validation, loading and duplicate-check logic for a formula form with a master grid
' (grdCommon) and a detail grid (grdDetail). On load, master rows come from p_obj_Main, and the
' selected row's ID picks which detail rows p_obj_Sub loads into dt_LoadDetails. Save_Validate
' later reads that same table and the form's input controls. Per-row rules are delegated to
' p_obj_Sub.IsValidTrans.
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports C1.C1Excel
Imports TELDARA.ExcelHelper
Imports C1.Win.C1Report
Imports System.Drawing.Printing
Imports TELDARA.LogManager
Imports TELDARA.Report.Common
Partial Public Class frmCongThuc_TinhLuong
    Inherits FormBase16
#Region "Private Variables"
    Private lngFunctionKey As Integer
    Private blnLoadCombo As Boolean
    Private p_obj_Main As clsHRM_CongThuc_TinhLuong_Main
    Private p_obj_Sub As clsHRM_CongThuc_TinhLuong_Sub
    Private dt_MOI_THEOT_NGAY As DataTable
    ''' <summary>
    ''' Bound to grdDetail, so Save_Validate sees the grid's edits by reading this table directly.
    ''' </summary>
    Private dt_LoadDetails As DataTable
    ''' <summary>
    ''' Used as Save_Validate's loop counter. It keeps its last value after the loop: the failing
    ''' row's index, or the row count when every row passes.
    ''' </summary>
    Private lngRowCurrent As Integer
#End Region

#Region "Fuctions"

    ''' <summary>
    ''' Counts every failed check in i and remembers the first offending control in objControl. It
    ''' returns True only when i stays 0. NGAY_AP_DUNG is written whenever the date is set, even if
    ''' other checks fail.
    ''' </summary>
    Private Function Save_Validate() As Boolean
        Dim bRes As Boolean
        Dim i As Integer
        Dim strMessage As String
        Dim objControl As Object
        Dim strTenLoi As String
        i = 0
        strMessage = ""
        objControl = Nothing
        strTenLoi = ""
        If txt_TenCT.Text = "" Then
            i += 1
            ErrorProvider1.SetError(txt_TenCT, "")
            If objControl Is Nothing Then objControl = txt_TenCT
            strMessage = strMessage & ""
        ElseIf p_obj_Main.Exist_TENCT(txt_TenCT.Text, p_obj_Main.ID_CT) Then
            ' The name clash is flagged only when lngFunctionKey is 21. When it is 31, it is
            ' flagged only if TEN_CT still equals the typed text.
            If lngFunctionKey = 21 Then
                i += 1
                SetErrorProvider(txt_TenCT, ErrorProvider1, "", ErrorIconAlignment.MiddleLeft)
                strMessage = strMessage & ""
                If objControl Is Nothing Then objControl = txt_TenCT
            ElseIf lngFunctionKey = 31 Then
                If p_obj_Main.TEN_CT = txt_TenCT.Text Then
                    i += 1
                    SetErrorProvider(txt_TenCT, ErrorProvider1, "", ErrorIconAlignment.MiddleLeft)
                    strMessage = strMessage & ""
                    If objControl Is Nothing Then objControl = txt_TenCT
                End If
            End If
        End If
        If dtpNgay.ValueIsDbNull Then
            i += 1
            ErrorProvider1.SetError(dtpNgay, "")
            If objControl Is Nothing Then objControl = dtpNgay
        Else
            p_obj_Main.NGAY_AP_DUNG = CDate(dtpNgay.Value)
        End If
        For lngRowCurrent = 0 To dt_LoadDetails.Rows.Count - 1
            ' Only rows whose added integer column holds 0 are passed to IsValidTrans.
            If dt_LoadDetails.Rows(lngRowCurrent)("") = 0 Then
                ' A result below 1 counts as a failure. The loop stops at the first failing row,
                ' so at most one row error is reported.
                If p_obj_Sub.IsValidTrans(dt_LoadDetails.Rows(lngRowCurrent), dt_LoadDetails, strTenLoi) < 1 Then
                    i += 1
                    ErrorProvider1.SetError(grdDetail, "")
                    ' The reported row number adds the grid's fixed rows to the table index. For
                    ' example, table index 2 with one fixed row is shown as 3.
                    strMessage = strMessage & "" & (lngRowCurrent + grdDetail.Rows.Fixed) & "" & strTenLoi
                    Exit For
                End If
            End If
        Next
        If i > 0 Then
            If strMessage <> "" Then
                MessageBoxEx.Show("" & strMessage, MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            If Not objControl Is Nothing Then
                ' Invokes a method by name on the first failing control, not on the last one.
                CallByName(objControl, "", CallType.Method)
            End If
            bRes = False
        Else
            bRes = True
        End If
        Return bRes
    End Function

    Public Sub Load_CongThuc_CT(ByVal ID_CT_MAIN As Integer) 'Load du lieu luoi tu bang Sub
        Dim dcColumn As DataColumn
        dt_LoadDetails = p_obj_Sub.LoadData(ID_CT_MAIN)
        ' The integer column is added only when it is missing, with default 0, so rows created
        ' afterwards start at 0 and are checked in Save_Validate.
        If Not dt_LoadDetails.Columns.Contains("") Then
            dcColumn = New DataColumn("", GetType(Integer))
            dcColumn.DefaultValue = 0
            dt_LoadDetails.Columns.Add(dcColumn)
        End If
        grdDetail.DataSource = dt_LoadDetails
        grdDetail.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
    End Sub

    ''' <summary>
    ''' Compares row iRow's STT against every other data row, walking from the bottom up. It returns
    ''' at the first match.
    ''' </summary>
    Public Function CheckDuplicate(ByVal iRow As Integer, Optional ByVal EditorCol As Integer = -1, Optional ByVal EditorValue As Object = Nothing) As String
        Dim i As Integer, j As Integer
        CheckDuplicate = ""
        ' DBNull cells are replaced before comparing, so the equality test never meets DBNull.
        If IsDBNull(grdDetail(iRow, "STT")) Then
            grdDetail(iRow, "STT") = ""
        End If
        i = grdDetail.Rows.Fixed
        For j = grdDetail.Rows.Count - 1 To i Step -1
            If j <> iRow Then
                If IsDBNull(grdDetail(j, "STT")) Then
                    grdDetail(j, "STT") = ""
                End If
                ' When EditorCol is the STT column, EditorValue (the value still being edited) is
                ' compared instead of the cell's stored value.
                If grdDetail(j, "STT") = IIf(EditorCol <> grdDetail.Cols("STT").Index, grdDetail(iRow, "STT"), EditorValue) Then
                    CheckDuplicate = CheckDuplicate & ""
                    Exit Function
                End If
            End If
        Next j
    End Function

    Private Sub CenterForm(ByVal frm As Form)
        frm.StartPosition = FormStartPosition.CenterScreen
        clsFunction.RestoreToDefault(frm, Me)
    End Sub
#End Region

#Region "Fuctions"
    Public Function kiem_tra_CT(ByVal str As String) As Boolean
        Dim strTemp As String
        'strTemp LA CHU CAI CUOI CUNG
        strTemp = ""
        ' Without this guard an empty or all-space string would reach Substring with -1 and throw.
        If Trim(str) = "" Then
            kiem_tra_CT = False
            Exit Function
        End If
        ' Takes the last character of the trimmed string.
        strTemp = Trim(str).Substring(Trim(str).Length - 1)
        Select Case strTemp
            Case "+", "T", "-", "", "", ""
                kiem_tra_CT = True
            Case Else
                kiem_tra_CT = False
        End Select
    End Function
#End Region

#Region "Even controls"

    Private Sub frmCongCT_Ngay_HRM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm(Me, Me, btnThem, btnSua, btnXoa, btnLuu, Nothing, Nothing, Nothing, Nothing, Nothing)
        grdCommon.InitGrid()
        grdDetail.InitGrid()
        dt_MOI_THEOT_NGAY = p_obj_Main.LoadTable_Date(0)
        grdCommon.DataSource = dt_MOI_THEOT_NGAY
        ' Detects a master grid with no data rows. For example, Count 1 with Fixed 1 gives 0 < 1,
        ' so details are loaded for ID 0.
        If grdCommon.Rows.Count - 1 < grdCommon.Rows.Fixed Then
            Load_CongThuc_CT(0)
        Else
            grdCommon.Select(grdCommon.Row, grdCommon.Cols.Fixed + 1)
            ' p_obj_Main must be filled from the selected row before ShowData and before its ID_CT
            ' is used to load details.
            p_obj_Main.GetDataFromGrid(grdCommon.Row, grdCommon)
            ShowData()
            Load_CongThuc_CT(p_obj_Main.ID_CT)
        End If
        pnlInput.Enabled = False
        ' blnLoadCombo is held False while controls are set up, and set True only once loading
        ' finishes.
        blnLoadCombo = False
        lngFunctionKey = 0
        SetFunctionKey(lngFunctionKey)
        grdCommon.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        dtpNgay.Value = Now
        blnLoadCombo = True
    End Sub
#End Region

End Class
