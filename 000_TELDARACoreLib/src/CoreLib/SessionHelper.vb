Namespace CoreLib

    ''' <summary>
    ''' The logged-in user and the unit (bit1DonVi) being worked in, read from the database by Load,
    ''' which the start calls once after Db.ConnectionString is set. Rights are the codes in
    ''' sysUserRight for the user ("KhoForm_READ", "C0311_EXPORT" …); an administrator holds all.
    ''' </summary>
    Public NotInheritable Class SessionHelper

        Private Shared m_Rights As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Public Shared Property UserID As Integer
        Public Shared Property UserName As String = ""
        Public Shared Property UserFullName As String = ""
        Public Shared Property UserPassword As String = ""
        Public Shared Property IsAdmin As Boolean
        ''' <summary>The user's department (bit1BoPhan.ID_BP), 0 when none.</summary>
        Public Shared Property ID_BP As Integer
        ''' <summary>Whether the user may change the working unit in the unit pickers.</summary>
        Public Shared Property CanSwichDV As Boolean
        ''' <summary>True when the user sees only the customers he owns (bit1DoiTuong.USER_ID).</summary>
        Public Shared Property CheckCustomerRole As Boolean

        Public Shared Property ID_DV As Integer
        Public Shared Property MA_DV As String = ""
        Public Shared Property TEN_DV As String = ""
        Public Shared Property DIA_CHI_DV As String = ""
        Public Shared Property DIEN_THOAI_DV As String = ""
        Public Shared Property TEN_DAI_DIEN_DV As String = ""
        Public Shared Property CHUC_VU_DAI_DIEN_DV As String = ""
        Public Shared Property DV_DAIDIEN_DIENTHOAI As String = ""

        ''' <summary>The managing unit (bit1DonVi.ID_DV_QL of the working unit; the unit itself when that is 0).</summary>
        Public Shared Property ID_DVQL As String = ""
        Public Shared Property MA_DVQL As String = ""
        Public Shared Property TEN_DVQL As String = ""
        Public Shared Property DIA_CHI_DVQL As String = ""
        Public Shared Property MS_THUE_DVQL As String = ""
        Public Shared Property DIEN_THOAI_DVQL As String = ""
        Public Shared Property SO_FAX_DVQL As String = ""
        Public Shared Property EMAIL_DVQL As String = ""
        Public Shared Property SO_TK_NGAN_HANG_DVQL As String = ""
        Public Shared Property TEN_NGAN_HANG_DVQL As String = ""

        ''' <summary>The home currency (bit1TienTe.ID_TT) from setting SYSTEM/CurrencyID.</summary>
        Public Shared Property CurrencyID As Integer

        ''' <summary>Warehouses the user may use in the unit, filled on first need by the dictionary part.</summary>
        Public Shared Property UserRightKhoTable As DataTable

        ''' <summary>
        ''' Reads the active user of that login name, the unit and its managing unit, the user's
        ''' rights and the unit's settings. Fails when the user is unknown or inactive, the unit does
        ''' not exist, or the user may not work in it.
        ''' </summary>
        Public Shared Sub Load(ByVal userName As String, ByVal idDonVi As Integer)
            Dim users As DataTable = Db.LoadTable("SELECT * FROM sysUser WHERE USER_NAME = @USER_NAME AND ACTIVE = 1",
                                                  New DbParameter("@USER_NAME", userName))
            If users.Rows.Count = 0 Then Throw New UnauthorizedAccessException("Không tìm thấy người dùng: " & userName)
            Dim u As DataRow = users.Rows(0)
            Dim id As Integer = Db.GetValue(u("USER_ID"), 0)
            Dim admin As Boolean = Db.GetValue(u("IS_ADMIN"), False)
            If Not admin AndAlso Db.GetValue(Db.ExecuteScalar("SELECT COUNT(*) FROM sysUserDonVi WHERE USER_ID = @USER_ID AND ID_DV = @ID_DV",
                                                              New DbParameter() {New DbParameter("@USER_ID", id), New DbParameter("@ID_DV", idDonVi)}), 0) = 0 Then
                Throw New UnauthorizedAccessException("Người dùng " & userName & " không được làm việc trong đơn vị " & idDonVi)
            End If
            Dim units As DataTable = Db.LoadTable("SELECT * FROM bit1DonVi WHERE ID_DV = @ID_DV", New DbParameter("@ID_DV", idDonVi))
            If units.Rows.Count = 0 Then Throw New ArgumentException("Không tìm thấy đơn vị: " & idDonVi)
            Dim dv As DataRow = units.Rows(0)
            Dim qlRow As DataRow = dv
            Dim idQl As Integer = Db.GetValue(dv("ID_DV_QL"), 0)
            If idQl <> 0 AndAlso idQl <> idDonVi Then
                Dim ql As DataTable = Db.LoadTable("SELECT * FROM bit1DonVi WHERE ID_DV = @ID_DV", New DbParameter("@ID_DV", idQl))
                If ql.Rows.Count > 0 Then qlRow = ql.Rows(0)
            End If
            Dim rights As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each r As DataRow In Db.LoadTable("SELECT RIGHT_CODE FROM sysUserRight WHERE USER_ID = @USER_ID", New DbParameter("@USER_ID", id)).Rows
                rights.Add(Db.GetValue(r("RIGHT_CODE"), ""))
            Next

            SessionHelper.UserID = id
            SessionHelper.UserName = Db.GetValue(u("USER_NAME"), "")
            UserFullName = Db.GetValue(u("FULL_NAME"), "")
            UserPassword = Db.GetValue(u("PASSWORD"), "")
            IsAdmin = admin
            ID_BP = Db.GetValue(u("ID_BP"), 0)
            CanSwichDV = Db.GetValue(u("CAN_SWITCH_DV"), False)
            CheckCustomerRole = Db.GetValue(u("CUSTOMER_ROLE"), False)
            m_Rights = rights
            UserRightKhoTable = Nothing

            ID_DV = idDonVi
            MA_DV = Db.GetValue(dv("MA_DV"), "")
            TEN_DV = Db.GetValue(dv("TEN_DV"), "")
            DIA_CHI_DV = Db.GetValue(dv("DIA_CHI"), "")
            DIEN_THOAI_DV = Db.GetValue(dv("DIEN_THOAI"), "")
            TEN_DAI_DIEN_DV = Db.GetValue(dv("DAIDIEN_TEN"), "")
            CHUC_VU_DAI_DIEN_DV = Db.GetValue(dv("DAIDIEN_CHUCVU"), "")
            DV_DAIDIEN_DIENTHOAI = Db.GetValue(dv("DAIDIEN_DIENTHOAI"), "")
            ID_DVQL = Db.GetValue(qlRow("ID_DV"), 0).ToString()
            MA_DVQL = Db.GetValue(qlRow("MA_DV"), "")
            TEN_DVQL = Db.GetValue(qlRow("TEN_DV"), "")
            DIA_CHI_DVQL = Db.GetValue(qlRow("DIA_CHI"), "")
            MS_THUE_DVQL = Db.GetValue(qlRow("MS_THUE"), "")
            DIEN_THOAI_DVQL = Db.GetValue(qlRow("DIEN_THOAI"), "")
            SO_FAX_DVQL = Db.GetValue(qlRow("SO_FAX"), "")
            EMAIL_DVQL = Db.GetValue(qlRow("E_MAIL"), "")
            SO_TK_NGAN_HANG_DVQL = Db.GetValue(qlRow("NGANHANG_SOTK"), "")
            TEN_NGAN_HANG_DVQL = Db.GetValue(qlRow("NGANHANG_TEN"), "")

            CurrencyID = Db.GetValue(Db.GetSysSetting("SYSTEM", "CurrencyID", "Value", 0, "Đồng tiền hạch toán (bit1TienTe.ID_TT)"), 0)
        End Sub

        ''' <summary>The voucher kind and voucher last chosen for opening (read by Dialogs.ShowNewForm).</summary>
        Public Shared ReadOnly Property SavedIds As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Shared Sub SetSavedId(ByVal idLoaiCt As Integer, ByVal idPs As Integer)
            SavedIds("ID_LOAI_CT") = idLoaiCt
            SavedIds("ID_PS") = idPs
        End Sub

        ''' <summary>Whether the user holds the right of that code (an administrator holds every right).</summary>
        Public Shared Function HasRight(ByVal rightCode As String) As Boolean
            If IsAdmin Then Return True
            Return Not String.IsNullOrEmpty(rightCode) AndAlso m_Rights.Contains(rightCode)
        End Function

        ''' <summary>
        ''' For a sensitive command of a form: the user must hold the form's update right and, when
        ''' askPassword, type his password in a prompt showing the message.
        ''' </summary>
        Public Shared Function IsAuthorized(ByVal formName As String, Optional ByVal askPassword As Boolean = True, Optional ByVal message As String = "") As Boolean
            If Not HasRight(FormBase.RightCode(formName, "UPDATE")) Then Return False
            If Not askPassword Then Return True
            Dim typed As String = InputForm.Ask(If(String.IsNullOrEmpty(message), "Xin Quý vị nhập mật mã", message), "", True)
            Return typed IsNot Nothing AndAlso typed = UserPassword
        End Function

        Public Shared Function IsAuthorized(ByVal formName As String, ByVal message As String) As Boolean
            Return IsAuthorized(formName, True, message)
        End Function

    End Class

End Namespace
