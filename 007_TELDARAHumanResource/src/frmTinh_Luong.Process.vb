' Adds the salary run and the payslip report to the payroll form. The department grid's Select
' column decides whether anything is chosen, and it also supplies the department codes passed to
' the report. A stored procedure call sends a formula code, a start date and a month, together
' with the current user's ID and unit. The formula combo box keeps its chosen value in _intRowID.
Imports TELDARA.Controls.Grid
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.ExcelHelper
Imports System.Data.SqlClient
Imports TELDARA.Controls

Partial Public Class frmTinh_Luong
    Inherits TELDARA.CoreLib.FormBase16

#Region "Private variables"
    ''' <summary>
    ''' Holds the value of the chosen cmbCong_thuc item; it is only overwritten when the combo has a
    ''' selection.
    ''' </summary>
    Private _intRowID As Integer
#End Region

#Region "Private methods"

    ''' <summary>
    ''' Counts the C1Bo_Phan rows whose Select is True, so an empty grid or no ticked rows gives
    ''' False.
    ''' </summary>
    Private Function Check_Rule() As Boolean
        Dim i As Integer
        Dim iCount As Integer

        iCount = 0
        For i = 0 To C1Bo_Phan.Rows.Count - 1
            If C1Bo_Phan.Rows(i)("Select") = True Then
                iCount = iCount + 1
            End If
        Next

        If iCount <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs pr_Emp_Salary_RunProcess on the shared connection, sending each argument as NVarChar
    ''' sized to its own text length; month 7 goes as "7" with size 1.
    ''' </summary>
    Private Sub pProcess(ByVal _strMaCongThuc As String, ByVal _sFromDate As String, ByVal _iMonth As Integer)
        Dim sCommand As SqlCommand

        Dim pMaCongThuc As SqlParameter
        Dim pFromDate As SqlParameter
        Dim pThang As SqlParameter
        Dim pUserID As SqlParameter
        Dim pMaDonVi As SqlParameter

        sCommand = CType(gc_CNNDatabaseName.CreateCommand(), SqlCommand)
        sCommand.CommandText = "[pr_Emp_Salary_RunProcess]"
        sCommand.CommandType = CommandType.StoredProcedure

        pMaCongThuc = New SqlParameter("@MaCongThuc", SqlDbType.NVarChar)
        pMaCongThuc.Size = Len(_strMaCongThuc)
        pMaCongThuc.Value = _strMaCongThuc
        sCommand.Parameters.Add(pMaCongThuc)

        pFromDate = New SqlParameter("@TuNgay", SqlDbType.NVarChar)
        pFromDate.Size = Len(_sFromDate)
        pFromDate.Value = _sFromDate
        sCommand.Parameters.Add(pFromDate)

        pThang = New SqlParameter("@Thang", SqlDbType.NVarChar)
        pThang.Size = Len(_iMonth.ToString())
        pThang.Value = CStr(_iMonth)
        sCommand.Parameters.Add(pThang)

        pUserID = New SqlParameter("@UserID", SqlDbType.NVarChar)
        pUserID.Size = Len(gc_CurrentUser.UserID.ToString())
        pUserID.Value = CStr(gc_CurrentUser.UserID)
        sCommand.Parameters.Add(pUserID)

        pMaDonVi = New SqlParameter("@MaDonVi", SqlDbType.NVarChar)
        pMaDonVi.Size = Len(gc_CurrentUser.MaDonVi.ToString())
        pMaDonVi.Value = CStr(gc_CurrentUser.MaDonVi)
        sCommand.Parameters.Add(pMaDonVi)

        ' An execution error is caught and shown as a message, so it does not reach the caller.
        Try
            sCommand.ExecuteNonQuery()

        Catch ex As Exception
            ShowMessage(rstrBaoTrinhHRErr11, MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try


    End Sub

#End Region

#Region "Event Handlers"

    Private Sub BtnHuy_Bo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub cmbCong_thuc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCong_thuc.SelectedIndexChanged
        If cmbCong_thuc.SelectedIndex <> -1 Then
            _intRowID = CInt(cmbCong_thuc.GetValue)
        End If
    End Sub

    Private Sub BtnIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnIn.Click
        Dim sMaPhongBan As String
        Dim i As Integer

        ' Seeding with "0" lets each selected code follow a comma; selecting A and B yields
        ' "0,A,B".
        sMaPhongBan = "0"

        With C1Bo_Phan
            For i = 0 To .Rows.Count - 1
                If .Rows(i)("Select") = True Then
                    ' Apostrophes are doubled because the list is placed inside the N'...' literal
                    ' of the report's data source text.
                    sMaPhongBan = sMaPhongBan & "," & .Rows(i)("MaPhongBan").ToString().Replace("'", "''")
                End If
            Next
        End With

        Me.Cursor = Cursors.WaitCursor

        ' The report form opens only when some department is ticked; the cursor is restored either
        ' way.
        If Check_Rule() Then
            LaunchChildFormSafety(New frmBaoCao1 With {.strDataSource = "pr_Report_S01_Personal_Detail N'" & sMaPhongBan & "'", .Tieude = "BANG LUONG THANG " & lblThang.Text & " NAM " & lblNam.Text, .Loai_bao_cao = "PHIEULUONG"})
        End If

        Me.Cursor = Cursors.Default
    End Sub

#End Region


End Class
