' Moves one record, keyed by ID_DT and LAN, between the database and this object, and runs the
' load, insert, update, delete and existence queries for it. Query text comes from the
' SQLSTR_QTTU_* strings and parameter names from Constants. Rows read back are copied in through
' GETfromDR. Insert learns the new row's LAN by asking for the maximum LAN afterwards, so Update
' and Delete need that LAN (or one set by Load) to target the row. Each method catches its own
' exceptions, logs them, alerts the user and returns a default (0, False, Nothing or an empty
' table) instead of throwing.
Option Explicit On
Imports TELDARA.CoreLib
Imports TELDARA.LogManager


Public Class bit2QTrTamUng

#Region "Properties"

Private _ID_DT As Integer
Public Property ID_DT() As Integer
	Get
		Return _ID_DT
	End Get
	Set(ByVal Value As Integer)
		_ID_DT = Value
	End Set
End Property
Private _LAN As Integer
Public Property LAN() As Integer
	Get
		Return _LAN
	End Get
	Set(ByVal Value As Integer)
		_LAN = Value
	End Set
End Property
Private _LOAI_TIEN As Boolean
Public Property LOAI_TIEN() As Boolean
	Get
		Return _LOAI_TIEN
	End Get
	Set(ByVal Value As Boolean)
		_LOAI_TIEN = Value
	End Set
End Property
Private _NGAY_TU As Date
Public Property NGAY_TU() As Date
	Get
		Return _NGAY_TU
	End Get
	Set(ByVal Value As Date)
		_NGAY_TU = Value
	End Set
End Property
Private _TIEN_NT As Double
Public Property TIEN_NT() As Double
	Get
		Return _TIEN_NT
	End Get
	Set(ByVal Value As Double)
		_TIEN_NT = Value
	End Set
End Property
Private _TY_GIA As Double
Public Property TY_GIA() As Double
	Get
		Return _TY_GIA
	End Get
	Set(ByVal Value As Double)
		_TY_GIA = Value
	End Set
End Property
Private _TIEN_VN As Double
Public Property TIEN_VN() As Double
	Get
		Return _TIEN_VN
	End Get
	Set(ByVal Value As Double)
		_TIEN_VN = Value
	End Set
End Property
Private _MUC_LUONG As Double
Public Property MUC_LUONG() As Double
	Get
		Return _MUC_LUONG
	End Get
	Set(ByVal Value As Double)
		_MUC_LUONG = Value
	End Set
End Property
Private _GHI_CHU As String
Public Property GHI_CHU() As String
	Get
		Return _GHI_CHU
	End Get
	Set(ByVal Value As String)
		_GHI_CHU = Value
	End Set
End Property

#End Region

#Region "Constructer"

''' <summary>
''' Fields start at zero, False, Date.MinValue and an empty string, and GETfromDR skips null
''' columns, so these defaults stay visible for any column that comes back null.
''' </summary>
Public Sub New()
	Me._ID_DT = 0
	Me._LAN = 0
	Me._LOAI_TIEN = False
	Me._NGAY_TU = Date.MinValue
	Me._TIEN_NT = 0
	Me._TY_GIA = 0
	Me._TIEN_VN = 0
	Me._MUC_LUONG = 0
	Me._GHI_CHU = ""
End Sub

Public Sub New(ByVal ID_DT As Integer, ByVal LAN As Integer, ByVal LOAI_TIEN As Boolean, ByVal NGAY_TU As Date, ByVal TIEN_NT As Double, ByVal TY_GIA As Double, ByVal TIEN_VN As Double, ByVal MUC_LUONG As Double, ByVal GHI_CHU As String)
	Me._ID_DT = ID_DT
	Me._LAN = LAN
	Me._LOAI_TIEN = LOAI_TIEN
	Me._NGAY_TU = NGAY_TU
	Me._TIEN_NT = TIEN_NT
	Me._TY_GIA = TY_GIA
	Me._TIEN_VN = TIEN_VN
	Me._MUC_LUONG = MUC_LUONG
	Me._GHI_CHU = GHI_CHU
End Sub

#End Region

#Region "Methods"

''' <summary>
''' A positive argument overrides the property, and 0 or less falls back to Me.LAN. For example,
''' Load(5) queries LAN 5 even when Me.LAN is 3. Only the first returned row is copied in. If no row
''' comes back, the object is left unchanged.
''' </summary>
Public Sub Load(Optional ByVal LAN As Long = 0)
	Dim Sql As String = SQLSTR_QTTU_Load
	Try
		Dim pm(0) As DbParameter
		pm(0) = New DbParameter(Constants.LAN, IIf(LAN > 0, LAN, Me.LAN), False)
		Dim result As DataTable = Db.LoadTable(Sql, pm, False)
		If result.Rows.Count > 0 Then
			Me.GETfromDR(result.Rows(0))
		End If
	Catch ex As Exception
		LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
		MsgBox(App.Message_Error & ex.Message)
	End Try
End Sub

''' <summary>
''' Runs an unparameterised query and returns Nothing, not an empty table, when it fails.
''' </summary>
Public Function LoadTable() As DataTable
	Dim Sql As String = SQLSTR_QTTU_LoadTable
	Dim Dt As DataTable = Nothing
	Try
		Dt = Db.LoadTable(Sql, False)
	Catch ex As Exception
		LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
		MsgBox(App.Message_Error & ex.Message)
	End Try
	Return Dt
End Function

''' <summary>
''' LAN is not sent, because the row's LAN comes from the database. The result is whatever
''' Db.Execute returns, or 0 if any step throws.
''' </summary>
Public Function Insert() As Integer
	Dim result As Integer = 0
	Dim pm() As DbParameter
	Dim Sql As String = SQLSTR_QTTU_Insert
	Try
		ReDim pm(7)
		pm(0) = New DbParameter(Constants.ID_DT, ID_DT, False)
		pm(1) = New DbParameter(Constants.LOAI_TIEN, LOAI_TIEN, False)
		pm(2) = New DbParameter(Constants.NGAY_TU, NGAY_TU, False)
		pm(3) = New DbParameter(Constants.TIEN_NT, TIEN_NT, False)
		pm(4) = New DbParameter(Constants.TY_GIA, TY_GIA, False)
		pm(5) = New DbParameter(Constants.TIEN_VN, TIEN_VN, False)
		pm(6) = New DbParameter(Constants.MUC_LUONG, MUC_LUONG, False)
		pm(7) = New DbParameter(Constants.GHI_CHU, GHI_CHU, False)
		result = Db.Execute(Sql, pm, False)
		' Takes the maximum LAN as the key of the row just inserted and stores it, so a later
		' Update or Delete on this object targets that row.
		Me.LAN = CInt(Db.ExecuteScalar(SQLSTR_QTTU_Max_LAN, False))

		LogHelper.SaveToDB(21, Message_MA_Insert & LAN, "", "", "", "")
	Catch ex As Exception
		LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
		MsgBox(App.Message_Error & ex.Message)
	End Try

	Return result
End Function

''' <summary>
''' Sends every field, including LAN, so LAN must already be set by Insert, Load or the caller
''' before calling this.
''' </summary>
Public Function Update() As Integer
	Dim result As Integer = 0
	Dim Sql As String = SQLSTR_QTTU_Update
	Try
		Dim pm(8) As DbParameter
		pm(0) = New DbParameter(Constants.ID_DT, ID_DT, False)
		pm(1) = New DbParameter(Constants.LAN, LAN, False)
		pm(2) = New DbParameter(Constants.LOAI_TIEN, LOAI_TIEN, False)
		pm(3) = New DbParameter(Constants.NGAY_TU, NGAY_TU, False)
		pm(4) = New DbParameter(Constants.TIEN_NT, TIEN_NT, False)
		pm(5) = New DbParameter(Constants.TY_GIA, TY_GIA, False)
		pm(6) = New DbParameter(Constants.TIEN_VN, TIEN_VN, False)
		pm(7) = New DbParameter(Constants.MUC_LUONG, MUC_LUONG, False)
		pm(8) = New DbParameter(Constants.GHI_CHU, GHI_CHU, False)
		result = Db.Execute(Sql, pm, False)
		LogHelper.SaveToDB(31, Message_MA_Update & LAN, "", "", "", "")
	Catch ex As Exception
		LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
		MsgBox(App.Message_Error & ex.Message)
	End Try
	Return result
End Function

''' <summary>
''' Applies the same positive-argument-or-property rule as Load. The log line repeats that choice
''' with If so it records the LAN actually deleted.
''' </summary>
Public Function Delete(Optional ByVal LAN As Long = 0) As Integer
	Dim result As Integer = 0
	Dim Sql As String = SQLSTR_QTTU_Delete
	Try
		Dim pm(0) As DbParameter
		pm(0) = New DbParameter(Constants.LAN, IIf(LAN > 0, LAN, Me.LAN), False)
		result = Db.Execute(Sql, pm, False)
		LogHelper.SaveToDB(40, Message_MA_Delete & If(LAN > 0, LAN, Me.LAN), "", "", "", "")
	Catch ex As Exception
		LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
		MsgBox(App.Message_Error & ex.Message)
	End Try
	Return result
End Function

''' <summary>
''' Each argument falls back to its property on its own. For example, Exist(7) checks ID_DT 7
''' together with Me.LAN. The method returns True only when the scalar count is above zero, and
''' False on an error.
''' </summary>
Public Function Exist(Optional ByVal ID_DT As Integer = 0, Optional ByVal LAN As Integer = 0) As Boolean
	Dim Sql As String = SQLSTR_QTTU_Exist
	Try
		Dim pm(1) As DbParameter
		pm(0) = New DbParameter(Constants.ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
		pm(1) = New DbParameter(Constants.LAN, IIf(LAN > 0, LAN, Me.LAN), False)
		If CInt(Db.ExecuteScalar(Sql, pm, False)) > 0 Then
			Return True
		End If
	Catch ex As Exception
		LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
		MsgBox(App.Message_Error & ex.Message)
	End Try
	Return False
End Function

''' <summary>
''' Writes the backing fields directly. A null column keeps the value the field already had, while
''' GHI_CHU is always overwritten, becoming an empty string when the column is DBNull. If a column
''' is missing, the exception stops the copy part way, and the fields already set keep their new
''' values.
''' </summary>
Public Sub GETfromDR(ByVal drlstTam_Ung As DataRow)
	Try
		If Not IsDBNull(drlstTam_Ung(Constants.ID_DT)) Then
			Me._ID_DT = CInt(drlstTam_Ung(Constants.ID_DT))
		End If
		If Not IsDBNull(drlstTam_Ung(Constants.LAN)) Then
			Me._LAN = CInt(drlstTam_Ung(Constants.LAN))
		End If
		If Not IsDBNull(drlstTam_Ung(Constants.LOAI_TIEN)) Then
			Me._LOAI_TIEN = CBool(drlstTam_Ung(Constants.LOAI_TIEN))
		End If
		If Not IsDBNull(drlstTam_Ung(Constants.NGAY_TU)) Then
			Me._NGAY_TU = CDate(drlstTam_Ung(Constants.NGAY_TU))
		End If
		If Not IsDBNull(drlstTam_Ung(Constants.TIEN_NT)) Then
			Me._TIEN_NT = CDbl(drlstTam_Ung(Constants.TIEN_NT))
		End If
		If Not IsDBNull(drlstTam_Ung(Constants.TY_GIA)) Then
			Me._TY_GIA = CDbl(drlstTam_Ung(Constants.TY_GIA))
		End If
		If Not IsDBNull(drlstTam_Ung(Constants.TIEN_VN)) Then
			Me._TIEN_VN = CDbl(drlstTam_Ung(Constants.TIEN_VN))
		End If
		If Not IsDBNull(drlstTam_Ung(Constants.MUC_LUONG)) Then
			Me._MUC_LUONG = CDbl(drlstTam_Ung(Constants.MUC_LUONG))
		End If
		Me._GHI_CHU = drlstTam_Ung(Constants.GHI_CHU).ToString
	Catch ex As Exception
		LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
		MsgBox(App.Message_Error & ex.Message)
	End Try
End Sub

''' <summary>
''' Deletes by ID_DT instead of LAN, with the same positive-argument-or-property fallback. Errors go
''' to a file log and an Fx alert instead of LogService and MsgBox.
''' </summary>
Public Function Delete_All(Optional ByVal ID_DT As Long = 0) As Integer
	Dim result As Integer = 0
	Dim Sql As String = SQLSTR_QTTU_Delete_All
	Try

		Dim pm(0) As DbParameter
		pm(0) = New DbParameter(Constants.ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
		result = Db.Execute(Sql, pm, False)
		LogHelper.SaveToDB(40, Message_MA_Delete & If(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")
	Catch ex As Exception
		LogHelper.SaveToFile(ex.Message, "Modules.SystemAdmin", "")
		Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
	End Try
	Return result
End Function

Public Function LoadID_QTTU(Optional ByVal ID_DT As Integer = 0) As DataTable
	Dim Sql As String
	Dim result As DataTable
	' ID_DT is joined into the SQL text rather than passed as a parameter. The default 0 is
	' inserted as is, with no fallback to Me.ID_DT.
	Sql = SQLSTR_QTTU_LoadID_QTTU & ID_DT & SQLSTR_QTTU_LoadID_QTTU_End
	' Starts with an empty table, so a failed query returns an empty table rather than Nothing.
	result = New DataTable
	Try
		result = Db.LoadTable(Sql, False)
	Catch ex As Exception
		LogHelper.SaveToFile(ex.Message, "QT_TAMUNG", "")
		Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
	End Try
	Return result
End Function

Public Function Load_TU(ByVal m_ID_DT As Integer, ByVal gThang As Integer, ByVal gNam As Integer) As DataTable
	Dim Sql As String
	Dim result As DataTable = Nothing
	' The three integers are joined between four text pieces. For example, m_ID_DT 12 and gThang 3
	' give the prefix, then "12", End1, "3", End2, gNam and End3. A failure returns Nothing.
	Sql = SQLSTR_QTTU_Load_TU & m_ID_DT & SQLSTR_QTTU_Load_TU_End1 & gThang & SQLSTR_QTTU_Load_TU_End2 & gNam & SQLSTR_QTTU_Load_TU_End3
	Try
		result = Db.LoadTable(Sql, False)
	Catch ex As Exception
		LogHelper.SaveToFile(ex.Message, "Modules.CongTy", "")
		Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
	End Try
	Return result
End Function

#End Region

End Class
