' Holds one record keyed by ID_QTBHXH and moves it between stored procedures, DataRow objects,
' C1FlexGrid rows and an ArrayList, with the eleven fields as the shared state every method reads
' or writes. Load fills the fields from the first row a procedure returns, or clears them when
' none comes back. Insert stores the key returned by the database into mID_QTBHXH, so a later
' Update or Delete on the same object acts on that row. Load, Delete and Exist use their argument
' when it is positive and otherwise fall back to the current key. Every method logs and alerts on
' error; read methods then return Nothing or False, while Insert, Update and both delete methods
' throw a new Exception carrying only the message.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Reflection

Public Class bit2QTrBHXH
    '---Declare data members---
    Private mID_QTBHXH As Integer
    Private mID_DT As Integer
    Private mID_BHXH As Integer
    Private mID_CV As Integer
    ''' <summary>
    ''' Nothing assigned to a Date gives its default value, 1 January 0001 00:00, not a null;
    ''' Insert, Update and the export methods pass that value on unchanged.
    ''' </summary>
    Private mTU_NGAY As Date
    Private mDEN_NGAY As Date
    Private mPTR_NSDLD As Double
    Private mPTR_NLD As Double
    Private mTIEN_BHXH As Double
    Private mTIEN_BHYT As Double
    Private mGHI_CHU As String
    '---Declare properties---
    Public Sub New()
        ' These are the same defaults ResetValue and the DBNull branches of the import methods
        ' use, so a new object and a reset one hold identical values.
        mID_QTBHXH = 0
        mID_DT = 0
        mID_BHXH = 0
        mID_CV = 0
        mTU_NGAY = Nothing
        mDEN_NGAY = Nothing
        mPTR_NSDLD = 0
        mPTR_NLD = 0
        mTIEN_BHXH = 0
        mTIEN_BHYT = 0
        mGHI_CHU = ""
    End Sub

    ''' <summary>
    ''' Every field is taken as given, including the key, in the same order ToArrayList produces;
    ''' nothing checks that DEN_NGAY is not earlier than TU_NGAY or that the numbers are
    ''' non-negative.
    ''' </summary>
    Public Sub New(_ID_QTBHXH As Integer, _ID_DT As Integer, _ID_BHXH As Integer, _ID_CV As Integer, _TU_NGAY As Date, _DEN_NGAY As Date, _PTR_NSDLD As Double, _PTR_NLD As Double, _TIEN_BHXH As Double, _TIEN_BHYT As Double, _GHI_CHU As String)
        mID_QTBHXH = _ID_QTBHXH
        mID_DT = _ID_DT
        mID_BHXH = _ID_BHXH
        mID_CV = _ID_CV
        mTU_NGAY = _TU_NGAY
        mDEN_NGAY = _DEN_NGAY
        mPTR_NSDLD = _PTR_NSDLD
        mPTR_NLD = _PTR_NLD
        mTIEN_BHXH = _TIEN_BHXH
        mTIEN_BHYT = _TIEN_BHYT
        mGHI_CHU = _GHI_CHU
    End Sub

    ''' <summary>
    ''' The properties only pass values through; setting ID_QTBHXH decides which row Update targets
    ''' and which key Load, Delete and Exist use when called without a positive argument.
    ''' </summary>
    Public Property ID_QTBHXH() As Integer
        Get
            Return mID_QTBHXH
        End Get
        Set(ByVal value As Integer)
            mID_QTBHXH = value
        End Set
    End Property

    Public Property ID_DT() As Integer
        Get
            Return mID_DT
        End Get
        Set(ByVal value As Integer)
            mID_DT = value
        End Set
    End Property

    Public Property ID_BHXH() As Integer
        Get
            Return mID_BHXH
        End Get
        Set(ByVal value As Integer)
            mID_BHXH = value
        End Set
    End Property

    Public Property ID_CV() As Integer
        Get
            Return mID_CV
        End Get
        Set(ByVal value As Integer)
            mID_CV = value
        End Set
    End Property

    Public Property TU_NGAY() As Date
        Get
            Return mTU_NGAY
        End Get
        Set(ByVal value As Date)
            mTU_NGAY = value
        End Set
    End Property

    Public Property DEN_NGAY() As Date
        Get
            Return mDEN_NGAY
        End Get
        Set(ByVal value As Date)
            mDEN_NGAY = value
        End Set
    End Property

    Public Property PTR_NSDLD() As Double
        Get
            Return mPTR_NSDLD
        End Get
        Set(ByVal value As Double)
            mPTR_NSDLD = value
        End Set
    End Property

    Public Property PTR_NLD() As Double
        Get
            Return mPTR_NLD
        End Get
        Set(ByVal value As Double)
            mPTR_NLD = value
        End Set
    End Property

    Public Property TIEN_BHXH() As Double
        Get
            Return mTIEN_BHXH
        End Get
        Set(ByVal value As Double)
            mTIEN_BHXH = value
        End Set
    End Property

    Public Property TIEN_BHYT() As Double
        Get
            Return mTIEN_BHYT
        End Get
        Set(ByVal value As Double)
            mTIEN_BHYT = value
        End Set
    End Property

    Public Property GHI_CHU() As String
        Get
            Return mGHI_CHU
        End Get
        Set(ByVal value As String)
            mGHI_CHU = value
        End Set
    End Property

    '---Declare methods---
    Public Sub Load(Optional _ID_QTBHXH As Integer = 0)
        Dim sPROC As String = "spHRM_1QTrBHXH_CRUD"
        Try
            Dim pList() As DbParameter = New DbParameter(0) {}
            ' IIf evaluates both branches and returns Object; with mID_QTBHXH = 15, Load() and
            ' Load(-3) both send 15, while Load(7) sends 7, and the key then changes only through
            ' ImportFromDR reading the returned row.
            pList(0) = New DbParameter("@ID_QTBHXH", IIf(_ID_QTBHXH > 0, _ID_QTBHXH, mID_QTBHXH), False)
            Dim rsData As DataTable = Db.LoadTable(sPROC, pList, False)
            ' Only the first row is read; when the procedure returns nothing, ResetValue also sets
            ' the key to 0, so a following Update would send 0.
            If rsData.Rows.Count > 0 Then
                ImportFromDR(rsData.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' The caller is not told that loading failed, and the fields keep whatever values they
            ' held before the call.
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    Public Function LoadTable() As DataTable
        Dim sPROC As String
        sPROC = "spHRM_1QTrBHXH_SEL"
        ' The function returns Nothing when the query fails, so callers must check before binding
        ' or iterating the result.
        LoadTable = Nothing
        Try
            LoadTable = Db.LoadTable(sPROC, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function

    Public Function Insert() As Integer
        Dim iResult As Integer = 0
        Dim sPROC As String = "spHRM_1QTrBHXH_INS"
        Try
            ' There are ten parameters because the key is left out; the procedure is expected to
            ' return the new key as its scalar result.
            Dim pList() As DbParameter = New DbParameter(9) {}
            pList(0) = New DbParameter("@ID_DT", mID_DT, False)
            pList(1) = New DbParameter("@ID_BHXH", mID_BHXH, False)
            pList(2) = New DbParameter("@ID_CV", mID_CV, False)
            pList(3) = New DbParameter("@TU_NGAY", mTU_NGAY, False)
            pList(4) = New DbParameter("@DEN_NGAY", mDEN_NGAY, False)
            pList(5) = New DbParameter("@PTR_NSDLD", mPTR_NSDLD, False)
            pList(6) = New DbParameter("@PTR_NLD", mPTR_NLD, False)
            pList(7) = New DbParameter("@TIEN_BHXH", mTIEN_BHXH, False)
            pList(8) = New DbParameter("@TIEN_BHYT", mTIEN_BHYT, False)
            pList(9) = New DbParameter("@GHI_CHU", mGHI_CHU, False)
            ' The scalar result is converted implicitly to Integer, so a null or non-numeric
            ' result raises an exception here and goes to the catch.
            iResult = Db.ExecuteScalar(sPROC, pList, False)
            ' The new key is kept for later Update and Delete calls, and the return value is then
            ' forced to 1; for example, a returned key of 42 leaves ID_QTBHXH = 42 and Insert
            ' returns 1.
            mID_QTBHXH = iResult
            iResult = 1
            ' The log text joins the procedure name and key with no separator, for example
            ' "spHRM_1QTrBHXH_INS42".
            LogHelper.SaveToDB(NghiepVu.Them, "spHRM_1QTrBHXH_INS" & ID_QTBHXH.ToString, "", "", "", "")
            Return iResult
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The new exception keeps only the message, so the original exception type, inner
            ' exception and stack trace do not reach the caller.
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Function Update() As Integer
        Dim iResult As Integer = 0
        Dim sPROC As String = "spHRM_1QTrBHXH_UPD"
        Try
            ' There are eleven parameters with the key first; the row that gets updated is chosen
            ' only by mID_QTBHXH, so the key must be loaded or set before calling.
            Dim pList() As DbParameter = New DbParameter(10) {}
            pList(0) = New DbParameter("@ID_QTBHXH", mID_QTBHXH, False)
            pList(1) = New DbParameter("@ID_DT", mID_DT, False)
            pList(2) = New DbParameter("@ID_BHXH", mID_BHXH, False)
            pList(3) = New DbParameter("@ID_CV", mID_CV, False)
            pList(4) = New DbParameter("@TU_NGAY", mTU_NGAY, False)
            pList(5) = New DbParameter("@DEN_NGAY", mDEN_NGAY, False)
            pList(6) = New DbParameter("@PTR_NSDLD", mPTR_NSDLD, False)
            pList(7) = New DbParameter("@PTR_NLD", mPTR_NLD, False)
            pList(8) = New DbParameter("@TIEN_BHXH", mTIEN_BHXH, False)
            pList(9) = New DbParameter("@TIEN_BHYT", mTIEN_BHYT, False)
            pList(10) = New DbParameter("@GHI_CHU", mGHI_CHU, False)
            ' The return value is whatever Db.Execute reports, passed back without inspection.
            iResult = Db.Execute(sPROC, pList, False)
            LogHelper.SaveToDB(NghiepVu.Cap_nhat, "spHRM_1QTrBHXH_UPD" & ID_QTBHXH.ToString, "", "", "", "")
            Return iResult
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Function Delete(Optional _ID_QTBHXH As Integer = 0) As Integer
        Dim iResult As Integer = 0
        Dim sPROC As String = "spHRM_1QTrBHXH_DEL"
        Try
            Dim pList() As DbParameter = New DbParameter(0) {}
            ' The key is chosen as in Load; the object's fields are not cleared afterwards, so it
            ' still holds the deleted row's values.
            pList(0) = New DbParameter("@ID_QTBHXH", IIf(_ID_QTBHXH > 0, _ID_QTBHXH, mID_QTBHXH), False)
            iResult = Db.Execute(sPROC, pList, False)
            ' The same IIf is repeated so that the logged key matches the one sent to the
            ' procedure.
            LogHelper.SaveToDB(NghiepVu.Xoa, "spHRM_1QTrBHXH_DEL" & IIf(_ID_QTBHXH > 0, _ID_QTBHXH, mID_QTBHXH).ToString, "", "", "", "")
            Return iResult
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Function Exist(Optional _ID_QTBHXH As Integer = 0) As Boolean
        Dim sPROC As String
        sPROC = "spHRM_1QTrBHXH_SEL"
        Try
            Dim pList() As DbParameter = New DbParameter(0) {}
            pList(0) = New DbParameter("@ID_QTBHXH", IIf(_ID_QTBHXH > 0, _ID_QTBHXH, mID_QTBHXH), False)
            ' CInt(Nothing) gives 0 and so returns False, but a DBNull scalar throws, which goes
            ' to the catch; Exit Function there also yields False because the result was never
            ' set.
            If CInt(Db.ExecuteScalar(sPROC, pList, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return False
    End Function

    Public Function ExistExID(Optional ExID_QTBHXH As Integer = 0) As Boolean
        Dim sPROC As String
        Dim iResult As Integer = 0
        sPROC = "spHRM_1QTrBHXH_SEL"
        Try
            Dim pList() As DbParameter = New DbParameter(0) {}
            ' Unlike Exist, there is no fallback to the current key, so calling with the default
            ' sends 0.
            pList(0) = New DbParameter("@ID_QTBHXH", ExID_QTBHXH, False)
            If CInt(Db.ExecuteScalar(sPROC, pList, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return False
    End Function

    Public Sub ImportFromDR(drbit2QTrBHXH As DataRow)
        Try
            ' Each column is read by name; a missing column throws, and the catch leaves the
            ' fields already copied set to the new values and the rest set to the old ones.
            If IsDBNull(drbit2QTrBHXH("ID_QTBHXH")) Then
                mID_QTBHXH = 0
            Else
                ' Values are converted implicitly from Object to each field's type, so a column
                ' whose type cannot be converted fails the same way as a missing one.
                mID_QTBHXH = drbit2QTrBHXH("ID_QTBHXH")
            End If

            If IsDBNull(drbit2QTrBHXH("ID_DT")) Then
                mID_DT = 0
            Else
                mID_DT = drbit2QTrBHXH("ID_DT")
            End If

            If IsDBNull(drbit2QTrBHXH("ID_BHXH")) Then
                mID_BHXH = 0
            Else
                mID_BHXH = drbit2QTrBHXH("ID_BHXH")
            End If

            If IsDBNull(drbit2QTrBHXH("ID_CV")) Then
                mID_CV = 0
            Else
                mID_CV = drbit2QTrBHXH("ID_CV")
            End If

            If IsDBNull(drbit2QTrBHXH("TU_NGAY")) Then
                mTU_NGAY = Nothing
            Else
                mTU_NGAY = drbit2QTrBHXH("TU_NGAY")
            End If

            If IsDBNull(drbit2QTrBHXH("DEN_NGAY")) Then
                mDEN_NGAY = Nothing
            Else
                mDEN_NGAY = drbit2QTrBHXH("DEN_NGAY")
            End If

            If IsDBNull(drbit2QTrBHXH("PTR_NSDLD")) Then
                mPTR_NSDLD = 0
            Else
                mPTR_NSDLD = drbit2QTrBHXH("PTR_NSDLD")
            End If

            If IsDBNull(drbit2QTrBHXH("PTR_NLD")) Then
                mPTR_NLD = 0
            Else
                mPTR_NLD = drbit2QTrBHXH("PTR_NLD")
            End If

            If IsDBNull(drbit2QTrBHXH("TIEN_BHXH")) Then
                mTIEN_BHXH = 0
            Else
                mTIEN_BHXH = drbit2QTrBHXH("TIEN_BHXH")
            End If

            If IsDBNull(drbit2QTrBHXH("TIEN_BHYT")) Then
                mTIEN_BHYT = 0
            Else
                mTIEN_BHYT = drbit2QTrBHXH("TIEN_BHYT")
            End If

            If IsDBNull(drbit2QTrBHXH("GHI_CHU")) Then
                mGHI_CHU = ""
            Else
                mGHI_CHU = drbit2QTrBHXH("GHI_CHU")
            End If

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    Public Sub ImportFromC1R(_row As Integer, C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            ' If a grid cell holds Nothing instead of DBNull, this check is false and the
            ' assignment yields 0 for numbers, the default Date for dates, and Nothing rather than
            ' "" for GHI_CHU.
            If IsDBNull(C1Grid(_row, "ID_QTBHXH")) Then
                mID_QTBHXH = 0
            Else
                mID_QTBHXH = C1Grid(_row, "ID_QTBHXH")
            End If

            If IsDBNull(C1Grid(_row, "ID_DT")) Then
                mID_DT = 0
            Else
                mID_DT = C1Grid(_row, "ID_DT")
            End If

            If IsDBNull(C1Grid(_row, "ID_BHXH")) Then
                mID_BHXH = 0
            Else
                mID_BHXH = C1Grid(_row, "ID_BHXH")
            End If

            If IsDBNull(C1Grid(_row, "ID_CV")) Then
                mID_CV = 0
            Else
                mID_CV = C1Grid(_row, "ID_CV")
            End If

            If IsDBNull(C1Grid(_row, "TU_NGAY")) Then
                mTU_NGAY = Nothing
            Else
                mTU_NGAY = C1Grid(_row, "TU_NGAY")
            End If

            If IsDBNull(C1Grid(_row, "DEN_NGAY")) Then
                mDEN_NGAY = Nothing
            Else
                mDEN_NGAY = C1Grid(_row, "DEN_NGAY")
            End If

            If IsDBNull(C1Grid(_row, "PTR_NSDLD")) Then
                mPTR_NSDLD = 0
            Else
                mPTR_NSDLD = C1Grid(_row, "PTR_NSDLD")
            End If

            If IsDBNull(C1Grid(_row, "PTR_NLD")) Then
                mPTR_NLD = 0
            Else
                mPTR_NLD = C1Grid(_row, "PTR_NLD")
            End If

            If IsDBNull(C1Grid(_row, "TIEN_BHXH")) Then
                mTIEN_BHXH = 0
            Else
                mTIEN_BHXH = C1Grid(_row, "TIEN_BHXH")
            End If

            If IsDBNull(C1Grid(_row, "TIEN_BHYT")) Then
                mTIEN_BHYT = 0
            Else
                mTIEN_BHYT = C1Grid(_row, "TIEN_BHYT")
            End If

            If IsDBNull(C1Grid(_row, "GHI_CHU")) Then
                mGHI_CHU = ""
            Else
                mGHI_CHU = C1Grid(_row, "GHI_CHU")
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            ' Values are written as they are, so a default date becomes 1 January 0001 in the row
            ' rather than DBNull, and an unsaved record writes key 0.
            dr("ID_QTBHXH") = mID_QTBHXH
            dr("ID_DT") = mID_DT
            dr("ID_BHXH") = mID_BHXH
            dr("ID_CV") = mID_CV
            dr("TU_NGAY") = mTU_NGAY
            dr("DEN_NGAY") = mDEN_NGAY
            dr("PTR_NSDLD") = mPTR_NSDLD
            dr("PTR_NLD") = mPTR_NLD
            dr("TIEN_BHXH") = mTIEN_BHXH
            dr("TIEN_BHYT") = mTIEN_BHYT
            dr("GHI_CHU") = mGHI_CHU
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    Public Sub ExportToC1R(_row As Integer, ByRef C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            ' As in ExportToDR, the cells receive raw values; the row and column names must
            ' already exist in the grid or the catch is reached partway through.
            C1Grid(_row, "ID_QTBHXH") = mID_QTBHXH
            C1Grid(_row, "ID_DT") = mID_DT
            C1Grid(_row, "ID_BHXH") = mID_BHXH
            C1Grid(_row, "ID_CV") = mID_CV
            C1Grid(_row, "TU_NGAY") = mTU_NGAY
            C1Grid(_row, "DEN_NGAY") = mDEN_NGAY
            C1Grid(_row, "PTR_NSDLD") = mPTR_NSDLD
            C1Grid(_row, "PTR_NLD") = mPTR_NLD
            C1Grid(_row, "TIEN_BHXH") = mTIEN_BHXH
            C1Grid(_row, "TIEN_BHYT") = mTIEN_BHYT
            C1Grid(_row, "GHI_CHU") = mGHI_CHU
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    Public Function ToArrayList() As ArrayList
        Try
            ' The positions are fixed and match the order of the full constructor's parameters,
            ' for example index 4 is TU_NGAY and index 10 is GHI_CHU; an error returns Nothing.
            Dim arrReturn As New ArrayList
            arrReturn.Add(mID_QTBHXH)
            arrReturn.Add(mID_DT)
            arrReturn.Add(mID_BHXH)
            arrReturn.Add(mID_CV)
            arrReturn.Add(mTU_NGAY)
            arrReturn.Add(mDEN_NGAY)
            arrReturn.Add(mPTR_NSDLD)
            arrReturn.Add(mPTR_NLD)
            arrReturn.Add(mTIEN_BHXH)
            arrReturn.Add(mTIEN_BHYT)
            arrReturn.Add(mGHI_CHU)
            Return arrReturn
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function

    Public Sub ResetValue()
        Try
            ' This also sets the key to 0, so a reset object no longer points at any stored row.
            mID_QTBHXH = 0
            mID_DT = 0
            mID_BHXH = 0
            mID_CV = 0
            mTU_NGAY = Nothing
            mDEN_NGAY = Nothing
            mPTR_NSDLD = 0
            mPTR_NLD = 0
            mTIEN_BHXH = 0
            mTIEN_BHYT = 0
            mGHI_CHU = ""
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    Public Function Load_QTBHXH1(Optional ID_BHXH As Integer = 0) As DataTable
        Dim sPROC As String
        ' The argument is appended to the procedure name after a space, for example ID_BHXH = 12
        ' gives "spHRM_1QTrBHXH_SEL1 12"; since it is an Integer, the appended text contains only
        ' digits and possibly a minus sign.
        sPROC = "spHRM_1QTrBHXH_SEL1 " & ID_BHXH
        Load_QTBHXH1 = Nothing
        Try
            Load_QTBHXH1 = Db.LoadTable(sPROC, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function

    Public Function Load_QTBHXH(Optional ID_DT As Integer = 0) As DataTable
        Dim sPROC As String
        ' This is built the same way from ID_DT, and the default 0 gives "spHRM_1QTrBHXH_SELBYDT
        ' 0".
        sPROC = "spHRM_1QTrBHXH_SELBYDT " & ID_DT
        Load_QTBHXH = Nothing
        Try
            Load_QTBHXH = Db.LoadTable(sPROC, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function

    Public Function Delete_QTBHXH(Optional ID_BHXH As Integer = 0) As Integer
        Dim iResult As Integer = 0
        Dim sPROC As String = "spHRM_1QTrBHXH_DELBYBHXH"
        Try
            Dim pList() As DbParameter = New DbParameter(0) {}
            ' The value sent is the ID_BHXH argument when it is positive and mID_BHXH otherwise,
            ' passed under the parameter name written on this line.
            pList(0) = New DbParameter("@ID_QTBHXH", IIf(ID_BHXH > 0, ID_BHXH, mID_BHXH), False)
            iResult = Db.Execute(sPROC, pList, False)
            ' The log entry uses the same value that was sent to the procedure.
            LogHelper.SaveToDB(NghiepVu.Xoa, "spHRM_1QTrBHXH_DELBYBHXH" & IIf(ID_BHXH > 0, ID_BHXH, mID_BHXH), "", "", "", "")
            Return iResult
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' As in Delete, only the message is kept in the new exception that reaches the caller.
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Function LoadTable_QTrBHXH(ID_DT As Integer) As DataTable
        Dim sPROC As String
        ' The ID_DT argument is required and is appended after a space, for example 9 gives
        ' "spHRM_1QTrBHXH_SELBYBHXH 9"; a failure returns Nothing.
        sPROC = "spHRM_1QTrBHXH_SELBYBHXH " & ID_DT
        LoadTable_QTrBHXH = Nothing
        Try
            LoadTable_QTrBHXH = Db.LoadTable(sPROC, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function
End Class
