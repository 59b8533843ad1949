' Holds one record of six fields and moves it between stored procedures, DataRows and C1FlexGrid
' rows. Load, ImportFromDR and ImportFromC1R fill the private fields, and Insert, Update and
' Delete send them to stored procedures through Db. ExportToDR, ExportToC1R and ToArrayList copy
' the fields back out. ID_PS_SUB1 is the record key: Insert sets it from the procedure's scalar
' result, and Load, Delete and Exist fall back to it when no positive id is passed. Every method
' logs and alerts on failure, but only Insert, Update and Delete rethrow; the rest return defaults
' or leave fields as they were.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.Controls
Imports TELDARA.Report
Imports TELDARA.ExcelHelper
Imports C1.Win.C1FlexGrid
Imports TELDARA.OpenXML
Public Class bit2PSSanXuat2DT_Class

#Region " Member Variables "
    ''' <summary>
    ''' Record key sent to Load, Update, Delete and Exist; Insert overwrites it with the value the
    ''' insert procedure returns.
    ''' </summary>
    Private m_ID_PS_SUB1 As Integer
	''' <summary>
	''' Key passed by callers to LoadTable(_ID_PS), which uses it to search for rows.
	''' </summary>
	Private m_ID_PS As Integer
	Private m_ID_DT As Integer
	Private m_NGAY_CONG As Double
	Private m_GHI_CHU As String
	Private m_THANH_TIEN As Double
#End Region

#Region " Constructors "
	''' <summary>
	''' Starts with the same values ResetValue sets: zero numbers and an empty note string, so
	''' GHI_CHU is never Nothing on a new instance.
	''' </summary>
	Public Sub New()
        m_ID_PS_SUB1 = 0
        m_ID_PS = 0
        m_ID_DT = 0
        m_NGAY_CONG = 0
        m_GHI_CHU = ""
        m_THANH_TIEN = 0
    End Sub

    ''' <summary>
    ''' Copies every argument as given, with no checks, so a caller can build an object with any
    ''' key, including 0.
    ''' </summary>
    Public Sub New(ByVal _ID_PS_SUB1 As Integer, ByVal _ID_PS As Integer, ByVal _ID_DT As Integer, ByVal _NGAY_CONG As Double, ByVal _GHI_CHU As String, ByVal _THANH_TIEN As Double)
        m_ID_PS_SUB1 = _ID_PS_SUB1
		m_ID_PS = _ID_PS
		m_ID_DT = _ID_DT
		m_NGAY_CONG = _NGAY_CONG
		m_GHI_CHU = _GHI_CHU
		m_THANH_TIEN = _THANH_TIEN
    End Sub
#End Region

#Region " Properties "
    Public Property ID_PS_SUB1() As Integer
        Get
            Return m_ID_PS_SUB1
        End Get
        Set(ByVal Value As Integer)
            m_ID_PS_SUB1 = Value
        End Set
    End Property

    Public Property ID_PS() As Integer
        Get
            Return m_ID_PS
        End Get
        Set(ByVal Value As Integer)
            m_ID_PS = Value
        End Set
	End Property

    Public Property ID_DT() As Integer
        Get
            Return m_ID_DT
        End Get
        Set(ByVal Value As Integer)
            m_ID_DT = Value
        End Set
    End Property

    Public Property NGAY_CONG() As Double
        Get
            Return m_NGAY_CONG
        End Get
        Set(ByVal Value As Double)
            m_NGAY_CONG = Value
        End Set
    End Property

    Public Property GHI_CHU() As String
        Get
            Return m_GHI_CHU
        End Get
        Set(ByVal Value As String)
            m_GHI_CHU = Value
        End Set
	End Property

    Public Property THANH_TIEN() As Double
        Get
            Return m_THANH_TIEN
        End Get
        Set(ByVal Value As Double)
            m_THANH_TIEN = Value
        End Set
    End Property
#End Region

#Region " Methods "
    ''' <summary>
    ''' A positive argument wins over the current key. Load(15) queries 15, while Load() or Load(0)
    ''' queries ID_PS_SUB1. Only the first returned row is imported. With no rows the object is
    ''' reset to defaults, so a missing key leaves an empty object rather than stale values.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_PS_SUB1 As Integer = 0)
        Dim str_Select As String = "sp_bit2PSSanXuat2DT_Load"
        Try
            Dim arrParams(0) As DbParameter
            arrParams(0) = New DbParameter("ID_PS_SUB1", IIf(_ID_PS_SUB1 > 0, _ID_PS_SUB1, ID_PS_SUB1), False)

            ' Only the row count is checked here, so if LoadTable fails and dt stays Nothing, the
            ' failure goes to the Catch below and the fields are left as they were.
            Dim dt As DataTable = Db.LoadTable(str_Select, arrParams, False)
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same procedure as Load but with no parameters. On failure it returns Nothing after
    ''' alerting, so callers must check for Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim str_Select As String
        Dim dt As DataTable

		str_Select = "sp_bit2PSSanXuat2DT_Load"

		dt = Nothing
        Try
            dt = Db.LoadTable(str_Select, False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

	''' <summary>
	''' Takes no key from the object, because the key comes back from the procedure. Returns 1 on
	''' success; on failure it logs and alerts, then throws an exception that carries only the
	''' original message.
	''' </summary>
	Public Function Insert() As Integer
		Dim ret As Integer
		Dim sqlInsert As String
		ret = 0

		sqlInsert = "sp_bit2PSSanXuat2DT_Insert"

		Try
            ' Five parameters in the order ID_PS, ID_DT, NGAY_CONG, GHI_CHU, THANH_TIEN;
            ' ID_PS_SUB1 is left out.
            Dim arrParams(4) As DbParameter

            arrParams(0) = New DbParameter("ID_PS", ID_PS, False)
            arrParams(1) = New DbParameter("ID_DT", ID_DT, False)
            arrParams(2) = New DbParameter("NGAY_CONG", NGAY_CONG, False)
            arrParams(3) = New DbParameter("GHI_CHU", GHI_CHU, False)
            arrParams(4) = New DbParameter("THANH_TIEN", THANH_TIEN, False)

            ' The scalar returned by the insert procedure becomes the new key. ret is then
            ' replaced with 1, so callers read the new key from ID_PS_SUB1, not from the return
            ' value.
            ret = Db.ExecuteScalar(sqlInsert, arrParams, False)
			m_ID_PS_SUB1 = ret
			ret = 1

			' The audit entry is written only after the key is set, so it records the new
			' ID_PS_SUB1.
			LogHelper.SaveToDB(21, "bit2PSSanXuat2DT" & ": " & ID_PS_SUB1.ToString(), "", "", "", "")
		Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
		End Try
		Return ret
	End Function

	''' <summary>
	''' Sends the full record keyed by ID_PS_SUB1 and returns what Db.Execute reports. Exceptions
	''' are logged, alerted and rethrown as in Insert.
	''' </summary>
	Public Function Update() As Integer
		Dim ret As Integer
		Dim sqlUpdate As String
		ret = 0

		sqlUpdate = "sp_bit2PSSanXuat2DT_Update"

		Try
            Dim arrParams(5) As DbParameter

            arrParams(0) = New DbParameter("ID_PS_SUB1", ID_PS_SUB1, False)
            arrParams(1) = New DbParameter("ID_PS", ID_PS, False)
            arrParams(2) = New DbParameter("ID_DT", ID_DT, False)
            arrParams(3) = New DbParameter("NGAY_CONG", NGAY_CONG, False)
            arrParams(4) = New DbParameter("GHI_CHU", GHI_CHU, False)
            arrParams(5) = New DbParameter("THANH_TIEN", THANH_TIEN, False)

            ret = Db.Execute(sqlUpdate, arrParams, False)
			LogHelper.SaveToDB(31, "bit2PSSanXuat2DT" & ": " & ID_PS_SUB1.ToString(), "", "", "", "")
		Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
		End Try
		Return ret
	End Function

    ''' <summary>
    ''' Uses the same key choice as Load. Delete(8) removes 8 and Delete() removes the current
    ''' ID_PS_SUB1. The fields are not reset afterwards.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_PS_SUB1 As Integer = 0) As Integer
        Dim ret As Integer
        Dim sqlDelete As String
		ret = 0

		sqlDelete = "sp_bit2PSSanXuat2DT_Delete"

		Try
            Dim arrParams(0) As DbParameter

            arrParams(0) = New DbParameter("ID_PS_SUB1", IIf(_ID_PS_SUB1 > 0, _ID_PS_SUB1, ID_PS_SUB1), False)

			ret = Db.Execute(sqlDelete, arrParams, False)
			' Repeats the key choice so the audit entry names the same id that was deleted.
			LogHelper.SaveToDB(40, "bit2PSSanXuat2DT" & ": " & IIf(_ID_PS_SUB1 > 0, _ID_PS_SUB1, ID_PS_SUB1).ToString(), "", "", "", "")
		Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
		End Try
		Return ret
	End Function

    ''' <summary>
    ''' True only when the procedure's scalar, converted by CInt, is greater than 0. A failed call
    ''' alerts and returns False, the same as "not found".
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_PS_SUB1 As Integer = 0) As Boolean
        Dim SQLexist As String
        Dim res As Boolean = False

        SQLexist = "sp_bit2PSSanXuat2DT_Exist"
        Try
            Dim Params(0) As DbParameter
            Params(0) = New DbParameter("ID_PS_SUB1", IIf(_ID_PS_SUB1 > 0, _ID_PS_SUB1, ID_PS_SUB1), False)

            If CInt(Db.ExecuteScalar(SQLexist, Params, False)) > 0 Then res = True
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Unlike Exist, sends the argument as given with no fallback to ID_PS_SUB1, so ExistExID()
    ''' sends 0.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExID_PS_SUB1 As Integer = 0) As Boolean
        Dim SQLexist As String
        Dim res As Boolean = False

        SQLexist = "sp_bit2PSSanXuat2DT_ExistEx"
        Try
            Dim Params(0) As DbParameter
            Params(0) = New DbParameter("ID_PS_SUB1", ExID_PS_SUB1, False)

            If CInt(Db.ExecuteScalar(SQLexist, Params, False)) > 0 Then res = True
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return res
	End Function

	''' <summary>
	''' A DBNull column becomes 0, or "" for GHI_CHU. A missing column throws, and the Catch then
	''' leaves the fields after that column unchanged, so a row without ID_DT still sets ID_PS_SUB1
	''' and ID_PS.
	''' </summary>
	Public Sub ImportFromDR(ByVal drbit2PSSanXuat2DT As DataRow)
		Try
			If Not IsDBNull(drbit2PSSanXuat2DT("ID_PS_SUB1")) Then
				ID_PS_SUB1 = drbit2PSSanXuat2DT("ID_PS_SUB1")
            Else
                ID_PS_SUB1 = 0
            End If
            If Not IsDBNull(drbit2PSSanXuat2DT("ID_PS")) Then
				ID_PS = drbit2PSSanXuat2DT("ID_PS")
            Else
                ID_PS = 0
            End If
            If Not IsDBNull(drbit2PSSanXuat2DT("ID_DT")) Then
				ID_DT = drbit2PSSanXuat2DT("ID_DT")
            Else
                ID_DT = 0
            End If
            If Not IsDBNull(drbit2PSSanXuat2DT("NGAY_CONG")) Then
                NGAY_CONG = drbit2PSSanXuat2DT("NGAY_CONG")
            Else
                NGAY_CONG = 0
            End If
            If Not IsDBNull(drbit2PSSanXuat2DT("GHI_CHU")) Then
				GHI_CHU = drbit2PSSanXuat2DT("GHI_CHU")
            Else
                GHI_CHU = ""
            End If
            If Not IsDBNull(drbit2PSSanXuat2DT("THANH_TIEN")) Then
                THANH_TIEN = drbit2PSSanXuat2DT("THANH_TIEN")
            Else
                THANH_TIEN = 0
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

	''' <summary>
	''' Reads grid cells by column name in row _row, with the same DBNull defaults and partial-fill
	''' behaviour as ImportFromDR. The grid must have columns with these six names.
	''' </summary>
	Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
		Try
            If Not IsDBNull(C1Grid(_row, "ID_PS_SUB1")) Then
                ID_PS_SUB1 = C1Grid(_row, "ID_PS_SUB1")
            Else
                ID_PS_SUB1 = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_PS")) Then
                ID_PS = C1Grid(_row, "ID_PS")
            Else
                ID_PS = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_DT")) Then
                ID_DT = C1Grid(_row, "ID_DT")
            Else
                ID_DT = 0
            End If
            If Not IsDBNull(C1Grid(_row, "NGAY_CONG")) Then
                NGAY_CONG = C1Grid(_row, "NGAY_CONG")
            Else
                NGAY_CONG = 0
            End If
            If Not IsDBNull(C1Grid(_row, "GHI_CHU")) Then
                GHI_CHU = C1Grid(_row, "GHI_CHU")
            Else
                GHI_CHU = ""
            End If
            If Not IsDBNull(C1Grid(_row, "THANH_TIEN")) Then
                THANH_TIEN = C1Grid(_row, "THANH_TIEN")
            Else
                THANH_TIEN = 0
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes into the caller's row object. A missing column stops the copy at that column, and the
    ''' columns before it are already written.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_PS_SUB1") = ID_PS_SUB1
            dr("ID_PS") = ID_PS
            dr("ID_DT") = ID_DT
            dr("NGAY_CONG") = NGAY_CONG
            dr("GHI_CHU") = GHI_CHU
            dr("THANH_TIEN") = THANH_TIEN
		Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the six fields into row _row by column name. The row must already exist in the grid.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            C1Grid(_row, "ID_PS_SUB1") = ID_PS_SUB1
            C1Grid(_row, "ID_PS") = ID_PS
            C1Grid(_row, "ID_DT") = ID_DT
            C1Grid(_row, "NGAY_CONG") = NGAY_CONG
            C1Grid(_row, "GHI_CHU") = GHI_CHU
            C1Grid(_row, "THANH_TIEN") = THANH_TIEN

		Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Callers reading by position rely on this order: ID_PS_SUB1, ID_PS, ID_DT, NGAY_CONG,
    ''' GHI_CHU, THANH_TIEN. The list holds 6 items when built, and the method returns Nothing only
    ''' if building it throws.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim ArrRe As New ArrayList
            ArrRe.Add(ID_PS_SUB1)
            ArrRe.Add(ID_PS)
            ArrRe.Add(ID_DT)
            ArrRe.Add(NGAY_CONG)
            ArrRe.Add(GHI_CHU)
            ArrRe.Add(THANH_TIEN)
            Return ArrRe
		Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
		End Try
        Return Nothing
	End Function

    ''' <summary>
    ''' Same values as the parameterless constructor. Load uses this when no row matches.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_PS_SUB1 = 0
            ID_PS = 0
            ID_DT = 0
            NGAY_CONG = 0
            GHI_CHU = ""
            THANH_TIEN = 0

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Appends _ID_PS to the command text, so _ID_PS 12 gives "sp_bit2PSSanXuat2DT_Search 12". The
    ''' result must contain an STT column, because the column setup below throws otherwise, and the
    ''' Catch then returns the table without that setup.
    ''' </summary>
    Public Function LoadTable(ByVal _ID_PS As Integer) As DataTable
        Dim str_Select As String
        Dim dt As DataTable
        str_Select = If("sp_bit2PSSanXuat2DT_Search " & _ID_PS, "")

        dt = Nothing
        Try
            dt = Db.LoadTable(str_Select, False)
            ' STT counts down from -1 by -1, so rows added to the table after loading get -1, -2,
            ' -3 and so on.
            With dt.Columns("STT")
                .AutoIncrement = True
            End With
            dt.Columns("STT").AutoIncrementSeed = -1
            dt.Columns("STT").AutoIncrementStep = -1
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Only the month and year of NGAY_THANG are used, with the day ignored. A date in March and
    ''' _ID_BP 7 give "sp_bit2PSSanXuat2DT_LoadLuongSP 3, &lt;year&gt;, 7 ". On failure it returns
    ''' Nothing after alerting.
    ''' </summary>
    Public Function LoadLuongSP(ByVal _ID_BP As Integer, NGAY_THANG As Date) As DataTable
        Dim str_Select As String
        Dim dt As DataTable
        str_Select = "sp_bit2PSSanXuat2DT_LoadLuongSP " & Month(NGAY_THANG) & ", " & Year(NGAY_THANG) & ", " & _ID_BP & " "

        dt = Nothing
        Try
            dt = Db.LoadTable(str_Select, False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

#End Region

End Class
