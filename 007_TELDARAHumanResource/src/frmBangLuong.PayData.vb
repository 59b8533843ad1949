' Reads and writes one staff member's pay record for the pay period held in modGlobal.KyLuong.
' XuatDuLieu creates a bit2NhanSuBangLuong1, loads the saved record when one exists, copies its
' fields into the form's controls and keeps the object in m_BangLuong. HienThi sends a staff value
' and a content string to the DM_PR_GQCONGTHUVIEC stored procedure, along with m_StaffID and the
' period's month and year. TinhTong adds up the income controls on the form, and CheckCell tests
' the first character of a cell note. Both data methods read m_StaffID and the global period at
' the moment they are called, so those must already hold the wanted values.
Imports System.Data.SqlClient
Imports TELDARA.CoreLib

Partial Public Class frmBangLuong
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Holds the record object made by the latest XuatDuLieu call. It is replaced on every call,
    ''' whether or not a record was loaded.
    ''' </summary>
    Private m_BangLuong As bit2NhanSuBangLuong1
    Private m_StaffID As Integer

#Region "METHOD"

    Private Sub HienThi(ByVal STAFFID_ As String, ByVal NOIDUNG_ As String)

        Dim cmd As SqlCommand
        ' Every parameter is declared NVarChar, so the numeric values below are converted to text
        ' before they are assigned.
        Dim nID As New SqlParameter("@EMPLOYEEID", SqlDbType.NVarChar)
        Dim nSTAFFID As New SqlParameter("@STAFFID", SqlDbType.NVarChar)
        Dim nMONTH As New SqlParameter("@MONTH", SqlDbType.NVarChar)
        Dim nYEAR As New SqlParameter("@YEAR", SqlDbType.NVarChar)
        Dim nNOIDUNG As New SqlParameter("@NOIDUNG", SqlDbType.NVarChar)

        cmd = CType(ConnectionDB.GetConnection.CreateCommand(), SqlCommand)
        cmd.CommandText = "DM_PR_GQCONGTHUVIEC"
        cmd.CommandType = CommandType.StoredProcedure

        ' Each parameter's Size is the length of its own string value. For example, a month of 12
        ' is sent as "12" with Size 2, and a staff value of "A01" is sent with Size 3.
        nSTAFFID.Size = Len(STAFFID_) : nSTAFFID.Value = STAFFID_
        cmd.Parameters.Add(nSTAFFID)

        nNOIDUNG.Size = Len(NOIDUNG_) : nNOIDUNG.Value = NOIDUNG_
        cmd.Parameters.Add(nNOIDUNG)

        nID.Size = Len(m_StaffID.ToString) : nID.Value = CStr(m_StaffID)
        cmd.Parameters.Add(nID)

        nMONTH.Size = Len(modGlobal.KyLuong.Thang.ToString) : nMONTH.Value = CStr(modGlobal.KyLuong.Thang)
        cmd.Parameters.Add(nMONTH)

        nYEAR.Size = Len(modGlobal.KyLuong.Nam.ToString) : nYEAR.Value = CStr(modGlobal.KyLuong.Nam)
        cmd.Parameters.Add(nYEAR)

        ' Any failure is shown in a message box and is then rethrown, so the caller
        ' knows the save did not complete.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ShowMessage("SaveData: " & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Throw
        End Try

    End Sub

    Private Function TinhTong() As Double
        Dim Tong As Double = 0
        TinhTong = Tong
        ' Each of the 17 controls counts only when its value is not an empty string, so blank
        ' fields add nothing. A non-empty value that CDbl cannot convert raises an exception. For
        ' example, ITHUSAAC "1500", ITHUSAA blank and cbo1THANG "200", with all the others blank,
        ' give a total of 1700.
        If CStr(ITHUSAAC.GetValue()) <> "" Then Tong += CDbl(ITHUSAAC.GetValue())
        If CStr(ITHUSAAB.GetValue()) <> "" Then Tong += CDbl(ITHUSAAB.GetValue())
        If CStr(ITHUSAA.GetValue()) <> "" Then Tong += CDbl(ITHUSAA.GetValue())
        If CStr(ITHUCONGTAC.GetValue()) <> "" Then Tong += CDbl(ITHUCONGTAC.GetValue())
        If CStr(ITHUSCONGCH.GetValue()) <> "" Then Tong += CDbl(ITHUSCONGCH.GetValue())
        If CStr(ITHUSC.GetValue()) <> "" Then Tong += CDbl(ITHUSC.GetValue())
        If CStr(ITHUSTC.GetValue()) <> "" Then Tong += CDbl(ITHUSTC.GetValue())
        If CStr(ITHUSDNT.GetValue()) <> "" Then Tong += CDbl(ITHUSDNT.GetValue())
        If CStr(cbo1THANG.GetValue()) <> "" Then Tong += CDbl(cbo1THANG.GetValue())
        If CStr(cbo2THANG.GetValue()) <> "" Then Tong += CDbl(cbo2THANG.GetValue())
        If CStr(cbo3THANG.GetValue()) <> "" Then Tong += CDbl(cbo3THANG.GetValue())
        If CStr(ITHUSTN.GetValue()) <> "" Then Tong += CDbl(ITHUSTN.GetValue())
        If CStr(ITHU500NN.GetValue()) <> "" Then Tong += CDbl(ITHU500NN.GetValue())
        If CStr(ITHUSCC.GetValue()) <> "" Then Tong += CDbl(ITHUSCC.GetValue())
        If CStr(ITHUSKHACH.GetValue()) <> "" Then Tong += CDbl(ITHUSKHACH.GetValue())
        If CStr(ITHUSKHAC.GetValue()) <> "" Then Tong += CDbl(ITHUSKHAC.GetValue())
        If CStr(ITHUNOCHI.GetValue()) <> "" Then Tong += CDbl(ITHUNOCHI.GetValue())
        Return Tong
    End Function

    ''' <summary>
    ''' Fills the form from the saved record keyed by m_StaffID and the global pay period.
    ''' </summary>
    Private Sub XuatDuLieu(ByVal staffid As Integer, ByVal thang As Integer, ByVal nam As Integer)
        ' A new object is made on every call. When no record exists for the staff key and period,
        ' the controls are left untouched and keep whatever they showed before.
        m_BangLuong = New bit2NhanSuBangLuong1
        Dim objLuong As bit2NhanSuBangLuong1 = m_BangLuong
        If objLuong.Exist(m_StaffID, modGlobal.KyLuong.Thang, modGlobal.KyLuong.Nam) Then
            objLuong.Load(m_StaffID, modGlobal.KyLuong.Thang, modGlobal.KyLuong.Nam)

            lueADDITION1.Text = objLuong.ADDITION1.ToString
            lueADDITION2.Text = objLuong.ADDITION2.ToString
            lueADDITION3.Text = objLuong.ADDITION3.ToString
            XuatxImage.Text = objLuong.xImage.ToString
            txt2THI.Text = objLuong.HUONGTHI2.ToString
            txt2THUONG.Text = objLuong.THUONG.ToString
            ENGLISH.Text = objLuong.ENGLISH.ToString
            HUFI.Text = objLuong.HUFI.ToString
            txt2TP.Text = objLuong.TP2.ToString
            LISTENING.Text = objLuong.LISTENING.ToString
            READING.Text = objLuong.READING.ToString
            SPEAKING.Text = objLuong.SPEAKING.ToString
            LICHSU1.Text = objLuong.LICHSU1.ToString
            DETAILTHUNHAP.Text = objLuong.DETAILTHUNHAP.ToString
            WRITING.Text = objLuong.WRITING.ToString
            txt1TP.Text = objLuong.TP.ToString
            txtTONGDIEM.Text = objLuong.TONGDIEM.ToString
            txtXEPLOAI.Text = objLuong.XEPLOAI.ToString
            txtGHICHU.Text = objLuong.GHICHU.ToString

            ' The LICHSU flag is shown on the form as 2 for True and 1 for False.
            If objLuong.LICHSU Then
                LICHSU2.Value = 2
            Else
                LICHSU2.Value = 1
            End If

            ' When a flag is off, its amount box is emptied so that a value from an earlier record
            ' does not remain on screen.
            If objLuong.THI Then
                ckb1THI.Checked = True
                txt1THI.Text = objLuong.HUONGTHI.ToString
            Else
                ckb1THI.Checked = False
                txt1THI.Text = ""
            End If

            If objLuong.PC Then
                ckb1PC.Checked = True
                txt1PC.Text = objLuong.HUONGPC.ToString
            Else
                ckb1PC.Checked = False
                txt1PC.Text = ""
            End If

            If objLuong.chk1xImage Then
                chk1xImage.Checked = True
                txt1xImage.Text = objLuong.txt1xImage.ToString
            Else
                chk1xImage.Checked = False
                txt1xImage.Text = ""
            End If

            txtNGUOILAP.Text = objLuong.NGUOILAP.ToString
            txtNGAYLAP.Text = objLuong.NGAYLAP.ToString
            txtNGUOIDUYET.Text = objLuong.NGUOIDUYET.ToString
            txtNGAYDUYET.Text = objLuong.NGAYDUYET.ToString
            txtLYDO.Text = objLuong.LYDO.ToString
            txtTRANGTHAI.Text = objLuong.TRANGTHAI.ToString
            ' THUNHAP is assigned to the control's Value directly, unlike the fields above, which
            ' are set as text.
            ithunhap.Value = objLuong.THUNHAP
        End If
        ' This only clears the local variable. m_BangLuong still refers to the loaded object.
        objLuong = Nothing
    End Sub
#End Region

#Region "DATA BINDING"
    Private Function CheckCell(ByVal CellNote As String) As Boolean
        ' Returns True only when the note starts with "N". For example, "N05" gives True, while
        ' "X05" or an empty note gives False.
        Return Mid(CellNote, 1, 1).ToString() = "N"
    End Function

#End Region

#Region "BUTON"

#End Region

#Region "FORM"

#End Region

End Class
