' Holds one record of 23 values and moves it between the database, DataRow objects, C1FlexGrid
' rows and an ArrayList. The values are two integer keys ID_PC and ID_DT, the date NGAY_AD,
' nineteen Double amounts and the text GHI_CHU. Load, Load_PC and the Exist methods call named
' stored procedures through TELDARA.CoreLib.Db; a found row flows through ImportFromDR into the
' private fields, and a missing row clears them through ResetValue. Insert, Update and the delete
' methods send the fields back as procedure parameters and then write an entry through
' LogHelper.SaveToDB. Of the methods that catch errors, only Insert, Update and Delete raise a new
' exception after logging and alerting; the rest return a default result.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Reflection

''' <summary>
''' Several methods take an optional id and use it only when it is above zero; otherwise they fall
''' back to the object's own ID_PC or ID_DT. For example, Delete(0) on an object loaded with ID_PC 7
''' removes record 7, while Delete(12) removes 12 and leaves the object unchanged. The parameter has
''' the same name as the property, so those methods write Me.ID_PC to reach the stored value.
''' </summary>
Public Class bit2QTrPhuCap
    ''' <summary>
    ''' Starts every field at the same empty values ResetValue uses: zero for numbers,
    ''' DateTime.MinValue for NGAY_AD and an empty string for GHI_CHU. A new object and a cleared
    ''' one therefore look alike to callers.
    ''' </summary>
    Public Sub New()
        t_ID_PC = 0
        t_ID_DT = 0
        t_NGAY_AD = DateTime.MinValue
        t_PC_CVU = 0
        t_PC_UDAI = 0
        t_PC_TRACH_NHIEM = 0
        t_PC_THU_HUT = 0
        t_PC_DOC_HAI = 0
        t_PC_KHU_VUC = 0
        t_PC_DAC_THU = 0
        t_PC_DC = 0
        t_PC_CC = 0
        t_PC_CTP = 0
        t_PC_TX = 0
        t_PC_TC = 0
        t_PC_C3 = 0
        t_PC_TG = 0
        t_PC_NG = 0
        t_PC_TN = 0
        t_PC_KHAC = 0
        t_TN_VK = 0
        t_TN_NGHE = 0
        t_GHI_CHU = ""
    End Sub

    ''' <summary>
    ''' Sets each value through its property, in the same order ToArrayList uses. The ID_PC passed
    ''' here is kept on the object, but Insert does not send it and overwrites it once the row is
    ''' written.
    ''' </summary>
    Public Sub New(ByVal ID_PC As Integer, ByVal ID_DT As Integer, ByVal NGAY_AD As Date, ByVal PC_CVU As Double, ByVal PC_UDAI As Double, ByVal PC_TRACH_NHIEM As Double, ByVal PC_THU_HUT As Double, ByVal PC_DOC_HAI As Double, ByVal PC_KHU_VUC As Double, ByVal PC_DAC_THU As Double, ByVal PC_DC As Double, ByVal PC_CC As Double, ByVal PC_CTP As Double, ByVal PC_TX As Double, ByVal PC_TC As Double, ByVal PC_C3 As Double, ByVal PC_TG As Double, ByVal PC_NG As Double, ByVal PC_TN As Double, ByVal PC_KHAC As Double, ByVal TN_VK As Double, ByVal TN_NGHE As Double, ByVal GHI_CHU As String)
        Me.ID_PC = ID_PC
        Me.ID_DT = ID_DT
        Me.NGAY_AD = NGAY_AD
        Me.PC_CVU = PC_CVU
        Me.PC_UDAI = PC_UDAI
        Me.PC_TRACH_NHIEM = PC_TRACH_NHIEM
        Me.PC_THU_HUT = PC_THU_HUT
        Me.PC_DOC_HAI = PC_DOC_HAI
        Me.PC_KHU_VUC = PC_KHU_VUC
        Me.PC_DAC_THU = PC_DAC_THU
        Me.PC_DC = PC_DC
        Me.PC_CC = PC_CC
        Me.PC_CTP = PC_CTP
        Me.PC_TX = PC_TX
        Me.PC_TC = PC_TC
        Me.PC_C3 = PC_C3
        Me.PC_TG = PC_TG
        Me.PC_NG = PC_NG
        Me.PC_TN = PC_TN
        Me.PC_KHAC = PC_KHAC
        Me.TN_VK = TN_VK
        Me.TN_NGHE = TN_NGHE
        Me.GHI_CHU = GHI_CHU
    End Sub
#Region "Properties"
    ''' <summary>
    ''' The backing fields are private at class level and the properties add no checks, so any
    ''' value, including negatives or a zero key, is stored as given.
    ''' </summary>
    Dim t_ID_PC As Integer
    Public Property ID_PC() As Integer
        Get
            Return t_ID_PC
        End Get
        Set(ByVal Value As Integer)
            t_ID_PC = Value
        End Set
    End Property
    Dim t_ID_DT As Integer
    Public Property ID_DT() As Integer
        Get
            Return t_ID_DT
        End Get
        Set(ByVal Value As Integer)
            t_ID_DT = Value
        End Set
    End Property
    ''' <summary>
    ''' DateTime.MinValue marks a missing date throughout the class: the constructor, ResetValue and
    ''' both import methods use it when there is no value.
    ''' </summary>
    Dim t_NGAY_AD As Date
    Public Property NGAY_AD() As Date
        Get
            Return t_NGAY_AD
        End Get
        Set(ByVal Value As Date)
            t_NGAY_AD = Value
        End Set
    End Property
    Dim t_PC_CVU As Double
    Public Property PC_CVU() As Double
        Get
            Return t_PC_CVU
        End Get
        Set(ByVal Value As Double)
            t_PC_CVU = Value
        End Set
    End Property
    Dim t_PC_UDAI As Double
    Public Property PC_UDAI() As Double
        Get
            Return t_PC_UDAI
        End Get
        Set(ByVal Value As Double)
            t_PC_UDAI = Value
        End Set
    End Property
    Dim t_PC_TRACH_NHIEM As Double
    Public Property PC_TRACH_NHIEM() As Double
        Get
            Return t_PC_TRACH_NHIEM
        End Get
        Set(ByVal Value As Double)
            t_PC_TRACH_NHIEM = Value
        End Set
    End Property
    Dim t_PC_THU_HUT As Double
    Public Property PC_THU_HUT() As Double
        Get
            Return t_PC_THU_HUT
        End Get
        Set(ByVal Value As Double)
            t_PC_THU_HUT = Value
        End Set
    End Property
    Dim t_PC_DOC_HAI As Double
    Public Property PC_DOC_HAI() As Double
        Get
            Return t_PC_DOC_HAI
        End Get
        Set(ByVal Value As Double)
            t_PC_DOC_HAI = Value
        End Set
    End Property
    Dim t_PC_KHU_VUC As Double
    Public Property PC_KHU_VUC() As Double
        Get
            Return t_PC_KHU_VUC
        End Get
        Set(ByVal Value As Double)
            t_PC_KHU_VUC = Value
        End Set
    End Property
    Dim t_PC_DAC_THU As Double
    Public Property PC_DAC_THU() As Double
        Get
            Return t_PC_DAC_THU
        End Get
        Set(ByVal Value As Double)
            t_PC_DAC_THU = Value
        End Set
    End Property
    Dim t_PC_DC As Double
    Public Property PC_DC() As Double
        Get
            Return t_PC_DC
        End Get
        Set(ByVal Value As Double)
            t_PC_DC = Value
        End Set
    End Property
    Dim t_PC_CC As Double
    Public Property PC_CC() As Double
        Get
            Return t_PC_CC
        End Get
        Set(ByVal Value As Double)
            t_PC_CC = Value
        End Set
    End Property
    Dim t_PC_CTP As Double
    Public Property PC_CTP() As Double
        Get
            Return t_PC_CTP
        End Get
        Set(ByVal Value As Double)
            t_PC_CTP = Value
        End Set
    End Property
    Dim t_PC_TX As Double
    Public Property PC_TX() As Double
        Get
            Return t_PC_TX
        End Get
        Set(ByVal Value As Double)
            t_PC_TX = Value
        End Set
    End Property
    Dim t_PC_TC As Double
    Public Property PC_TC() As Double
        Get
            Return t_PC_TC
        End Get
        Set(ByVal Value As Double)
            t_PC_TC = Value
        End Set
    End Property
    Dim t_PC_C3 As Double
    Public Property PC_C3() As Double
        Get
            Return t_PC_C3
        End Get
        Set(ByVal Value As Double)
            t_PC_C3 = Value
        End Set
    End Property
    Dim t_PC_TG As Double
    Public Property PC_TG() As Double
        Get
            Return t_PC_TG
        End Get
        Set(ByVal Value As Double)
            t_PC_TG = Value
        End Set
    End Property
    Dim t_PC_NG As Double
    Public Property PC_NG() As Double
        Get
            Return t_PC_NG
        End Get
        Set(ByVal Value As Double)
            t_PC_NG = Value
        End Set
    End Property
    Dim t_PC_TN As Double
    Public Property PC_TN() As Double
        Get
            Return t_PC_TN
        End Get
        Set(ByVal Value As Double)
            t_PC_TN = Value
        End Set
    End Property
    Dim t_PC_KHAC As Double
    Public Property PC_KHAC() As Double
        Get
            Return t_PC_KHAC
        End Get
        Set(ByVal Value As Double)
            t_PC_KHAC = Value
        End Set
    End Property
    Dim t_TN_VK As Double
    Public Property TN_VK() As Double
        Get
            Return t_TN_VK
        End Get
        Set(ByVal Value As Double)
            t_TN_VK = Value
        End Set
    End Property
    Dim t_TN_NGHE As Double
    Public Property TN_NGHE() As Double
        Get
            Return t_TN_NGHE
        End Get
        Set(ByVal Value As Double)
            t_TN_NGHE = Value
        End Set
    End Property
    ''' <summary>
    ''' An empty string is the no-value marker for this field, set by the constructor, ResetValue
    ''' and both import methods in place of DBNull.
    ''' </summary>
    Dim t_GHI_CHU As String
    Public Property GHI_CHU() As String
        Get
            Return t_GHI_CHU
        End Get
        Set(ByVal Value As String)
            t_GHI_CHU = Value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Reads one record by key through HRM_QTRPC_SEL. The key is the argument when it is above
    ''' zero, otherwise the object's current ID_PC, so calling Load() with no argument refreshes the
    ''' object from the database.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_PC As Integer = 0)
        Dim sSQL As String = "HRM_QTRPC_SEL"
        Try
            Dim dtb As System.Data.DataTable
            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("_ID_PC", IIf(ID_PC > 0, ID_PC, Me.ID_PC), False)

            dtb = TELDARA.CoreLib.Db.LoadTable(sSQL, args, False)
            ' Only the first row is used. When no row comes back, every field including ID_PC is
            ' cleared, so a caller can test ID_PC = 0 afterwards to see that nothing was found.
            If dtb.Rows.Count > 0 Then
                ImportFromDR(dtb.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' Errors reaching this handler come from the database call, before any field has
            ' changed, so the object keeps its previous values. The error is logged and shown but
            ' not raised.
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the whole result of HRM_QTRPC_SEL_ALL, or Nothing when the call fails, so callers
    ''' must check for Nothing before binding it.
    ''' </summary>
    Public Function LoadTable() As System.Data.DataTable
        Dim sSQL As String
        sSQL = "HRM_QTRPC_SEL_ALL"
        Dim dtTemp As System.Data.DataTable = Nothing
        Try
            dtTemp = TELDARA.CoreLib.Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return dtTemp
    End Function

    ''' <summary>
    ''' Sends every field except ID_PC to HRM_QTRPC_INS and returns whatever Db.Execute reports for
    ''' that call.
    ''' </summary>
    Public Function Insert() As Integer
        Dim sSQL As String
        Dim iResult As Integer
        sSQL = "HRM_QTRPC_INS"
        Try
            ' Holds 22 parameters, indexes 0 to 21, in field order with ID_PC left out. Update
            ' uses the same names with _ID_PC added first.
            Dim args(21) As TELDARA.CoreLib.DbParameter

            args(0) = New TELDARA.CoreLib.DbParameter("_ID_DT", ID_DT, False)
            args(1) = New TELDARA.CoreLib.DbParameter("_NGAY_AD", NGAY_AD, False)
            args(2) = New TELDARA.CoreLib.DbParameter("_PC_CVU", PC_CVU, False)
            args(3) = New TELDARA.CoreLib.DbParameter("_PC_UDAI", PC_UDAI, False)
            args(4) = New TELDARA.CoreLib.DbParameter("_PC_TRACH_NHIEM", PC_TRACH_NHIEM, False)
            args(5) = New TELDARA.CoreLib.DbParameter("_PC_THU_HUT", PC_THU_HUT, False)
            args(6) = New TELDARA.CoreLib.DbParameter("_PC_DOC_HAI", PC_DOC_HAI, False)
            args(7) = New TELDARA.CoreLib.DbParameter("_PC_KHU_VUC", PC_KHU_VUC, False)
            args(8) = New TELDARA.CoreLib.DbParameter("_PC_DAC_THU", PC_DAC_THU, False)
            args(9) = New TELDARA.CoreLib.DbParameter("_PC_DC", PC_DC, False)
            args(10) = New TELDARA.CoreLib.DbParameter("_PC_CC", PC_CC, False)
            args(11) = New TELDARA.CoreLib.DbParameter("_PC_CTP", PC_CTP, False)
            args(12) = New TELDARA.CoreLib.DbParameter("_PC_TX", PC_TX, False)
            args(13) = New TELDARA.CoreLib.DbParameter("_PC_TC", PC_TC, False)
            args(14) = New TELDARA.CoreLib.DbParameter("_PC_C3", PC_C3, False)
            args(15) = New TELDARA.CoreLib.DbParameter("_PC_TG", PC_TG, False)
            args(16) = New TELDARA.CoreLib.DbParameter("_PC_NG", PC_NG, False)
            args(17) = New TELDARA.CoreLib.DbParameter("_PC_TN", PC_TN, False)
            args(18) = New TELDARA.CoreLib.DbParameter("_PC_KHAC", PC_KHAC, False)
            args(19) = New TELDARA.CoreLib.DbParameter("_TN_VK", TN_VK, False)
            args(20) = New TELDARA.CoreLib.DbParameter("_TN_NGHE", TN_NGHE, False)
            args(21) = New TELDARA.CoreLib.DbParameter("_GHI_CHU", GHI_CHU, False)

            iResult = TELDARA.CoreLib.Db.Execute(sSQL, args, False)
            ' This must run after the insert has executed, because it reads the identity value
            ' this session's insert made into ID_PC. The log call below depends on it, and so does
            ' any caller that goes on to Update or Delete this object.
            ID_PC = CInt(TELDARA.CoreLib.Db.ExecuteScalar("SELECT @@IDENTITY", False))
            ' Writes a log entry whose text joins the table name and the new key with no
            ' separator; for example, key 57 gives "HRM_QTrPhuCap57".
            TELDARA.CoreLib.LogHelper.SaveToDB(21, "HRM_QTrPhuCap" & CStr(ID_PC), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            ' The caller receives a plain Exception carrying the original message, after the alert
            ' has already been shown here.
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Sends all 23 fields, key first, to HRM_QTRPC_UPD. ID_PC must already hold the stored
    ''' record's key, set by Load, ImportFromDR, Insert or the constructor.
    ''' </summary>
    Public Function Update() As Integer
        Dim sSQL As String
        Dim iResult As Integer
        sSQL = "HRM_QTRPC_UPD"
        Try
            Dim args(22) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("_ID_PC", ID_PC, False)
            args(1) = New TELDARA.CoreLib.DbParameter("_ID_DT", ID_DT, False)
            args(2) = New TELDARA.CoreLib.DbParameter("_NGAY_AD", NGAY_AD, False)
            args(3) = New TELDARA.CoreLib.DbParameter("_PC_CVU", PC_CVU, False)
            args(4) = New TELDARA.CoreLib.DbParameter("_PC_UDAI", PC_UDAI, False)
            args(5) = New TELDARA.CoreLib.DbParameter("_PC_TRACH_NHIEM", PC_TRACH_NHIEM, False)
            args(6) = New TELDARA.CoreLib.DbParameter("_PC_THU_HUT", PC_THU_HUT, False)
            args(7) = New TELDARA.CoreLib.DbParameter("_PC_DOC_HAI", PC_DOC_HAI, False)
            args(8) = New TELDARA.CoreLib.DbParameter("_PC_KHU_VUC", PC_KHU_VUC, False)
            args(9) = New TELDARA.CoreLib.DbParameter("_PC_DAC_THU", PC_DAC_THU, False)
            args(10) = New TELDARA.CoreLib.DbParameter("_PC_DC", PC_DC, False)
            args(11) = New TELDARA.CoreLib.DbParameter("_PC_CC", PC_CC, False)
            args(12) = New TELDARA.CoreLib.DbParameter("_PC_CTP", PC_CTP, False)
            args(13) = New TELDARA.CoreLib.DbParameter("_PC_TX", PC_TX, False)
            args(14) = New TELDARA.CoreLib.DbParameter("_PC_TC", PC_TC, False)
            args(15) = New TELDARA.CoreLib.DbParameter("_PC_C3", PC_C3, False)
            args(16) = New TELDARA.CoreLib.DbParameter("_PC_TG", PC_TG, False)
            args(17) = New TELDARA.CoreLib.DbParameter("_PC_NG", PC_NG, False)
            args(18) = New TELDARA.CoreLib.DbParameter("_PC_TN", PC_TN, False)
            args(19) = New TELDARA.CoreLib.DbParameter("_PC_KHAC", PC_KHAC, False)
            args(20) = New TELDARA.CoreLib.DbParameter("_TN_VK", TN_VK, False)
            args(21) = New TELDARA.CoreLib.DbParameter("_TN_NGHE", TN_NGHE, False)
            args(22) = New TELDARA.CoreLib.DbParameter("_GHI_CHU", GHI_CHU, False)

            ' Execute runs before the log call, so an update that fails is never logged. The log
            ' call sits in the same Try, so a logging failure is reported as an update failure
            ' even though the row was already written.
            iResult = TELDARA.CoreLib.Db.Execute(sSQL, args, False)
            ' Uses the same key text as Insert but a different first argument, so the two kinds of
            ' entry can be told apart by that code.
            TELDARA.CoreLib.LogHelper.SaveToDB(31, "HRM_QTrPhuCap" & CStr(ID_PC), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Removes one record through HRM_QTRPC_DEL, choosing the key the same way Load does. The
    ''' object's fields are left untouched, so after deleting its own record it still holds the old
    ''' values and ID_PC.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_PC As Integer = 0) As Integer
        Dim sSQL As String
        Dim iResult As Integer
        sSQL = "HRM_QTRPC_DEL"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter

            args(0) = New TELDARA.CoreLib.DbParameter("_ID_PC", IIf(ID_PC > 0, ID_PC, Me.ID_PC), False)

            iResult = TELDARA.CoreLib.Db.Execute(sSQL, args, False)
            ' Works out the key again with the same IIf, so the log entry names the record
            ' actually passed to the procedure.
            TELDARA.CoreLib.LogHelper.SaveToDB(40, "HRM_QTrPhuCap" & CStr(IIf(ID_PC > 0, ID_PC, Me.ID_PC)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Returns True only when HRM_QTRPC_EXIST returns a scalar that converts to an integer above
    ''' zero. A failed call, or a result CInt cannot convert such as DBNull, is caught and also ends
    ''' in False, so False does not always mean the record is absent.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_PC As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "HRM_QTRPC_EXIST"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("_ID_PC", IIf(ID_PC > 0, ID_PC, Me.ID_PC), False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(sSQL, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Passes two keys to HRM_QTRPC_EXIST_EX_ID, and each falls back to the object's ID_PC when its
    ''' argument is not above zero. Calling it with no arguments on an object with ID_PC 9 therefore
    ''' sends 9 for both. The result rule is the same as in Exist.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ID_PC As Integer = 0, Optional ByVal ExID_PC As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "HRM_QTRPC_EXIST_EX_ID"
        Try
            Dim args(1) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("_ID_PC", IIf(ID_PC > 0, ID_PC, Me.ID_PC), False)
            args(1) = New TELDARA.CoreLib.DbParameter("_ExID_PC", IIf(ExID_PC > 0, ExID_PC, Me.ID_PC), False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(sSQL, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies a row into the fields, turning each DBNull into the class's empty value. The row must
    ''' contain all 23 columns. A missing column, or a value that cannot convert, raises inside the
    ''' Try and stops the copy there: earlier fields hold the new row's values and later ones keep
    ''' their old values. The error is logged and shown but not passed on, so Load cannot tell a
    ''' partial import from a full one.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_QTrPhuCap As System.Data.DataRow)
        Try
            If IsDBNull(drHRM_QTrPhuCap("ID_PC")) Then
                ID_PC = 0
            Else
                ID_PC = drHRM_QTrPhuCap("ID_PC")
            End If
            If IsDBNull(drHRM_QTrPhuCap("ID_DT")) Then
                ID_DT = 0
            Else
                ID_DT = drHRM_QTrPhuCap("ID_DT")
            End If
            If IsDBNull(drHRM_QTrPhuCap("NGAY_AD")) Then
                NGAY_AD = DateTime.MinValue
            Else
                NGAY_AD = drHRM_QTrPhuCap("NGAY_AD")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_CVU")) Then
                PC_CVU = 0
            Else
                ' The Object from the row is converted to the property's type on assignment, for
                ' example a Decimal column value becomes a Double. This relies on implicit
                ' conversion rather than an explicit cast.
                PC_CVU = drHRM_QTrPhuCap("PC_CVU")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_UDAI")) Then
                PC_UDAI = 0
            Else
                PC_UDAI = drHRM_QTrPhuCap("PC_UDAI")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_TRACH_NHIEM")) Then
                PC_TRACH_NHIEM = 0
            Else
                PC_TRACH_NHIEM = drHRM_QTrPhuCap("PC_TRACH_NHIEM")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_THU_HUT")) Then
                PC_THU_HUT = 0
            Else
                PC_THU_HUT = drHRM_QTrPhuCap("PC_THU_HUT")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_DOC_HAI")) Then
                PC_DOC_HAI = 0
            Else
                PC_DOC_HAI = drHRM_QTrPhuCap("PC_DOC_HAI")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_KHU_VUC")) Then
                PC_KHU_VUC = 0
            Else
                PC_KHU_VUC = drHRM_QTrPhuCap("PC_KHU_VUC")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_DAC_THU")) Then
                PC_DAC_THU = 0
            Else
                PC_DAC_THU = drHRM_QTrPhuCap("PC_DAC_THU")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_DC")) Then
                PC_DC = 0
            Else
                PC_DC = drHRM_QTrPhuCap("PC_DC")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_CC")) Then
                PC_CC = 0
            Else
                PC_CC = drHRM_QTrPhuCap("PC_CC")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_CTP")) Then
                PC_CTP = 0
            Else
                PC_CTP = drHRM_QTrPhuCap("PC_CTP")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_TX")) Then
                PC_TX = 0
            Else
                PC_TX = drHRM_QTrPhuCap("PC_TX")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_TC")) Then
                PC_TC = 0
            Else
                PC_TC = drHRM_QTrPhuCap("PC_TC")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_C3")) Then
                PC_C3 = 0
            Else
                PC_C3 = drHRM_QTrPhuCap("PC_C3")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_TG")) Then
                PC_TG = 0
            Else
                PC_TG = drHRM_QTrPhuCap("PC_TG")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_NG")) Then
                PC_NG = 0
            Else
                PC_NG = drHRM_QTrPhuCap("PC_NG")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_TN")) Then
                PC_TN = 0
            Else
                PC_TN = drHRM_QTrPhuCap("PC_TN")
            End If
            If IsDBNull(drHRM_QTrPhuCap("PC_KHAC")) Then
                PC_KHAC = 0
            Else
                PC_KHAC = drHRM_QTrPhuCap("PC_KHAC")
            End If
            If IsDBNull(drHRM_QTrPhuCap("TN_VK")) Then
                TN_VK = 0
            Else
                TN_VK = drHRM_QTrPhuCap("TN_VK")
            End If
            If IsDBNull(drHRM_QTrPhuCap("TN_NGHE")) Then
                TN_NGHE = 0
            Else
                TN_NGHE = drHRM_QTrPhuCap("TN_NGHE")
            End If
            If IsDBNull(drHRM_QTrPhuCap("GHI_CHU")) Then
                GHI_CHU = ""
            Else
                GHI_CHU = drHRM_QTrPhuCap("GHI_CHU")
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same mapping as ImportFromDR but reads the cells of one grid row by column name, so
    ''' the grid needs a column for each of the 23 names. A bad _row index or a missing column stops
    ''' the copy part way, as in ImportFromDR.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If IsDBNull(C1Grid(_row, "ID_PC")) Then
                ID_PC = 0
            Else
                ID_PC = C1Grid(_row, "ID_PC")
            End If
            If IsDBNull(C1Grid(_row, "ID_DT")) Then
                ID_DT = 0
            Else
                ID_DT = C1Grid(_row, "ID_DT")
            End If
            If IsDBNull(C1Grid(_row, "NGAY_AD")) Then
                NGAY_AD = DateTime.MinValue
            Else
                NGAY_AD = C1Grid(_row, "NGAY_AD")
            End If
            If IsDBNull(C1Grid(_row, "PC_CVU")) Then
                PC_CVU = 0
            Else
                PC_CVU = C1Grid(_row, "PC_CVU")
            End If
            If IsDBNull(C1Grid(_row, "PC_UDAI")) Then
                PC_UDAI = 0
            Else
                PC_UDAI = C1Grid(_row, "PC_UDAI")
            End If
            If IsDBNull(C1Grid(_row, "PC_TRACH_NHIEM")) Then
                PC_TRACH_NHIEM = 0
            Else
                PC_TRACH_NHIEM = C1Grid(_row, "PC_TRACH_NHIEM")
            End If
            If IsDBNull(C1Grid(_row, "PC_THU_HUT")) Then
                PC_THU_HUT = 0
            Else
                PC_THU_HUT = C1Grid(_row, "PC_THU_HUT")
            End If
            If IsDBNull(C1Grid(_row, "PC_DOC_HAI")) Then
                PC_DOC_HAI = 0
            Else
                PC_DOC_HAI = C1Grid(_row, "PC_DOC_HAI")
            End If
            If IsDBNull(C1Grid(_row, "PC_KHU_VUC")) Then
                PC_KHU_VUC = 0
            Else
                PC_KHU_VUC = C1Grid(_row, "PC_KHU_VUC")
            End If
            If IsDBNull(C1Grid(_row, "PC_DAC_THU")) Then
                PC_DAC_THU = 0
            Else
                PC_DAC_THU = C1Grid(_row, "PC_DAC_THU")
            End If
            If IsDBNull(C1Grid(_row, "PC_DC")) Then
                PC_DC = 0
            Else
                PC_DC = C1Grid(_row, "PC_DC")
            End If
            If IsDBNull(C1Grid(_row, "PC_CC")) Then
                PC_CC = 0
            Else
                PC_CC = C1Grid(_row, "PC_CC")
            End If
            If IsDBNull(C1Grid(_row, "PC_CTP")) Then
                PC_CTP = 0
            Else
                PC_CTP = C1Grid(_row, "PC_CTP")
            End If
            If IsDBNull(C1Grid(_row, "PC_TX")) Then
                PC_TX = 0
            Else
                PC_TX = C1Grid(_row, "PC_TX")
            End If
            If IsDBNull(C1Grid(_row, "PC_TC")) Then
                PC_TC = 0
            Else
                PC_TC = C1Grid(_row, "PC_TC")
            End If
            If IsDBNull(C1Grid(_row, "PC_C3")) Then
                PC_C3 = 0
            Else
                PC_C3 = C1Grid(_row, "PC_C3")
            End If
            If IsDBNull(C1Grid(_row, "PC_TG")) Then
                PC_TG = 0
            Else
                PC_TG = C1Grid(_row, "PC_TG")
            End If
            If IsDBNull(C1Grid(_row, "PC_NG")) Then
                PC_NG = 0
            Else
                PC_NG = C1Grid(_row, "PC_NG")
            End If
            If IsDBNull(C1Grid(_row, "PC_TN")) Then
                PC_TN = 0
            Else
                PC_TN = C1Grid(_row, "PC_TN")
            End If
            If IsDBNull(C1Grid(_row, "PC_KHAC")) Then
                PC_KHAC = 0
            Else
                PC_KHAC = C1Grid(_row, "PC_KHAC")
            End If
            If IsDBNull(C1Grid(_row, "TN_VK")) Then
                TN_VK = 0
            Else
                TN_VK = C1Grid(_row, "TN_VK")
            End If
            If IsDBNull(C1Grid(_row, "TN_NGHE")) Then
                TN_NGHE = 0
            Else
                TN_NGHE = C1Grid(_row, "TN_NGHE")
            End If
            If IsDBNull(C1Grid(_row, "GHI_CHU")) Then
                GHI_CHU = ""
            Else
                GHI_CHU = C1Grid(_row, "GHI_CHU")
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every field into an existing row by column name. Empty values are written as they
    ''' are, so zero, DateTime.MinValue and "" land in the row rather than DBNull. A row that began
    ''' with nulls and passes through ImportFromDR and then ExportToDR comes back holding those
    ''' values instead.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As System.Data.DataRow)
        Try
            dr("ID_PC") = ID_PC
            dr("ID_DT") = ID_DT
            dr("NGAY_AD") = NGAY_AD
            dr("PC_CVU") = PC_CVU
            dr("PC_UDAI") = PC_UDAI
            dr("PC_TRACH_NHIEM") = PC_TRACH_NHIEM
            dr("PC_THU_HUT") = PC_THU_HUT
            dr("PC_DOC_HAI") = PC_DOC_HAI
            dr("PC_KHU_VUC") = PC_KHU_VUC
            dr("PC_DAC_THU") = PC_DAC_THU
            dr("PC_DC") = PC_DC
            dr("PC_CC") = PC_CC
            dr("PC_CTP") = PC_CTP
            dr("PC_TX") = PC_TX
            dr("PC_TC") = PC_TC
            dr("PC_C3") = PC_C3
            dr("PC_TG") = PC_TG
            dr("PC_NG") = PC_NG
            dr("PC_TN") = PC_TN
            dr("PC_KHAC") = PC_KHAC
            dr("TN_VK") = TN_VK
            dr("TN_NGHE") = TN_NGHE
            dr("GHI_CHU") = GHI_CHU
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try

    End Sub

    ''' <summary>
    ''' The grid is typed as Object, so each assignment goes through late binding to its default
    ''' indexer. Any object with a (row, name) indexer works, and a missing column or row fails only
    ''' at run time.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_PC") = ID_PC
            C1Grid(_row, "ID_DT") = ID_DT
            C1Grid(_row, "NGAY_AD") = NGAY_AD
            C1Grid(_row, "PC_CVU") = PC_CVU
            C1Grid(_row, "PC_UDAI") = PC_UDAI
            C1Grid(_row, "PC_TRACH_NHIEM") = PC_TRACH_NHIEM
            C1Grid(_row, "PC_THU_HUT") = PC_THU_HUT
            C1Grid(_row, "PC_DOC_HAI") = PC_DOC_HAI
            C1Grid(_row, "PC_KHU_VUC") = PC_KHU_VUC
            C1Grid(_row, "PC_DAC_THU") = PC_DAC_THU
            C1Grid(_row, "PC_DC") = PC_DC
            C1Grid(_row, "PC_CC") = PC_CC
            C1Grid(_row, "PC_CTP") = PC_CTP
            C1Grid(_row, "PC_TX") = PC_TX
            C1Grid(_row, "PC_TC") = PC_TC
            C1Grid(_row, "PC_C3") = PC_C3
            C1Grid(_row, "PC_TG") = PC_TG
            C1Grid(_row, "PC_NG") = PC_NG
            C1Grid(_row, "PC_TN") = PC_TN
            C1Grid(_row, "PC_KHAC") = PC_KHAC
            C1Grid(_row, "TN_VK") = TN_VK
            C1Grid(_row, "TN_NGHE") = TN_NGHE
            C1Grid(_row, "GHI_CHU") = GHI_CHU
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the 23 values in constructor parameter order, so item 0 is ID_PC and item 22 is
    ''' GHI_CHU. Code that reads the list by position depends on this order.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim alReturn As New ArrayList
            alReturn.Add(ID_PC)
            alReturn.Add(ID_DT)
            alReturn.Add(NGAY_AD)
            alReturn.Add(PC_CVU)
            alReturn.Add(PC_UDAI)
            alReturn.Add(PC_TRACH_NHIEM)
            alReturn.Add(PC_THU_HUT)
            alReturn.Add(PC_DOC_HAI)
            alReturn.Add(PC_KHU_VUC)
            alReturn.Add(PC_DAC_THU)
            alReturn.Add(PC_DC)
            alReturn.Add(PC_CC)
            alReturn.Add(PC_CTP)
            alReturn.Add(PC_TX)
            alReturn.Add(PC_TC)
            alReturn.Add(PC_C3)
            alReturn.Add(PC_TG)
            alReturn.Add(PC_NG)
            alReturn.Add(PC_TN)
            alReturn.Add(PC_KHAC)
            alReturn.Add(TN_VK)
            alReturn.Add(TN_NGHE)
            alReturn.Add(GHI_CHU)
            Return alReturn
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Clears every field to the same values the parameterless constructor sets; Load and Load_PC
    ''' call it when their query returns no rows. The assignments run in a different order from the
    ''' fields, but each one is independent, so the order has no effect.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_PC = 0
            ID_DT = 0
            PC_CVU = 0
            PC_UDAI = 0
            PC_TRACH_NHIEM = 0
            PC_THU_HUT = 0
            PC_DOC_HAI = 0
            PC_KHU_VUC = 0
            PC_DAC_THU = 0
            PC_DC = 0
            PC_CC = 0
            PC_CTP = 0
            PC_TX = 0
            PC_TC = 0
            PC_C3 = 0
            PC_TG = 0
            PC_NG = 0
            PC_TN = 0
            PC_KHAC = 0
            GHI_CHU = ""
            TN_VK = 0
            TN_NGHE = 0
            NGAY_AD = DateTime.MinValue
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try

    End Sub
    ''' <summary>
    ''' Deletes through HRM_QTRPC_DELALLQTCT using a record's ID_DT rather than its own key, falling
    ''' back to the object's ID_DT when the argument is not above zero. Unlike Delete, it does not
    ''' raise on failure. It writes the message to a file log, shows it without the
    ''' App.Message_Error prefix, and returns 0 when the procedure call itself fails, because
    ''' iResult was never set.
    ''' </summary>
    Public Function Delete_AllQTCT(Optional ByVal ID_DT As Long = 0) As Integer
        Dim iResult As Integer
        Dim strSQL As String = "HRM_QTRPC_DELALLQTCT"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter
            ' The argument is a Long while the property is an Integer, so IIf returns whichever
            ' value was chosen, boxed as its own type. For example, Delete_AllQTCT(15) sends a
            ' Long 15, while Delete_AllQTCT() sends the Integer held in ID_DT.
            args(0) = New TELDARA.CoreLib.DbParameter("_ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            iResult = TELDARA.CoreLib.Db.Execute(strSQL, args, False)
            TELDARA.CoreLib.LogHelper.SaveToDB(40, "HRM_QTRPC_DELALLQTCT ID_DT = " & CStr(IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Delete_AllQTCT", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Runs the same procedure and log entry as Delete, but takes a Long key and swallows errors
    ''' after writing them to the file log. It returns 0 if the procedure call fails, so callers
    ''' that must not receive an exception can use it instead of Delete.
    ''' </summary>
    Public Function Delete_All(Optional ByVal ID_PC As Long = 0) As Integer
        Dim sSQL As String
        Dim iResult As Integer
        sSQL = "HRM_QTRPC_DEL"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter

            args(0) = New TELDARA.CoreLib.DbParameter("_ID_PC", IIf(ID_PC > 0, ID_PC, Me.ID_PC), False)

            iResult = TELDARA.CoreLib.Db.Execute(sSQL, args, False)
            TELDARA.CoreLib.LogHelper.SaveToDB(40, "HRM_QTrPhuCap" & CStr(IIf(ID_PC > 0, ID_PC, Me.ID_PC)), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Delete_AllQTCT", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Loads every record for one ID_DT, highest ID_PC first, by building the SQL text directly.
    ''' The argument is not replaced by the object's ID_DT, so calling it with no argument asks for
    ''' ID_DT = 0. On failure it returns the empty DataTable created below rather than Nothing.
    ''' </summary>
    Public Function LoadID_DT(Optional ByVal ID_DT As Integer = 0) As System.Data.DataTable
        Dim strSQL As String
        Dim dtTemp As System.Data.DataTable
        ' The integer is concatenated into the text, so for example 42 gives "SELECT * FROM
        ' HRM_QTrPhuCap WHERE ID_DT=42 ORDER BY ID_PC DESC".
        strSQL = "SELECT * FROM HRM_QTrPhuCap WHERE ID_DT=" & ID_DT & " ORDER BY ID_PC DESC"
        dtTemp = New System.Data.DataTable
        Try
            dtTemp = TELDARA.CoreLib.Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "LoadID_DT", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return dtTemp
    End Function
    ''' <summary>
    ''' Reads the HRM_DM_BO_PHAN table ordered by ID_BP. Any nonzero argument, negative included,
    ''' filters on BP_ME, and zero returns every row. Like LoadID_DT, it returns an empty table when
    ''' the query fails.
    ''' </summary>
    Public Function LoadBP(Optional ByVal ID_BP_ME As Integer = 0) As System.Data.DataTable
        Dim strSQL As String
        Dim dtTemp As System.Data.DataTable
        If ID_BP_ME <> 0 Then
            strSQL = "SELECT * FROM HRM_DM_BO_PHAN WHERE BP_ME=" & ID_BP_ME & " ORDER BY ID_BP"
        Else
            strSQL = "SELECT * FROM HRM_DM_BO_PHAN ORDER BY ID_BP"
        End If

        dtTemp = New System.Data.DataTable
        Try
            dtTemp = TELDARA.CoreLib.Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "LoadID_DT", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return dtTemp
    End Function

    ''' <summary>
    ''' Works like Load, but selects by ID_DT through HRM_QTRPC_SEL_PC_DT and keeps only the first
    ''' returned row, so which record the object ends up holding depends on the order the procedure
    ''' returns. When no rows come back, the object is cleared with ID_DT included, so a second call
    ''' with no argument then sends ID_DT 0.
    ''' </summary>
    Public Sub Load_PC(Optional ByVal ID_DT As Integer = 0)
        Dim sSQL As String = "HRM_QTRPC_SEL_PC_DT"
        Try
            Dim dtb As System.Data.DataTable
            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("_ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)

            dtb = TELDARA.CoreLib.Db.LoadTable(sSQL, args, False)
            If dtb.Rows.Count > 0 Then
                ImportFromDR(dtb.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Load_PC", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the procedure returns at least one row for the chosen ID_DT. Errors are
    ''' written to the file log and shown, and the method then returns False.
    ''' </summary>
    Public Function Exist_PC(Optional ByVal ID_DT As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "HRM_ASSETORG_ASSETORG_SEL_DT_PC"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("_ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            If TELDARA.CoreLib.Db.LoadTable(sSQL, args, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exist_PC", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Sorts a row by its Xem_Sua value and returns -1, 0 or 1, rewriting Xem_Sua in some cases. A
    ''' value of -1 returns -1 and 0 returns 1, both without looking at NGAY_AD or changing the row.
    ''' For any other value, NGAY_AD is checked: when it is DBNull the row gets Xem_Sua 2,
    ''' strComment names the gap and the result is 0; otherwise Xem_Sua becomes 1, strComment is
    ''' cleared and the result is 1. There is no Try here, so a row lacking either column raises to
    ''' the caller.
    ''' </summary>
    Public Function IsValidTrans(ByRef TransRow As DataRow, ByRef dtTK As DataTable, Optional ByRef strComment As String = "") As Integer
        '-1 ngoài phạm vi quản lý
        '0 có quyền xem
        '1 có quyền sửa
        '2 tự đánh giá
        If TELDARA.Extensions.DataHelper.GetValue(TransRow("Xem_Sua"), 0) = -1 Then
            Return -1
        ElseIf TELDARA.Extensions.DataHelper.GetValue(TransRow("Xem_Sua"), 0) = 0 Then
            Return 1
        ElseIf IsDBNull(TransRow("NGAY_AD")) Then
            strComment = "Missing NGAY_AD"
            ' For example, a row with Xem_Sua 3 and no NGAY_AD returns 0 and now holds 2. A second
            ' call on that row takes the same branch again, since 2 is neither -1 nor 0, and keeps
            ' returning 0 until NGAY_AD is filled in.
            TransRow("Xem_Sua") = 2
            Return 0
        Else
            strComment = ""
            ' Once set to 1, the row keeps reaching this branch on later calls, because 1 is
            ' neither -1 nor 0. It moves to the other branch only if NGAY_AD later becomes DBNull.
            TransRow("Xem_Sua") = 1
            Return 1
        End If
    End Function
End Class
