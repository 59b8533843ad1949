' Shared helpers for report screens: they keep per-button print-template settings as JSON in
' App.Settings, print or preview a ReportInfo through ReportsClass, read account and stock figures
' from database table functions, open a document's form, and localize name columns of a report
' DataTable. The settings key comes from SettingKeyFormat, and LoadReportSetting,
' SaveReportSetting, DeleteDefaultMauIn and SetButtonMauInChungTu all read or write App.Settings
' under that key. The account helpers return Hashtables whose keys are built from eLaySoDu member
' names, sometimes with "_NT", "_LK" or "_LK_NT" suffixes, and every key is seeded with 0D before
' the query runs. DauKyTaiKhoan is built on CuoiKyTaiKhoan, and GetNgayDauKy keeps its result in
' DefaultCache between calls.
Imports TELDARA.Extensions
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Cryptography
Imports TELDARA.LogManager
Imports Newtonsoft.Json

''' <summary>
''' All members are Shared and the class declares no fields; the state it touches lives in
''' App.Settings, DefaultCache and SessionHelper.
''' </summary>
Public Class ReportHelper
    ''' <summary>
    ''' Thin wrapper that stores value under key through DefaultCache.SetCache; GetVariable reads
    ''' the same store back.
    ''' </summary>
    Public Shared Sub SaveVariable(ByVal key As String, ByVal value As Object)
        DefaultCache.SetCache(key, value)
    End Sub
    ''' <summary>
    ''' Passes defaultValue straight to DefaultCache.GetCache, so what comes back for an absent key
    ''' is decided there.
    ''' </summary>
    Public Shared Function GetVariable(ByVal key As String, ByVal defaultValue As Object) As Object
        Return DefaultCache.GetCache(key, defaultValue)
    End Function
#Region "---------Mẫu in mặc định thay đổi  Modify 17/12/2012----------------"
    ''' <summary>
    ''' Three placeholders filled in order; for example String.Format(SettingKeyFormat, 5, 12,
    ''' "btnIn") gives "Branch5Type12KeybtnIn", and SetButtonMauInChungTu builds its key exactly
    ''' this way from SessionHelper.ID_DV, the document type and the button's Name.
    ''' </summary>
    Public Shared ReadOnly Property SettingKeyFormat() As String
        Get
            Return "Branch{0}Type{1}Key{2}"
        End Get
    End Property
    ''' <summary>
    ''' Returns the ReportInfo stored as JSON under settingKey, or Nothing when the key is missing,
    ''' holds an empty string, or fails to deserialize; a failure also shows a message box.
    ''' </summary>
    Public Shared Function LoadReportSetting(settingKey As String) As ReportInfo
        Cursor.Current = Cursors.WaitCursor
        Try
            ' String.Empty as the default sends a missing key down the same path as an empty
            ' stored value, so both end at Return Nothing.
            Dim jsonString As String = App.Settings.GetValue(settingKey, String.Empty)
            If Not String.IsNullOrEmpty(jsonString) Then
                ' Returning from inside Try still runs the Finally block, so the cursor is reset
                ' on this path too.
                Return JsonConvert.DeserializeObject(Of ReportInfo)(jsonString)
            End If
        Catch ex As Exception
            ' The exception is swallowed after the message, and the method then falls through to
            ' Return Nothing.
            Dialogs.ThongBao(App.Message_Error + ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Persists or clears the template for settingKey depending on reportInfo.UsingLocalSetting,
    ''' and returns True only when App.Settings.Save completes without an exception.
    ''' </summary>
    Public Shared Function SaveReportSetting(settingKey As String, reportInfo As ReportInfo) As Boolean
        If Not reportInfo Is Nothing Then
            Try
                ' When UsingLocalSetting is set, the whole object is serialized, so
                ' LoadReportSetting later gets back every property Json.NET wrote here.
                If (reportInfo.UsingLocalSetting) Then
                    Dim jsonString As String = JsonConvert.SerializeObject(reportInfo)
                    App.Settings.SetValue(settingKey, jsonString)
                Else
                    ' When the local setting is off, the key is removed instead of storing the
                    ' object, so a later LoadReportSetting for this key returns Nothing.
                    App.Settings.RemoveValue(settingKey)
                End If
                ' Save runs after either branch so that both the store and the removal are written
                ' out.
                App.Settings.Save()
                Return True
            Catch ex As Exception
                LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
                Dialogs.ThongBao("Xin Quý vị vui lòng kiểm tra lỗi: " & vbCrLf & ex.Message)
                Return False
            End Try
        Else
            ' A Nothing reportInfo only raises an alert; nothing is written and the method returns
            ' False.
            Dialogs.Alert("Xin Quý vị xác định lại mẫu in!")
        End If
        Return False
    End Function
    ''' <summary>
    ''' Removes settingKey from App.Settings.SettingValues and saves; errors are logged only, with
    ''' no dialog.
    ''' </summary>
    Public Shared Sub DeleteDefaultMauIn(settingKey As String)
        Try
            ' Save is called only when the key was present, so deleting a key that does not exist
            ' writes nothing.
            If (App.Settings.SettingValues.ContainsKey(settingKey)) Then
                App.Settings.SettingValues.Remove(settingKey)
                App.Settings.Save()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the button's caption with the Description of the template saved for this unit,
    ''' document type and button name. sender is Object, so Name and Text are resolved late-bound at
    ''' run time.
    ''' </summary>
    Public Shared Sub SetButtonMauInChungTu(ID_LOAI_CT As Integer, sender As Object)
        ' A Nothing sender leaves without touching the cursor or the settings.
        If sender Is Nothing Then
            Return
        End If
        Try
            Cursor.Current = Cursors.WaitCursor
            ' A sender with no Name member fails at run time here; the Catch shows the error and
            ' the Finally restores the cursor.
            Dim rptInfo As ReportInfo = LoadReportSetting(String.Format(SettingKeyFormat, SessionHelper.ID_DV, ID_LOAI_CT, sender.Name))
            ' An empty Description keeps the button's current caption, as does a missing template.
            If Not rptInfo Is Nothing AndAlso rptInfo.Description <> "" Then
                sender.Text = rptInfo.Description
            End If
        Catch ex As Exception
            Dialogs.ThongBao(App.Message_Error + ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Copies the report definition, data sources, parameter lists, name and title from reportInfo
    ''' into a new ReportsClass, then previews or prints it. There is no Try block, so exceptions
    ''' from here, including a Nothing reportInfo, reach the caller.
    ''' </summary>
    Public Shared Sub PrintMauChungTu(reportInfo As ReportInfo, _Preview As Boolean)
        Cursor.Current = Cursors.WaitCursor
        Dim _prtClass As New ReportsClass
        Cursor.Current = Cursors.WaitCursor
        ' The main and sub data sources each travel with their own parameter list, so the two
        ' pairs must be copied together.
        _prtClass.DefinitionFile = reportInfo.DefinitionFile
        _prtClass.ReportSource = reportInfo.ReportSource
        _prtClass.ReportSourceParameterList = reportInfo.ReportSourceParameterList
        _prtClass.ReportSourceSub = reportInfo.ReportSourceSub
        _prtClass.ReportSourceSubParameterList = reportInfo.ReportSourceSubParameterList
        _prtClass.Name = reportInfo.Name
        _prtClass.Title = reportInfo.Title
        ' The cursor is reset before ShowPreview so the preview is not shown under a wait cursor;
        ' on the Print path it stays busy until Print returns.
        If _Preview Then
            Cursor.Current = Cursors.Default
            _prtClass.ShowPreview()
        Else
            _prtClass.Print()
        End If
        Cursor.Current = Cursors.Default
    End Sub
#End Region
#Region "----Ngày đầu kỳ kế toán"
    ''' <summary>
    ''' Returns the date given by dbo.fnNgayDauKy for NGAY_THANG and ID_DV, keeping it in
    ''' DefaultCache under a key from Db.GetCommandHash. The database is queried again only when
    ''' nothing usable is cached or Db.CompareChanged reports a change for "bit1KyKeToan".
    ''' </summary>
    Public Shared Function GetNgayDauKy(NGAY_THANG As Date, ID_DV As Integer) As Date
        ' New Date(1900, 1, 1) marks "no value yet". Any result whose year is 1900 forces a fresh
        ' query, and it is also what the caller gets when neither the cache nor the query yields a
        ' date.
        Dim _dkUD As Date = New Date(1900, 1, 1)
        Dim _sSql As String = "SELECT dbo.fnNgayDauKy(@NGAY_THANG, @ID_DV)"
        Dim _params As DbParameter() = {New DbParameter("@NGAY_THANG", NGAY_THANG), New DbParameter("@ID_DV", ID_DV)}
        Dim result As Object = _dkUD
        Try
            ' The key is derived from both the SQL text and the parameter values, so each
            ' NGAY_THANG and ID_DV pair gets its own cache entry.
            Dim key As String = Db.GetCommandHash(_sSql, _params)
            result = DefaultCache.GetCache(key)
            If result IsNot Nothing Then
                _dkUD = CDate(result)
            Else
                _dkUD = New Date(1900, 1, 1)
            End If
            ' VB's Or does not short-circuit, so Db.CompareChanged is evaluated even when the year
            ' is already 1900. For example, a cached date with any other year is reused as-is
            ' unless CompareChanged returns True.
            If _dkUD.Year = 1900 Or CBool(Db.CompareChanged(key, "bit1KyKeToan")) Then
                result = Db.ExecuteScalar(_sSql, _params)
                ' An empty scalar leaves _dkUD unchanged and does not touch the cache, so the call
                ' after that queries again.
                If Not DataHelper.IsEmpty(result) Then
                    _dkUD = CDate(result)
                    DefaultCache.SetCache(key, _dkUD)
                    ' CommitChanged runs right after SetCache for the same key, so the stored
                    ' value and its change marker move together.
                    DefaultCache.CommitChanged(key)
                End If
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error + ex.Message)
        End Try
        ' After an exception, whatever _dkUD held at that point, cached or sentinel, is returned
        ' after the error is logged and shown.
        Return _dkUD
    End Function
#End Region
#Region "----Phát sinh cân đối tài khoản"
    ''' <summary>
    ''' Calls dbo.fnTongHopPhatSinhTaiKhoan with the period and filters and copies columns from its
    ''' first row into a Hashtable keyed by eLaySoDu names. It returns the zero-seeded table when no
    ''' row comes back, and Nothing after logging and showing the error.
    ''' </summary>
    Public Shared Function CanDoiPhatSinhTaiKhoan(ByVal TU_NGAY As Date, ByVal DEN_NGAY As Date, ByVal MA_TK As String, ByVal ID_DV As Integer, ByVal ID_DT As Integer, ByVal ID_SP As Integer, ByVal ID_KM As Integer, ByVal ID_VV As Integer, _
                        ByVal ID_YTP As Integer, ByVal ID_TT As Integer, ByVal ID_NHOM_DT As Integer, ID_NHOM_SP As Integer) As Hashtable
        Dim dtSource As Hashtable = New Hashtable
        Try
            ' Every key is seeded with 0D first, so callers can read any of them without a
            ' missing-key check when the function returns no row.
            dtSource.Add(eLaySoDu.DKN.ToString(), 0D)
            dtSource.Add(eLaySoDu.DKC.ToString(), 0D)
            dtSource.Add(eLaySoDu.DK.ToString(), 0D)
            dtSource.Add(eLaySoDu.CK.ToString(), 0D)
            dtSource.Add(eLaySoDu.PSN.ToString(), 0D)
            dtSource.Add(eLaySoDu.PSC.ToString(), 0D)
            dtSource.Add(eLaySoDu.PSN.ToString() + "_LK", 0D)
            dtSource.Add(eLaySoDu.PSC.ToString() + "_LK", 0D)
            dtSource.Add(eLaySoDu.PSN.ToString() + "_LK_NT", 0D)
            dtSource.Add(eLaySoDu.PSC.ToString() + "_LK_NT", 0D)

            dtSource.Add(eLaySoDu.DKN.ToString() + "_NT", 0D)
            dtSource.Add(eLaySoDu.DKC.ToString() + "_NT", 0D)
            dtSource.Add(eLaySoDu.DK.ToString() + "_NT", 0D)
            dtSource.Add(eLaySoDu.CK.ToString() + "_NT", 0D)
            dtSource.Add(eLaySoDu.PSN.ToString() + "_NT", 0D)
            dtSource.Add(eLaySoDu.PSC.ToString() + "_NT", 0D)
            Dim _Params As New List(Of DbParameter)
            _Params.Add(New DbParameter("@TU_NGAY", TU_NGAY))
            _Params.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
            _Params.Add(New DbParameter("@MA_TK", MA_TK))
            _Params.Add(New DbParameter("@ID_DV", ID_DV))
            _Params.Add(New DbParameter("@ID_DT", ID_DT))
            _Params.Add(New DbParameter("@ID_SP", ID_SP))
            _Params.Add(New DbParameter("@ID_KM", ID_KM))
            _Params.Add(New DbParameter("@ID_VV", ID_VV))
            _Params.Add(New DbParameter("@ID_YTP", ID_YTP))
            _Params.Add(New DbParameter("@ID_TT", ID_TT))
            _Params.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT))
            _Params.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP))

            ' The query runs through Db.LoadTable with named parameters; all twelve must match the
            ' function's argument list by name.
            Dim tbl As DataTable = Db.LoadTable("SELECT * FROM dbo.fnTongHopPhatSinhTaiKhoan(@TU_NGAY,@DEN_NGAY,@MA_TK,@ID_DV,@ID_DT,@ID_SP,@ID_KM,@ID_VV,@ID_YTP,@ID_TT,@ID_NHOM_DT,@ID_NHOM_SP)", _Params)

            ' Only row 0 is read; any further rows are ignored.
            If (Not tbl Is Nothing AndAlso tbl.Rows.Count > 0) Then
                ' Db.GetValue is given Decimal.Zero as the fallback for each column read from the
                ' row.
                Dim _PSN As Decimal = Db.GetValue(tbl.Rows(0)("PSN"), Decimal.Zero)
                Dim _PSC As Decimal = Db.GetValue(tbl.Rows(0)("PSC"), Decimal.Zero)
                Dim _PSN_NT As Decimal = Db.GetValue(tbl.Rows(0)("PSN_NT"), Decimal.Zero)
                Dim _PSC_NT As Decimal = Db.GetValue(tbl.Rows(0)("PSC_NT"), Decimal.Zero)

                dtSource(eLaySoDu.DK.ToString()) = Db.GetValue(tbl.Rows(0)("DK"), Decimal.Zero)

                dtSource(eLaySoDu.DKN.ToString()) = Db.GetValue(tbl.Rows(0)(eLaySoDu.DKN.ToString()), Decimal.Zero)
                dtSource(eLaySoDu.DKC.ToString()) = Db.GetValue(tbl.Rows(0)(eLaySoDu.DKC.ToString()), Decimal.Zero)

                dtSource(eLaySoDu.PSN.ToString()) = _PSN
                dtSource(eLaySoDu.PSC.ToString()) = _PSC

                ' CKN, CKC and their "_NT" keys are not seeded above; assigning through the
                ' indexer adds them, so they exist only when a row was returned.
                dtSource(eLaySoDu.CKN.ToString()) = Db.GetValue(tbl.Rows(0)(eLaySoDu.CKN.ToString()), Decimal.Zero)
                dtSource(eLaySoDu.CKC.ToString()) = Db.GetValue(tbl.Rows(0)(eLaySoDu.CKC.ToString()), Decimal.Zero)

                dtSource(eLaySoDu.CK.ToString()) = Db.GetValue(tbl.Rows(0)("CK"), Decimal.Zero)

                dtSource(eLaySoDu.DK.ToString() + "_NT") = Db.GetValue(tbl.Rows(0)("DK_NT"), Decimal.Zero)

                dtSource(eLaySoDu.DKN.ToString() + "_NT") = Db.GetValue(tbl.Rows(0)(eLaySoDu.DKN.ToString() + "_NT"), Decimal.Zero)
                dtSource(eLaySoDu.DKC.ToString() + "_NT") = Db.GetValue(tbl.Rows(0)(eLaySoDu.DKC.ToString() + "_NT"), Decimal.Zero)

                dtSource(eLaySoDu.PSN.ToString() + "_NT") = _PSN_NT
                dtSource(eLaySoDu.PSC.ToString() + "_NT") = _PSC_NT

                dtSource(eLaySoDu.CKN.ToString() + "_NT") = Db.GetValue(tbl.Rows(0)(eLaySoDu.CKN.ToString() + "_NT"), Decimal.Zero)
                dtSource(eLaySoDu.CKC.ToString() + "_NT") = Db.GetValue(tbl.Rows(0)(eLaySoDu.CKC.ToString() + "_NT"), Decimal.Zero)

                dtSource(eLaySoDu.CK.ToString() + "_NT") = Db.GetValue(tbl.Rows(0)("CK_NT"), Decimal.Zero)

                ' The four "_LK" values are local zeros in this method, so those keys stay 0D
                ' whether or not a row was read.
                Dim _PSN_LK As Decimal = 0
                Dim _PSC_LK As Decimal = 0

                Dim _PSN_LK_NT As Decimal = 0
                Dim _PSC_LK_NT As Decimal = 0

                dtSource(eLaySoDu.PSN.ToString() + "_LK") = _PSN_LK
                dtSource(eLaySoDu.PSC.ToString() + "_LK") = _PSC_LK

                dtSource(eLaySoDu.PSN.ToString() + "_LK_NT") = _PSN_LK_NT
                dtSource(eLaySoDu.PSC.ToString() + "_LK_NT") = _PSC_LK_NT
            End If

        Catch ex As Exception
            ' Setting dtSource to Nothing makes an error distinguishable from an empty result,
            ' which still returns the seeded zeros.
            dtSource = Nothing
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message)
        End Try
        Return dtSource
    End Function
#End Region

#Region "----Lấy dư đầu kỳ tài khoản----"
    ''' <summary>
    ''' Builds the DK, DKN, DKC keys and their "_NT" forms from CuoiKyTaiKhoan run for the day
    ''' before NGAY_BAO_CAO.
    ''' </summary>
    Public Shared Function DauKyTaiKhoan(ByVal MA_TK As String, ByVal NGAY_BAO_CAO As Date, ByVal ID_DV As Integer, _
                                             ByVal ID_DT As Integer, ByVal ID_SP As Integer, ByVal ID_KM As Integer, ByVal ID_VV As Integer, _
                                             ByVal ID_YTP As Integer, ByVal ID_LO As Integer, ByVal ID_TT As Integer, ByVal ID_NHOM_DT As Integer, _
                                             ByVal ID_NHOM_SP As Integer) As Hashtable
        ' Shifts the report date back one day, so the CK figures as of the previous day become the
        ' DK figures returned here.
        Dim DEN_NGAY As Date = NGAY_BAO_CAO.AddDays(-1)
        ' If CuoiKyTaiKhoan catches an error it returns Nothing, and indexing tbl below then
        ' raises an exception to the caller.
        Dim tbl As Hashtable = CuoiKyTaiKhoan(MA_TK, DEN_NGAY, ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_LO, ID_TT, ID_NHOM_DT, ID_NHOM_SP)
        Dim dtSource As Hashtable = New Hashtable
        ' Each CK-family key maps to the DK-family key with the same suffix: CK to DK, CKN to DKN,
        ' CKC to DKC, and likewise for "_NT".
        dtSource.Add(eLaySoDu.DK.ToString(), tbl(eLaySoDu.CK.ToString()))

        dtSource.Add(eLaySoDu.DKN.ToString(), tbl(eLaySoDu.CKN.ToString()))
        dtSource.Add(eLaySoDu.DKC.ToString(), tbl(eLaySoDu.CKC.ToString()))

        dtSource.Add(eLaySoDu.DK.ToString() + "_NT", tbl(eLaySoDu.CK.ToString() + "_NT"))

        dtSource.Add(eLaySoDu.DKN.ToString() + "_NT", tbl(eLaySoDu.CKN.ToString() + "_NT"))
        dtSource.Add(eLaySoDu.DKC.ToString() + "_NT", tbl(eLaySoDu.CKC.ToString() + "_NT"))
        Return dtSource
    End Function
#End Region
#Region "----Số dư cuối kỳ tài khoản----"
    ''' <summary>
    ''' Reads CKN, CKC and their "_NT" values from the first row of dbo.fnCuoiKyTaiKhoan and derives
    ''' CK as their difference. It returns zeros when there is no row and Nothing on error.
    ''' </summary>
    Public Shared Function CuoiKyTaiKhoan(ByVal MA_TK As String, ByVal DEN_NGAY As Date, ByVal ID_DV As Integer, _
                                             ByVal ID_DT As Integer, ID_SP As Integer, ByVal ID_KM As Integer, ByVal ID_VV As Integer, _
                                             ByVal ID_YTP As Integer, ByVal ID_LO As Integer, ByVal ID_TT As Integer, ByVal ID_NHOM_DT As Integer, _
                                             ByVal ID_NHOM_SP As Integer) As Hashtable
        Dim dtSource As Hashtable = New Hashtable
        Try
            ' All six keys start at 0D, so DauKyTaiKhoan can index every one of them even when the
            ' function returns no row.
            dtSource.Add(eLaySoDu.CK.ToString(), 0D)
            dtSource.Add(eLaySoDu.CKN.ToString(), 0D)
            dtSource.Add(eLaySoDu.CKC.ToString(), 0D)

            dtSource.Add(eLaySoDu.CK.ToString() + "_NT", 0D)
            dtSource.Add(eLaySoDu.CKN.ToString() + "_NT", 0D)
            dtSource.Add(eLaySoDu.CKC.ToString() + "_NT", 0D)

            Dim _Params As New List(Of DbParameter)
            _Params.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
            _Params.Add(New DbParameter("@MA_TK", MA_TK))
            _Params.Add(New DbParameter("@ID_DV", ID_DV))
            _Params.Add(New DbParameter("@ID_DT", ID_DT))
            _Params.Add(New DbParameter("@ID_SP", ID_SP))
            _Params.Add(New DbParameter("@ID_KM", ID_KM))
            _Params.Add(New DbParameter("@ID_VV", ID_VV))
            _Params.Add(New DbParameter("@ID_YTP", ID_YTP))
            _Params.Add(New DbParameter("@ID_LO", ID_LO))
            _Params.Add(New DbParameter("@ID_TT", ID_TT))
            _Params.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT))
            _Params.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP))

            Dim tbl As DataTable = Db.LoadTable("SELECT * FROM dbo.fnCuoiKyTaiKhoan(@DEN_NGAY,@MA_TK,@ID_DV,@ID_DT,@ID_SP,@ID_KM,@ID_VV,@ID_YTP,@ID_LO,@ID_TT,@ID_NHOM_DT,@ID_NHOM_SP)", _Params)

            ' Only the first row is read; CK is not read from the row but computed below.
            If (Not tbl Is Nothing AndAlso tbl.Rows.Count > 0) Then
                Dim _CKN As Decimal = Db.GetValue(tbl.Rows(0)("CKN"), Decimal.Zero)
                Dim _CKC As Decimal = Db.GetValue(tbl.Rows(0)("CKC"), Decimal.Zero)
                Dim _CKN_NT As Decimal = Db.GetValue(tbl.Rows(0)("CKN_NT"), Decimal.Zero)
                Dim _CKC_NT As Decimal = Db.GetValue(tbl.Rows(0)("CKC_NT"), Decimal.Zero)

                dtSource(eLaySoDu.CKN.ToString()) = _CKN
                dtSource(eLaySoDu.CKC.ToString()) = _CKC

                dtSource(eLaySoDu.CKN.ToString() + "_NT") = _CKN_NT
                dtSource(eLaySoDu.CKC.ToString() + "_NT") = _CKC_NT

                ' For example, CKN 500 and CKC 200 give CK 300, and CKN 100 with CKC 250 gives CK
                ' -150; the "_NT" figure is derived the same way.
                dtSource(eLaySoDu.CK.ToString()) = _CKN - _CKC
                dtSource(eLaySoDu.CK.ToString() + "_NT") = _CKN_NT - _CKC_NT
            End If
        Catch ex As Exception
            ' Returning Nothing after the error is logged and shown is what DauKyTaiKhoan receives
            ' in that case.
            dtSource = Nothing
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message)
        End Try
        Return dtSource
    End Function
#End Region

#Region "----PHÁT SINH TÀI KHOẢN---"
    ''' <summary>
    ''' Fills PSN, PSC and their "_NT" keys from the first row of dbo.fnPhatSinhTaiKhoan. The "_LK"
    ''' and "_LK_NT" keys are seeded and then set to zero, and the method returns Nothing on error.
    ''' </summary>
    Public Shared Function PhatSinhTaiKhoan(ByVal TU_NGAY As Date, ByVal DEN_NGAY As Date, ByVal MA_TK As String, ByVal ID_DV As Integer, ByVal ID_DT As Integer, ByVal ID_SP As Integer, ByVal ID_KM As Integer, ByVal ID_VV As Integer, _
                        ByVal ID_YTP As Integer, ByVal ID_TT As Integer, ByVal ID_NHOM_DT As Integer, ID_NHOM_SP As Integer) As Hashtable
        Dim dtSource As Hashtable = New Hashtable
        Try
            dtSource.Add(eLaySoDu.PSN.ToString(), 0D)
            dtSource.Add(eLaySoDu.PSC.ToString(), 0D)
            dtSource.Add(eLaySoDu.PSN.ToString() + "_LK", 0D)
            dtSource.Add(eLaySoDu.PSC.ToString() + "_LK", 0D)
            dtSource.Add(eLaySoDu.PSN.ToString() + "_LK_NT", 0D)
            dtSource.Add(eLaySoDu.PSC.ToString() + "_LK_NT", 0D)
            dtSource.Add(eLaySoDu.PSN.ToString() + "_NT", 0D)
            dtSource.Add(eLaySoDu.PSC.ToString() + "_NT", 0D)
            Dim _Params As New List(Of DbParameter)
            _Params.Add(New DbParameter("@TU_NGAY", TU_NGAY))
            _Params.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
            _Params.Add(New DbParameter("@MA_TK", MA_TK))
            _Params.Add(New DbParameter("@ID_DV", ID_DV))
            _Params.Add(New DbParameter("@ID_DT", ID_DT))
            _Params.Add(New DbParameter("@ID_SP", ID_SP))
            _Params.Add(New DbParameter("@ID_KM", ID_KM))
            _Params.Add(New DbParameter("@ID_VV", ID_VV))
            _Params.Add(New DbParameter("@ID_YTP", ID_YTP))
            _Params.Add(New DbParameter("@ID_TT", ID_TT))
            _Params.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT))
            _Params.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP))
            ' The SQL text lists eleven arguments, while _Params holds twelve entries including
            ' @TU_NGAY.
            Dim tbl As DataTable = Db.LoadTable("SELECT * FROM dbo.fnPhatSinhTaiKhoan(@DEN_NGAY,@MA_TK,@ID_DV,@ID_DT,@ID_SP,@ID_KM,@ID_VV,@ID_YTP,@ID_TT,@ID_NHOM_DT,@ID_NHOM_SP)", _Params)
            If (Not tbl Is Nothing AndAlso tbl.Rows.Count > 0) Then
                ' This function's columns are named PS_NO, PS_CO, PS_NO_NT and PS_CO_NT, unlike
                ' the PSN and PSC columns read in PhatSinhTaiKhoan_Advanced.
                Dim _PS_NO As Decimal = Db.GetValue(tbl.Rows(0)("PS_NO"), Decimal.Zero)
                Dim _PS_CO As Decimal = Db.GetValue(tbl.Rows(0)("PS_CO"), Decimal.Zero)
                Dim _PS_NO_NT As Decimal = Db.GetValue(tbl.Rows(0)("PS_NO_NT"), Decimal.Zero)
                Dim _PS_CO_NT As Decimal = Db.GetValue(tbl.Rows(0)("PS_CO_NT"), Decimal.Zero)
                dtSource(eLaySoDu.PSN.ToString()) = _PS_NO
                dtSource(eLaySoDu.PSC.ToString()) = _PS_CO
                dtSource(eLaySoDu.PSN.ToString() + "_NT") = _PS_NO_NT
                dtSource(eLaySoDu.PSC.ToString() + "_NT") = _PS_CO_NT
                ' These locals are never read from the row, so the "_LK" keys end as 0D on this
                ' path as well.
                Dim _PS_NO_LK As Decimal = 0
                Dim _PS_CO_LK As Decimal = 0
                Dim _PS_NO_LK_NT As Decimal = 0
                Dim _PS_CO_LK_NT As Decimal = 0

                dtSource(eLaySoDu.PSN.ToString() + "_LK") = _PS_NO_LK
                dtSource(eLaySoDu.PSC.ToString() + "_LK") = _PS_CO_LK
                dtSource(eLaySoDu.PSN.ToString() + "_LK_NT") = _PS_NO_LK_NT
                dtSource(eLaySoDu.PSC.ToString() + "_LK_NT") = _PS_CO_LK_NT
            End If
        Catch ex As Exception
            dtSource = Nothing
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message)
        End Try
        Return dtSource
    End Function
    ''' <summary>
    ''' Like PhatSinhTaiKhoan, but it filters by the MA_TKs and MA_TKDUs strings and takes BIT_LPS.
    ''' Only when BIT_LPS &gt; 0 are the "_LK" and "_LK_NT" keys filled from the row.
    ''' </summary>
    Public Shared Function PhatSinhTaiKhoan_Advanced(ByVal TU_NGAY As Date, ByVal DEN_NGAY As Date, ByVal MA_TKs As String, ByVal MA_TKDUs As String, ByVal ID_DV As Integer, ByVal ID_DT As Integer, ByVal ID_SP As Integer, ByVal ID_KM As Integer, ByVal ID_VV As Integer, _
                        ByVal ID_YTP As Integer, ByVal ID_TT As Integer, ByVal ID_NHOM_DT As Integer, ID_NHOM_SP As Integer, Optional ByVal BIT_LPS As Integer = 0) As Hashtable
        Dim dtSource As Hashtable = New Hashtable
        Try
            dtSource.Add(eLaySoDu.PSN.ToString(), 0D)
            dtSource.Add(eLaySoDu.PSC.ToString(), 0D)
            dtSource.Add(eLaySoDu.PSN.ToString() + "_LK", 0D)
            dtSource.Add(eLaySoDu.PSC.ToString() + "_LK", 0D)
            dtSource.Add(eLaySoDu.PSN.ToString() + "_LK_NT", 0D)
            dtSource.Add(eLaySoDu.PSC.ToString() + "_LK_NT", 0D)
            dtSource.Add(eLaySoDu.PSN.ToString() + "_NT", 0D)
            dtSource.Add(eLaySoDu.PSC.ToString() + "_NT", 0D)
            Dim _Params As New List(Of DbParameter)
            _Params.Add(New DbParameter("@TU_NGAY", TU_NGAY))
            _Params.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
            _Params.Add(New DbParameter("@MA_TKs", MA_TKs))
            _Params.Add(New DbParameter("@MA_TKDUs", MA_TKDUs))
            _Params.Add(New DbParameter("@ID_DV", ID_DV))
            _Params.Add(New DbParameter("@ID_DT", ID_DT))
            _Params.Add(New DbParameter("@ID_SP", ID_SP))
            _Params.Add(New DbParameter("@ID_KM", ID_KM))
            _Params.Add(New DbParameter("@ID_VV", ID_VV))
            _Params.Add(New DbParameter("@ID_YTP", ID_YTP))
            _Params.Add(New DbParameter("@ID_TT", ID_TT))
            _Params.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT))
            _Params.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP))
            ' BIT_LPS defaults to 0, so callers that omit it get zero "_LK" values without the
            ' row's LK columns being read.
            _Params.Add(New DbParameter("@BIT_LPS", BIT_LPS))
            Dim tbl As DataTable = Db.LoadTable("SELECT * FROM dbo.fnPhatSinhTaiKhoan_Advanced(@DEN_NGAY,@MA_TKs,@MA_TKDUs,@ID_DV,@ID_DT,@ID_SP,@ID_KM,@ID_VV,@ID_YTP,@ID_TT,@ID_NHOM_DT,@ID_NHOM_SP,@BIT_LPS)", _Params)
            If (Not tbl Is Nothing AndAlso tbl.Rows.Count > 0) Then
                Dim _PS_NO As Decimal = Db.GetValue(tbl.Rows(0)("PSN"), Decimal.Zero)
                Dim _PS_CO As Decimal = Db.GetValue(tbl.Rows(0)("PSC"), Decimal.Zero)
                Dim _PS_NO_NT As Decimal = Db.GetValue(tbl.Rows(0)("PSN_NT"), Decimal.Zero)
                Dim _PS_CO_NT As Decimal = Db.GetValue(tbl.Rows(0)("PSC_NT"), Decimal.Zero)
                dtSource(eLaySoDu.PSN.ToString()) = _PS_NO
                dtSource(eLaySoDu.PSC.ToString()) = _PS_CO
                dtSource(eLaySoDu.PSN.ToString() + "_NT") = _PS_NO_NT
                dtSource(eLaySoDu.PSC.ToString() + "_NT") = _PS_CO_NT
                Dim _PS_NO_LK As Decimal = 0
                Dim _PS_CO_LK As Decimal = 0
                Dim _PS_NO_LK_NT As Decimal = 0
                Dim _PS_CO_LK_NT As Decimal = 0


                ' For example, BIT_LPS = 1 copies the PSN_LK, PSC_LK, PSN_LK_NT and PSC_LK_NT
                ' columns, while 0 or a negative value leaves the four locals at 0.
                If (BIT_LPS > 0) Then
                    _PS_NO_LK = Db.GetValue(tbl.Rows(0)("PSN_LK"), Decimal.Zero)
                    _PS_CO_LK = Db.GetValue(tbl.Rows(0)("PSC_LK"), Decimal.Zero)
                    _PS_NO_LK_NT = Db.GetValue(tbl.Rows(0)("PSN_LK_NT"), Decimal.Zero)
                    _PS_CO_LK_NT = Db.GetValue(tbl.Rows(0)("PSC_LK_NT"), Decimal.Zero)
                End If


                dtSource(eLaySoDu.PSN.ToString() + "_LK") = _PS_NO_LK
                dtSource(eLaySoDu.PSC.ToString() + "_LK") = _PS_CO_LK
                dtSource(eLaySoDu.PSN.ToString() + "_LK_NT") = _PS_NO_LK_NT
                dtSource(eLaySoDu.PSC.ToString() + "_LK_NT") = _PS_CO_LK_NT
            End If
        Catch ex As Exception
            dtSource = Nothing
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message)
        End Try
        Return dtSource
    End Function
#End Region

#Region "-----------CUỐI KỲ KHO------------------"
    ''' <summary>
    ''' Returns the whole DataTable from dbo.fnCuoiKyKho, or Nothing after an error. Each Optional
    ''' Integer declared as Nothing defaults to 0, so an omitted filter is sent to the function as
    ''' 0.
    ''' </summary>
    Public Shared Function CuoiKyKho(ByVal DEN_NGAY As Date, _
                                    Optional ByVal ID_DV As Integer = Nothing, _
                                    Optional ByVal ID_KHO As Integer = Nothing, _
                                   Optional ByVal ID_NL As Integer = Nothing, _
                                   Optional ByVal BIT_LOAI_NL As Integer = Nothing, _
                                   Optional ByVal ID_NHOM_NL As Integer = Nothing, _
                                   Optional ByVal ID_HDONG As Integer = Nothing, _
          Optional ByVal ID_LO As Integer = Nothing) As DataTable
        Try
            Dim sSql = "SELECT * FROM dbo.fnCuoiKyKho(@DEN_NGAY,@ID_DV,@ID_KHO,@ID_NL,@BIT_LOAI_NL,@ID_NHOM_NL,@ID_HDONG,@ID_LO)"
            Dim _Params As New List(Of DbParameter)
            _Params.Add(New DbParameter("@DEN_NGAY", DEN_NGAY))
            _Params.Add(New DbParameter("@ID_DV", ID_DV))
            _Params.Add(New DbParameter("@ID_KHO", ID_KHO))
            _Params.Add(New DbParameter("@ID_NL", ID_NL))
            ' The parameters are added by name, and @ID_NHOM_NL comes before @BIT_LOAI_NL here,
            ' the reverse of their order in the SQL text.
            _Params.Add(New DbParameter("@ID_NHOM_NL", ID_NHOM_NL))
            _Params.Add(New DbParameter("@BIT_LOAI_NL", BIT_LOAI_NL))
            _Params.Add(New DbParameter("@ID_HDONG", ID_HDONG))
            _Params.Add(New DbParameter("@ID_LO", ID_LO))
            ' The table is returned as loaded; no rows are inspected or defaulted here.
            Return Db.LoadTable(sSql, _Params)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(ex.Message)
        End Try
        Return Nothing
    End Function
#End Region
    ''' <summary>
    ''' Uses Form.ActiveForm as the owner, which is Nothing when no form of the application is
    ''' active.
    ''' </summary>
    Public Shared Function ShowDetail(ID_LOAI_CT As Integer, ID_PS As Integer) As DialogResult
        Return ShowDetail(ID_LOAI_CT, ID_PS, Form.ActiveForm)
    End Function
    ''' <summary>
    ''' Looks up the document type ID_LOAI_CT, gets its form code, stores the pair (ID_LOAI_CT,
    ''' ID_PS) through SessionHelper.SetSavedId, and then opens the form by that code. The shown
    ''' code never assigns result anything other than DialogResult.None.
    ''' </summary>
    Public Shared Function ShowDetail(ID_LOAI_CT As Integer, ID_PS As Integer, ownerForm As Object) As DialogResult
        Dim result As DialogResult = DialogResult.None
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim obj As New LoaiChungTuClass()
            ' loadInfoID must run first, because LoadFxCode is given obj.ID_LOAI_CT as filled in
            ' by that load.
            obj.loadInfoID(ID_LOAI_CT)
            Dim fxCode As String = obj.LoadFxCode(obj.ID_LOAI_CT)
            ' An empty form code stops here with a message; SetSavedId is not called and no form
            ' opens.
            If fxCode = "" Then
                Dialogs.ThongBao("Giao diện mở loại chứng từ này chưa được phân quyền." & vbCrLf & "Quý vị vui lòng liên hệ Quản trị viên để thực hiện(Mã lệnh: Danh mục\Loại chứng từ\Tùy chọn)")
                Cursor.Current = Cursors.Default
                Return DialogResult.None
            End If
            ' The id pair is stored before ShowNewForm is called, so it is already set when the
            ' form is created.
            SessionHelper.SetSavedId(ID_LOAI_CT, ID_PS)
            Dialogs.ShowNewForm(fxCode, ownerForm)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            result = DialogResult.None
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Collects localization mappings for each known pair of id and name columns present in
    ''' dataSource, then hands them to Db.MappingDataTable with App.LanguageMode.
    ''' </summary>
    Public Shared Sub LocalizeReportSourceSet(dataSource As DataTable)
        ' LanguageMode 0 leaves the table untouched.
        If Not App.LanguageMode = 0 Then
            ' A table name ending in "___Localized" is skipped; DataHelper.GetValue with
            ' String.Empty keeps a missing table name from breaking EndsWith.
            If CStr(DataHelper.GetValue(dataSource.TableName, String.Empty)).EndsWith("___Localized") Then
                Return
            End If
            Dim mappingConfigs As New List(Of MappingInfo)()
            Dim _keyTableName As String = Nothing
            Dim _keyColumn As String = Nothing
            Dim _valueColumn As String = Nothing
            _keyColumn = "ID_TK"
            _valueColumn = "TEN_TK"
            _keyTableName = "bit1TaiKhoan"
            ' A mapping is added only when both the name column and the id column exist. For
            ' example, ID_TK with TEN_TK yields the table "bit1TaiKhoan_Localized", key "Id",
            ' column ID_TK, and mapping "TEN_TK=Name".
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            _keyColumn = "ID_TK_DU"
            _valueColumn = "TEN_TK_DU"
            _keyTableName = "bit1TaiKhoan"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            _keyColumn = "ID_TKDU"
            _valueColumn = "TEN_TKDU"
            _keyTableName = "bit1TaiKhoan"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            _keyColumn = "ID_TK_NO"
            _valueColumn = "TEN_TK_NO"
            _keyTableName = "bit1TaiKhoan"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            _keyColumn = "ID_TK_CO"
            _valueColumn = "TEN_TK_CO"
            _keyTableName = "bit1TaiKhoan"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If


            _keyColumn = "ID_DT"
            _valueColumn = "TEN_DT"
            _keyTableName = "bit1DoiTuong"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            ' _keyTableName is not reset here, so the ID_DT2 pair maps against bit1DoiTuong from
            ' the block above; moving this block would change its table.
            _keyColumn = "ID_DT2"
            _valueColumn = "TEN_DT2"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If


            ' The table is switched before the ID_SP block, and the ID_SP2 and ID_NL pairs that
            ' follow reuse bit1NguonLuc.
            _keyTableName = "bit1NguonLuc"
            _keyColumn = "ID_SP"
            _valueColumn = "TEN_SP"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            _keyColumn = "ID_SP2"
            _valueColumn = "TEN_SP2"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            _keyColumn = "ID_NL"
            _valueColumn = "TEN_NL"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If


            ' From this block on, each group sets its own table before the columns, and the blocks
            ' without one inherit it as above.
            _keyColumn = "ID_KHO"
            _valueColumn = "TEN_KHO"
            _keyTableName = "bit1Kho"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            _keyColumn = "ID_KM"
            _valueColumn = "TEN_KM"
            _keyTableName = "bit1KhoanMuc"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            ' ID_KM2 reuses bit1KhoanMuc from the ID_KM block directly above.
            _keyColumn = "ID_KM2"
            _valueColumn = "TEN_KM2"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            _keyColumn = "ID_VV"
            _valueColumn = "TEN_VV"
            _keyTableName = "bit1VuViec"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            ' ID_VV2 reuses bit1VuViec set in the ID_VV block.
            _keyColumn = "ID_VV2"
            _valueColumn = "TEN_VV2"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            _keyColumn = "ID_YTP"
            _valueColumn = "TEN_YTP"
            _keyTableName = "bit1YeuToPhi"
            If dataSource.Columns.IndexOf(_valueColumn) >= 0 AndAlso dataSource.Columns.IndexOf(_keyColumn) >= 0 Then
                mappingConfigs.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", _keyTableName), "Id", _keyColumn, String.Format("{0}=Name", _valueColumn)))
            End If

            ' Called even when mappingConfigs is empty, passing App.LanguageMode and False along
            ' with the collected configs.
            Db.MappingDataTable(dataSource, mappingConfigs, App.LanguageMode, False)
        End If
    End Sub
End Class
