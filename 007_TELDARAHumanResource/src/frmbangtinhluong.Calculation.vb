' Runs the payroll calculation and loads the salary table into the grid fgFlex_ChiTietLuong,
' filtered by the group picked in Nhom_BANGLUONG. Calculation calls are passed to SagdpZ4lEvb
' along with the form's ID_BANGLUONG and ID_CHUKY. The salary table is loaded from mEodpeWqLxY,
' kept in rGkdpPfWgow, and after that only re-filtered. The flag dTDdCsGcp1m is cleared while the
' grid is rebound, and the AnHienCot methods do nothing until it is set again.
Imports TELDARA.Controls
Imports TELDARA.Report
Imports TELDARA.Report.Common
Imports System.IO
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SplitContainer

Partial Public Class frmbangtinhluong
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' False while load_DSBangLuong rebinds the grid and True once it finishes; each AnHienCot
    ''' method only runs when it is True.
    ''' </summary>
    Private dTDdCsGcp1m As Boolean
    Private SagdpZ4lEvb As bit2NhanSuBangLuong_v1
    Private mEodpeWqLxY As bit2NhanSuBangLuong_v1
    ''' <summary>
    ''' When above zero, load_DSBangLuong keeps the current selection and m_ID_DT instead of jumping
    ''' to the first data row; it is reset to zero after each load.
    ''' </summary>
    Private XSddpYI1ypJ As Integer
    ''' <summary>
    ''' Loaded once, when Nothing or in design mode; later loads only change its
    ''' DefaultView.RowFilter.
    ''' </summary>
    Private rGkdpPfWgow As DataTable

    Private Sub djydRrsDBeL(e As String, i As Integer)
        ' Passes 0 as the third argument and uses the form's current ID_BANGLUONG and ID_CHUKY.
        SagdpZ4lEvb.Update_ChoNhanVien(e, i, 0, ID_BANGLUONG, ID_CHUKY)
    End Sub

    ''Hàm tính lương
    Sub TinhLuong(ByVal CONG_THUC As String, ByVal ID_DT As Integer, Optional ByVal i As Integer = 0)
        SagdpZ4lEvb.Update_HeThongTinh(CONG_THUC, ID_BANGLUONG, ID_CHUKY, ID_DT, CHUKY_THANG, i)
    End Sub

    ' Hàm tính các tham số hệ thống
    Sub TinhThamsoHT(ByVal CONG_THUC As String, ByVal ID_DT As Integer, Optional ByVal i As Integer = 0, Optional ByVal CN As Boolean = False)
        SagdpZ4lEvb.Update_CongThucXDTinh(CONG_THUC, ID_DT, i, ID_BANGLUONG, ID_CHUKY, CN)
    End Sub

    'Thủ tục load bảng tính lương
    Sub load_DSBangLuong()
        Dim e As String

        ' With no group selected, the grid is bound to a load with zero and empty arguments,
        ' calculation is disabled, and the method returns before any filtering.
        If Nhom_BANGLUONG.SelectedValue Is Nothing Then
            rGkdpPfWgow = mEodpeWqLxY.LoadtableQT(0, 0, "", 0)
            dTDdCsGcp1m = False
            fgFlex_ChiTietLuong.DataSource = rGkdpPfWgow
            AutoSizeColumns(fgFlex_ChiTietLuong, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
            cmd_TinhLuong.Enabled = False
            dTDdCsGcp1m = True
            Exit Sub
        End If

        If rGkdpPfWgow Is Nothing Or Me.DesignMode Then
            rGkdpPfWgow = mEodpeWqLxY.LoadtableQT(ID_BANGLUONG, ID_CHUKY, "", 0)
            ' Formats the grid only after a fresh load, not on each re-filter.
            DinhDang_Luoi(12)
        End If

        If rGkdpPfWgow.Rows.Count < 0 Then Exit Sub

        m_ID_BP = CInt(Nhom_BANGLUONG.SelectedValue(""))
        ' Nz turns a null selection into 0, so e is only empty when the selected value itself is
        ' empty.
        e = CStr(Nz(Nhom_BANGLUONG.SelectedValue(""), 0))

        'fgFlex_ChiTietLuong
        If e = "" Then
            rGkdpPfWgow.DefaultView.RowFilter = "" & m_ID_BP.ToString()
            fgFlex_ChiTietLuong.DataSource = rGkdpPfWgow.DefaultView
            AutoSizeColumns(fgFlex_ChiTietLuong, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
        Else
            ' When e is not empty, the filter also includes the current m_ID_DT.
            e = e & "" & CStr(m_ID_DT)
            rGkdpPfWgow.DefaultView.RowFilter = "" & e & ""
            fgFlex_ChiTietLuong.DataSource = rGkdpPfWgow.DefaultView
            AutoSizeColumns(fgFlex_ChiTietLuong, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
        End If

        If Kieu_Nhap = 0 Then
            KiemTra_AnHienCot()
        End If

        dTDdCsGcp1m = False
        ' Row count minus fixed rows gives the number of data rows. With none, m_ID_DT is reset
        ' and calculation is disabled.
        If fgFlex_ChiTietLuong.Rows.Count - fgFlex_ChiTietLuong.Rows.Fixed <= 0 Then
            m_ID_DT = 0
            cmd_TinhLuong.Enabled = False
        Else
            If Not XSddpYI1ypJ > 0 Then
                ' Takes m_ID_DT from grid row 1 and moves the selection to the first non-fixed
                ' cell.
                m_ID_DT = CInt(fgFlex_ChiTietLuong(1, ""))
                fgFlex_ChiTietLuong.Select(fgFlex_ChiTietLuong.Rows.Fixed, fgFlex_ChiTietLuong.Cols.Fixed)
            End If
            cmd_TinhLuong.Enabled = True
        End If
        dTDdCsGcp1m = True
        XSddpYI1ypJ = 0

        ' Ef4dRijyTwl runs only when at least one data row is showing.
        If fgFlex_ChiTietLuong.Rows.Count - fgFlex_ChiTietLuong.Rows.Fixed <= 0 Then Exit Sub
        Ef4dRijyTwl()

    End Sub

    'Hàm xử lý tách chuỗi
    Function Xu_Ly_Chuoi(ByVal Field_Str As String) As String
        Dim arrFields(150) As String, st As String
        Dim j As Integer

        st = ""
        ' Split replaces the array declared above, so its size of 150 does not limit the input.
        arrFields = Field_Str.Split(";")

        ' Stops before the last element and skips empty ones. Each kept element is added twice.
        ' For "A;;B", A is added twice here and the empty middle element is skipped.
        For j = 0 To arrFields.Length - 2
            If arrFields(j) <> "" Then
                st = st & "" & arrFields(j) & "" & arrFields(j) & ""
            End If
        Next

        ' The last element is always added twice, even if empty. An input with no ";" only takes
        ' this step.
        st = st & "" & arrFields(arrFields.Length - 1) & "" & arrFields(arrFields.Length - 1)

        Return st
    End Function

    Public Sub AnHienCot_NhapCongGio()
        Dim V_str_Path As String
        Dim my_DataSet As DataSet
        Dim i As Integer

        ' Does nothing while the grid is being rebound.
        If dTDdCsGcp1m = True Then

            V_str_Path = Application.StartupPath & ""
            my_DataSet = New DataSet

            ' If the folder or file is missing, column visibility stays as it is.
            If Directory.Exists(V_str_Path) Then
                If File.Exists(V_str_Path & "") Then
                    my_DataSet.ReadXml(V_str_Path & "")

                    For i = 0 To my_DataSet.Tables(0).Rows.Count - 1
                        ' A row whose flag is 0 hides the column it names, and any other value
                        ' shows it. Rows are applied in order, so a later row for the same column
                        ' wins.
                        If my_DataSet.Tables(0).Rows(i)("") = 0 Then
                            fgFlex_ChiTietLuong.Cols(my_DataSet.Tables(0).Rows(i)("").ToString()).Visible = False
                        Else
                            fgFlex_ChiTietLuong.Cols(my_DataSet.Tables(0).Rows(i)("").ToString()).Visible = True
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    Public Sub AnHienCot_NhapThongTinKhac()
        Dim V_Str_Path As String
        Dim my_DataSet As DataSet
        Dim i As Integer

        If dTDdCsGcp1m = True Then

            V_Str_Path = Application.StartupPath & ""
            my_DataSet = New DataSet

            If Directory.Exists(V_Str_Path) Then
                If File.Exists(V_Str_Path & "") Then
                    my_DataSet.ReadXml(V_Str_Path & "")

                    For i = 0 To my_DataSet.Tables(0).Rows.Count - 1
                        If my_DataSet.Tables(0).Rows(i)("") = 0 Then
                            fgFlex_ChiTietLuong.Cols(my_DataSet.Tables(0).Rows(i)("").ToString()).Visible = False
                        Else
                            fgFlex_ChiTietLuong.Cols(my_DataSet.Tables(0).Rows(i)("").ToString()).Visible = True
                        End If
                    Next
                End If
            End If
        End If

    End Sub

    Public Sub AnHienCot_NhapHeSo()
        Dim V_str_Path As String
        Dim my_DataSet As DataSet
        Dim i As Integer

        If dTDdCsGcp1m = True Then

            V_str_Path = Application.StartupPath & ""
            my_DataSet = New DataSet

            If Directory.Exists(V_str_Path) Then
                If File.Exists(V_str_Path & "") Then
                    my_DataSet.ReadXml(V_str_Path & "")

                    For i = 0 To my_DataSet.Tables(0).Rows.Count - 1
                        If my_DataSet.Tables(0).Rows(i)("") = 0 Then
                            fgFlex_ChiTietLuong.Cols(my_DataSet.Tables(0).Rows(i)("").ToString()).Visible = False
                        Else
                            fgFlex_ChiTietLuong.Cols(my_DataSet.Tables(0).Rows(i)("").ToString()).Visible = True
                        End If
                    Next
                End If
            End If
        End If

    End Sub

End Class
