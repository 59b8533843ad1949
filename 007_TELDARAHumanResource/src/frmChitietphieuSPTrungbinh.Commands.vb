' Saves a production record with its two detail grids, and checks lookup codes typed into the
' product grid. Saving first commits pending grid edits, reads the header from the form and
' validates it. It then inserts or updates the header before any detail row, because new detail
' rows copy the header's sMa2PS. Product-grid rows are written from the table's changes only,
' while every row of the other grid is rewritten with an output share derived from both table
' totals. Cancel, and save on success or failure, return the form to state 0.
#Region "Imports"
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary

Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports System.Data.SqlClient
Imports TELDARA.Report.Common
Imports TELDARA.ExcelHelper
#End Region

Partial Public Class frmChitietphieuSPTrungbinh
    Inherits TELDARA.CoreLib.FormBase16

#Region "Khai bao bien"

    ''' <summary>
    ''' Header record; it is saved before the details so that its sMa2PS can be copied onto new
    ''' detail rows.
    ''' </summary>
    Private sping_tk As bit2PSSanXuat_Class
    ''' <summary>
    ''' Writer for rows of dtctnangsuatthang, reloaded for each row through LoadFromRow.
    ''' </summary>
    Private sping_tkct As bit2PSSanXuat2DT_Class
    ''' <summary>
    ''' Writer for rows of dtLine, reloaded for each changed row in the same way.
    ''' </summary>
    Private cbRowPartID As bit2PSSanXuat2SP_Class
    Private cbMaCongDoan As bit1CongDoan
    Private MangsanxuatDTclass As NguonLucClass
    ''' <summary>
    ''' dtLine backs grdSP and dtctnangsuatthang backs grdDT; their totals drive the SanLuong split.
    ''' </summary>
    Dim dtLine As DataTable
    Dim dtctnangsuatthang As DataTable
    Dim dtMa2 As DataTable
#End Region

#Region "Frm - Load - Init"
#End Region

#Region "Mau tin"
#End Region

#Region "Tim kiem"
    Private Sub CmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim tongSP, tongDT As Double
        Dim dtChanges As DataTable
        Dim i, j As Integer

        ' Pending cell edits must be pushed into the tables, or the totals and GetChanges below
        ' would miss the last typed value.
        grdDT.FinishEditing()
        grdDT.BindingContext(dtctnangsuatthang).EndCurrentEdit()
        grdSP.FinishEditing()
        grdSP.BindingContext(dtLine).EndCurrentEdit()
        tongSP = 0
        tongDT = 0
        dtChanges = Nothing
        Try
            WaitingStart()
            ChitietphieuSP_Get()

            If Not ValidForm() Then
                WaitingEnd(False)
                Return
            End If
            ' State 21 creates the header; any other state updates it.
            If GetFormState() = 21 Then
                sping_tk.Insert()
            Else
                sping_tk.Update()
            End If

            ' Nz turns a null total into 0, so an empty table yields 0 rather than failing CDbl.
            tongDT = CDbl(Nz(dtctnangsuatthang.Compute("", ""), 0))
            tongSP = CDbl(Nz(dtLine.Compute("", ""), 0))

            ' GetChanges returns Nothing when no product row changed, so that loop is skipped.
            dtChanges = dtLine.GetChanges()
            If dtChanges IsNot Nothing Then
                For i = 0 To dtChanges.Rows.Count - 1
                    ' Rows are routed by a column value: zero loads the row and then updates or
                    ' inserts it, and any other value is passed as the integer key to Delete. A
                    ' new row is inserted only when Ma2 is filled.
                    If Nz(dtChanges.Rows(i)(""), 0) = 0 Then
                        cbRowPartID.LoadFromRow(dtChanges.Rows(i))
                        If Nz(dtChanges.Rows(i)(""), 0) > 0 Then
                            cbRowPartID.Update()
                        ElseIf dtChanges.Rows(i)("Ma2").ToString <> "" Then
                            cbRowPartID.sMa2PS = sping_tk.sMa2PS
                            cbRowPartID.Insert()
                        End If
                    Else
                        cbRowPartID.Delete(CInt(Nz(dtChanges.Rows(i)(""), 0)))
                    End If
                Next
            End If

            ' Unlike the product loop, this walks every row, so the SanLuong share is recomputed
            ' even for unchanged rows.
            For j = 0 To dtctnangsuatthang.Rows.Count - 1
                If Nz(dtctnangsuatthang.Rows(j)(""), 0) = 0 Then
                    sping_tkct.LoadFromRow(dtctnangsuatthang.Rows(j))
                    If Nz(dtctnangsuatthang.Rows(j)(""), 0) > 0 Then
                        If tongDT > 0 Then
                            ' The share is the row's value scaled by tongSP over tongDT and
                            ' rounded; for example, 30 with totals 200 and 120 gives 50. A zero
                            ' tongDT gives 0 instead of dividing.
                            sping_tkct.SanLuong = Math.Round(dtctnangsuatthang.Rows(j)("") * tongSP / tongDT, 0)
                        Else
                            sping_tkct.SanLuong = 0
                        End If
                        sping_tkct.Update()
                    ElseIf dtctnangsuatthang.Rows(j)("").ToString <> "" Then
                        If tongDT > 0 Then
                            sping_tkct.SanLuong = Math.Round(dtctnangsuatthang.Rows(j)("") * tongSP / tongDT, 0)
                        Else
                            sping_tkct.SanLuong = 0
                        End If
                        sping_tkct.sMa2PS = sping_tk.sMa2PS
                        sping_tkct.Insert()
                    End If
                Else
                    sping_tkct.Delete(CInt(Nz(dtctnangsuatthang.Rows(j)(""), 0)))
                End If
            Next

            ShowMessage("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            SetFormState(0)
            EnableControls(GetFormState())
            ShowWaiting(False)
        Catch ex As Exception
            WaitingEnd(False)
            ShowMessage("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            SetFormState(0)
            EnableControls(GetFormState())
            WriteExLog(ex.ToString, "", "")
        End Try
    End Sub

    Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        SetFormState(0)
        EnableControls(GetFormState())
    End Sub

    Private Sub CmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Refresh closes the form rather than reloading it.
        CloseForm()
    End Sub
#End Region

#Region "Form events"

#End Region

#Region "Grid events"
#End Region

#Region "Other events"
    Private Sub Picture2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Picture3_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Empty editor text is accepted as is; otherwise the typed code must match a lookup row, and a
    ''' miss sets Cancel so the edit is rejected.
    ''' </summary>
    Private Sub GrdSP_ValidateEdit(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        Dim colName As String
        colName = CStr(eventSender.Cols(eventArgs.Col).Name.Trim)

        Select Case colName
            Case "Ma2"
                If Me.grdSP.Editor.Text = "" Then Exit Sub
                ' A Nothing result from SelectList is treated as no valid Ma2 match.
                Dim drMa2 As DataRow = MangsanxuatDTclass.SelectList(Me, eventSender, dtMa2, "Ma2_Sanxuat_DT_KTCL_Get", "Ma2.Get_List", "Ma2", Me.grdSP.Editor.Text, "", "")
                If drMa2 Is Nothing Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            Case "MaCongDoan"
                If Me.grdSP.Editor.Text = "" Then Exit Sub
                Dim drCongDoan As DataRow = cbMaCongDoan.SelectList(Me, eventSender, dtCongdoan, "status_sothutu_CongDoan_Get", "MaCongDoan", Me.grdSP.Editor.Text, False)
                If drCongDoan Is Nothing Then
                    eventArgs.Cancel = True
                End If
        End Select
    End Sub
#End Region

End Class
