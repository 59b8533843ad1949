' Maps one salary-coefficient record (grade and step IDs, a Double coefficient, a set of Decimal
' allowance amounts and a code string) between this object and the database through the Db helper
' and the SQL query catalogue. Load pulls one row by ID and hands it to ImportFromDR, or calls
' ResetValue when no row matches. Insert, Update and Delete bind the current property values as
' named parameters and write an audit entry through LogHelper. Every method logs failures through
' LogService and shows an Fx alert; only the three write methods rethrow.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
''' <summary>
''' Holds its state only in the public properties, so one instance can be loaded, edited and saved
''' again, with each call working on whatever values are set at that moment.
''' </summary>
Public Class bit1HeSoLuong
	''' <summary>
	''' Key of the record. Load, Delete and Exist fall back to this value when their optional ID
	''' argument is 0 or negative.
	''' </summary>
	Public Property ID_HE_SO_LUONG As Integer
	Public Property ID_NGACH_LUONG As Integer
	Public Property ID_BAC_LUONG As Integer
	''' <summary>
	''' Kept as Double while the allowance amounts are Decimal, so ImportFromDR converts it with
	''' CDbl and the others with CDec.
	''' </summary>
	Public Property HE_SO_LUONG As [Double]
	Public Property LUONG_CB As [Decimal]
	Public Property PC_TRACH_NHIEM As [Decimal]
	Public Property PC_THU_HUT As [Decimal]
	Public Property PC_DOC_HAI As [Decimal]
	Public Property PC_DI_LAI As [Decimal]
	Public Property PC_KHU_VUC As [Decimal]
	Public Property PC_CHUC_VU As [Decimal]
	Public Property PC_UU_DAI As [Decimal]
	Public Property PC_DAC_THU As [Decimal]
	Public Property PC_DIEU_CHINH As [Decimal]
	Public Property PC_CHUYEN_CAN As [Decimal]
	Public Property PC_CTP As [Decimal]
	Public Property PC_TIEN_AN As [Decimal]
	Public Property PC_CA3 As [Decimal]
	Public Property PC_TRONG_GIO As [Decimal]
	Public Property PC_NGOAI_GIO As [Decimal]
	Public Property PC_THAM_NIEN As [Decimal]
	Public Property PC_KHAC As [Decimal]
	Public Property MA_HE_SO_LUONG As String
	''' <summary>
	''' Produces the same values that ResetValue sets: zero for every number and an empty code
	''' string.
	''' </summary>
	Public Sub New()
		Me.ID_HE_SO_LUONG = 0
		Me.ID_NGACH_LUONG = 0
		Me.ID_BAC_LUONG = 0
		Me.HE_SO_LUONG = 0
		Me.LUONG_CB = 0
		Me.PC_TRACH_NHIEM = 0
		Me.PC_THU_HUT = 0
		Me.PC_DOC_HAI = 0
		Me.PC_DI_LAI = 0
		Me.PC_KHU_VUC = 0
		Me.PC_CHUC_VU = 0
		Me.PC_UU_DAI = 0
		Me.PC_DAC_THU = 0
		Me.PC_DIEU_CHINH = 0
		Me.PC_CHUYEN_CAN = 0
		Me.PC_CTP = 0
		Me.PC_TIEN_AN = 0
		Me.PC_CA3 = 0
		Me.PC_TRONG_GIO = 0
		Me.PC_NGOAI_GIO = 0
		Me.PC_THAM_NIEN = 0
		Me.PC_KHAC = 0
		Me.MA_HE_SO_LUONG = ""
	End Sub

	''' <summary>
	''' Copies each argument into the property of the same name. The order follows the property
	''' list, so callers must pass the 23 values in exactly that order.
	''' </summary>
	Public Sub New(ID_HE_SO_LUONG As Integer, ID_NGACH_LUONG As Integer, ID_BAC_LUONG As Integer, HE_SO_LUONG As [Double], LUONG_CB As [Decimal], PC_TRACH_NHIEM As [Decimal], PC_THU_HUT As [Decimal], PC_DOC_HAI As [Decimal], PC_DI_LAI As [Decimal], PC_KHU_VUC As [Decimal], PC_CHUC_VU As [Decimal], _
	PC_UU_DAI As [Decimal], PC_DAC_THU As [Decimal], PC_DIEU_CHINH As [Decimal], PC_CHUYEN_CAN As [Decimal], PC_CTP As [Decimal], PC_TIEN_AN As [Decimal], PC_CA3 As [Decimal], PC_TRONG_GIO As [Decimal], PC_NGOAI_GIO As [Decimal], PC_THAM_NIEN As [Decimal], PC_KHAC As [Decimal], _
	MA_HE_SO_LUONG As String)
		Me.ID_HE_SO_LUONG = ID_HE_SO_LUONG
		Me.ID_NGACH_LUONG = ID_NGACH_LUONG
		Me.ID_BAC_LUONG = ID_BAC_LUONG
		Me.HE_SO_LUONG = HE_SO_LUONG
		Me.LUONG_CB = LUONG_CB
		Me.PC_TRACH_NHIEM = PC_TRACH_NHIEM
		Me.PC_THU_HUT = PC_THU_HUT
		Me.PC_DOC_HAI = PC_DOC_HAI
		Me.PC_DI_LAI = PC_DI_LAI
		Me.PC_KHU_VUC = PC_KHU_VUC
		Me.PC_CHUC_VU = PC_CHUC_VU
		Me.PC_UU_DAI = PC_UU_DAI
		Me.PC_DAC_THU = PC_DAC_THU
		Me.PC_DIEU_CHINH = PC_DIEU_CHINH
		Me.PC_CHUYEN_CAN = PC_CHUYEN_CAN
		Me.PC_CTP = PC_CTP
		Me.PC_TIEN_AN = PC_TIEN_AN
		Me.PC_CA3 = PC_CA3
		Me.PC_TRONG_GIO = PC_TRONG_GIO
		Me.PC_NGOAI_GIO = PC_NGOAI_GIO
		Me.PC_THAM_NIEN = PC_THAM_NIEN
		Me.PC_KHAC = PC_KHAC
		Me.MA_HE_SO_LUONG = MA_HE_SO_LUONG
	End Sub

	''' <summary>
	''' Keeps the current values if the query fails, because the exception is logged and alerted but
	''' not rethrown.
	''' </summary>
	Public Sub Load(Optional ID_HE_SO_LUONG As Integer = 0)
		Dim sqlQuery As String = SQL.Select_1HeSoLuong
		Dim dt As DataTable
		Try
			Dim p_arr(0) As DbParameter
			' IIf picks the argument only when it is positive. For example, Load(0) with
			' ID_HE_SO_LUONG = 12 queries ID 12, and Load(4) queries ID 4 whatever the property
			' holds.
			p_arr(0) = New DbParameter("@ID_HE_SO_LUONG", IIf(ID_HE_SO_LUONG > 0, ID_HE_SO_LUONG, Me.ID_HE_SO_LUONG), False)
			dt = Db.LoadTable(sqlQuery, p_arr, False)
			' Only the first row is imported. An ID with no row clears every property through
			' ResetValue, so the caller can tell a miss from a hit by ID_HE_SO_LUONG becoming 0.
			If dt.Rows.Count > 0 Then
				ImportFromDR(dt.Rows(0))
			Else
				Me.ResetValue()
			End If
		Catch ex As Exception
			LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
		End Try
	End Sub

	''' <summary>
	''' Returns Nothing when the query throws, so callers must check for Nothing before binding or
	''' iterating.
	''' </summary>
	Public Function LoadTable() As DataTable
		Dim sqlQuery As String = SQL.SelectAll_1HeSoLuong
		Dim dt As DataTable = Nothing
		Try
			dt = Db.LoadTable(sqlQuery, False)
		Catch ex As Exception
			LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
		End Try
		Return dt
	End Function

	''' <summary>
	''' Returns whatever Db.Execute reports for the insert statement, or 0 if it never runs.
	''' </summary>
	Public Function Insert() As Integer
		Dim result As Integer = 0
		Dim sqlQuery As String = SQL.Insert_1HeSoLuong
		Try
			' Index 22 gives 23 slots, one per property. The parameter names must match the
			' placeholders in SQL.Insert_1HeSoLuong, and Update builds the identical list.
			Dim p_arr(22) As DbParameter
			p_arr(0) = New DbParameter("@ID_HE_SO_LUONG", Me.ID_HE_SO_LUONG, False)
			p_arr(1) = New DbParameter("@ID_NGACH_LUONG", Me.ID_NGACH_LUONG, False)
			p_arr(2) = New DbParameter("@ID_BAC_LUONG", Me.ID_BAC_LUONG, False)
			p_arr(3) = New DbParameter("@HE_SO_LUONG", Me.HE_SO_LUONG, False)
			p_arr(4) = New DbParameter("@LUONG_CB", Me.LUONG_CB, False)
			p_arr(5) = New DbParameter("@PC_TRACH_NHIEM", Me.PC_TRACH_NHIEM, False)
			p_arr(6) = New DbParameter("@PC_THU_HUT", Me.PC_THU_HUT, False)
			p_arr(7) = New DbParameter("@PC_DOC_HAI", Me.PC_DOC_HAI, False)
			p_arr(8) = New DbParameter("@PC_DI_LAI", Me.PC_DI_LAI, False)
			p_arr(9) = New DbParameter("@PC_KHU_VUC", Me.PC_KHU_VUC, False)
			p_arr(10) = New DbParameter("@PC_CHUC_VU", Me.PC_CHUC_VU, False)
			p_arr(11) = New DbParameter("@PC_UU_DAI", Me.PC_UU_DAI, False)
			p_arr(12) = New DbParameter("@PC_DAC_THU", Me.PC_DAC_THU, False)
			p_arr(13) = New DbParameter("@PC_DIEU_CHINH", Me.PC_DIEU_CHINH, False)
			p_arr(14) = New DbParameter("@PC_CHUYEN_CAN", Me.PC_CHUYEN_CAN, False)
			p_arr(15) = New DbParameter("@PC_CTP", Me.PC_CTP, False)
			p_arr(16) = New DbParameter("@PC_TIEN_AN", Me.PC_TIEN_AN, False)
			p_arr(17) = New DbParameter("@PC_CA3", Me.PC_CA3, False)
			p_arr(18) = New DbParameter("@PC_TRONG_GIO", Me.PC_TRONG_GIO, False)
			p_arr(19) = New DbParameter("@PC_NGOAI_GIO", Me.PC_NGOAI_GIO, False)
			p_arr(20) = New DbParameter("@PC_THAM_NIEN", Me.PC_THAM_NIEN, False)
			p_arr(21) = New DbParameter("@PC_KHAC", Me.PC_KHAC, False)
			p_arr(22) = New DbParameter("@MA_HE_SO_LUONG", Me.MA_HE_SO_LUONG, False)
			result = Db.Execute(sqlQuery, p_arr, False)
			' The detail string joins the name and value with no separator, so ID 7 is logged as
			' "@ID_HE_SO_LUONG7". The entry is written only after Execute returns without
			' throwing.
			LogHelper.SaveToDB(21, "@ID_HE_SO_LUONG" & Me.ID_HE_SO_LUONG.ToString(), "", "", "", "")
		Catch ex As Exception
			LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
			' The rethrown exception carries only the original message, so callers see a plain
			' System.Exception whatever the underlying error type was. The user has already been
			' alerted once at this point.
			Throw New System.Exception(ex.Message)
		End Try
		Return result
	End Function

	''' <summary>
	''' Sends all 23 properties, including the key, to SQL.Update_1HeSoLuong. It logs code 31
	''' instead of 21 and otherwise fails the same way Insert does.
	''' </summary>
	Public Function Update() As Integer
		Dim result As Integer = 0
		Dim sqlQuery As String = SQL.Update_1HeSoLuong
		Try
			Dim p_arr(22) As DbParameter
			p_arr(0) = New DbParameter("@ID_HE_SO_LUONG", Me.ID_HE_SO_LUONG, False)
			p_arr(1) = New DbParameter("@ID_NGACH_LUONG", Me.ID_NGACH_LUONG, False)
			p_arr(2) = New DbParameter("@ID_BAC_LUONG", Me.ID_BAC_LUONG, False)
			p_arr(3) = New DbParameter("@HE_SO_LUONG", Me.HE_SO_LUONG, False)
			p_arr(4) = New DbParameter("@LUONG_CB", Me.LUONG_CB, False)
			p_arr(5) = New DbParameter("@PC_TRACH_NHIEM", Me.PC_TRACH_NHIEM, False)
			p_arr(6) = New DbParameter("@PC_THU_HUT", Me.PC_THU_HUT, False)
			p_arr(7) = New DbParameter("@PC_DOC_HAI", Me.PC_DOC_HAI, False)
			p_arr(8) = New DbParameter("@PC_DI_LAI", Me.PC_DI_LAI, False)
			p_arr(9) = New DbParameter("@PC_KHU_VUC", Me.PC_KHU_VUC, False)
			p_arr(10) = New DbParameter("@PC_CHUC_VU", Me.PC_CHUC_VU, False)
			p_arr(11) = New DbParameter("@PC_UU_DAI", Me.PC_UU_DAI, False)
			p_arr(12) = New DbParameter("@PC_DAC_THU", Me.PC_DAC_THU, False)
			p_arr(13) = New DbParameter("@PC_DIEU_CHINH", Me.PC_DIEU_CHINH, False)
			p_arr(14) = New DbParameter("@PC_CHUYEN_CAN", Me.PC_CHUYEN_CAN, False)
			p_arr(15) = New DbParameter("@PC_CTP", Me.PC_CTP, False)
			p_arr(16) = New DbParameter("@PC_TIEN_AN", Me.PC_TIEN_AN, False)
			p_arr(17) = New DbParameter("@PC_CA3", Me.PC_CA3, False)
			p_arr(18) = New DbParameter("@PC_TRONG_GIO", Me.PC_TRONG_GIO, False)
			p_arr(19) = New DbParameter("@PC_NGOAI_GIO", Me.PC_NGOAI_GIO, False)
			p_arr(20) = New DbParameter("@PC_THAM_NIEN", Me.PC_THAM_NIEN, False)
			p_arr(21) = New DbParameter("@PC_KHAC", Me.PC_KHAC, False)
			p_arr(22) = New DbParameter("@MA_HE_SO_LUONG", Me.MA_HE_SO_LUONG, False)
			result = Db.Execute(sqlQuery, p_arr, False)
			LogHelper.SaveToDB(31, "@ID_HE_SO_LUONG" & Me.ID_HE_SO_LUONG.ToString(), "", "", "", "")
		Catch ex As Exception
			LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
			Throw New System.Exception(ex.Message)
		End Try
		Return result
	End Function

	''' <summary>
	''' Returns the Db.Execute result. Like Insert and Update, it rethrows after logging and
	''' alerting.
	''' </summary>
	Public Function Delete(Optional ID_HE_SO_LUONG As Integer = 0) As Integer
		Dim result As Integer = 0
		Dim sqlQuery As String = SQL.Delete_1HeSoLuong
		Try
			Dim p_arr(0) As DbParameter
			' A zero or negative argument falls back to the loaded ID. So Delete() removes the
			' record currently held, and Delete(9) removes ID 9 without touching this object's
			' properties.
			p_arr(0) = New DbParameter("@ID_HE_SO_LUONG", IIf(ID_HE_SO_LUONG > 0, ID_HE_SO_LUONG, Me.ID_HE_SO_LUONG), False)
			result = Db.Execute(sqlQuery, p_arr, False)
			' Repeats the same IIf choice, so the logged ID always matches the one sent to the
			' database. IIf returns Object, and ToString formats the boxed Integer.
			LogHelper.SaveToDB(40, "@ID_HE_SO_LUONG" & IIf(ID_HE_SO_LUONG > 0, ID_HE_SO_LUONG, Me.ID_HE_SO_LUONG).ToString(), "", "", "", "")
		Catch ex As Exception
			LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
			Throw New System.Exception(ex.Message)
		End Try
		Return result
	End Function

	''' <summary>
	''' Chooses the ID by the same positive-argument rule as Load and Delete.
	''' </summary>
	Public Function Exist(Optional ID_HE_SO_LUONG As Integer = 0) As Boolean
		Dim result As Integer
		Dim sqlQuery As String = SQL.CountRow_1HeSoLuong
		Try
			Dim p_arr(0) As DbParameter
			p_arr(0) = New DbParameter("@ID_HE_SO_LUONG", IIf(ID_HE_SO_LUONG > 0, ID_HE_SO_LUONG, Me.ID_HE_SO_LUONG), False)
			' CInt requires the scalar to be numeric. A DBNull or Nothing result throws, is caught
			' below and ends as False.
			result = CInt(Db.ExecuteScalar(sqlQuery, p_arr, False))
			Return If(result > 0, True, False)
		Catch ex As Exception
			LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
		End Try
		' Reached only after an exception, so False means either "no row" or "the query failed".
		' The alert is the only sign of which one happened.
		Return False
	End Function

	''' <summary>
	''' Each column is read by name, so the row must carry all 23 columns. If one is missing, the
	''' exception stops the import midway: earlier properties hold new values and later ones keep
	''' their old values.
	''' </summary>
	Public Sub ImportFromDR(drbit1HeSoLuong As DataRow)
		Try
			' DBNull columns map to 0 or an empty string, the same defaults ResetValue uses, so a
			' stored NULL cannot be told apart from a stored zero after loading.
			If IsDBNull(drbit1HeSoLuong("ID_HE_SO_LUONG")) Then
				Me.ID_HE_SO_LUONG = 0
			Else
				Me.ID_HE_SO_LUONG = CInt(drbit1HeSoLuong("ID_HE_SO_LUONG"))
			End If
			If IsDBNull(drbit1HeSoLuong("ID_NGACH_LUONG")) Then
				Me.ID_NGACH_LUONG = 0
			Else
				Me.ID_NGACH_LUONG = CInt(drbit1HeSoLuong("ID_NGACH_LUONG"))
			End If
			If IsDBNull(drbit1HeSoLuong("ID_BAC_LUONG")) Then
				Me.ID_BAC_LUONG = 0
			Else
				Me.ID_BAC_LUONG = CInt(drbit1HeSoLuong("ID_BAC_LUONG"))
			End If
			If IsDBNull(drbit1HeSoLuong("HE_SO_LUONG")) Then
				Me.HE_SO_LUONG = 0
			Else
				Me.HE_SO_LUONG = CDbl(drbit1HeSoLuong("HE_SO_LUONG"))
			End If
			If IsDBNull(drbit1HeSoLuong("LUONG_CB")) Then
				' The Double literal 0.0 is converted implicitly to Decimal here and in the other
				' allowance branches.
				Me.LUONG_CB = 0.0
			Else
				Me.LUONG_CB = CDec(drbit1HeSoLuong("LUONG_CB"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_TRACH_NHIEM")) Then
				Me.PC_TRACH_NHIEM = 0.0
			Else
				Me.PC_TRACH_NHIEM = CDec(drbit1HeSoLuong("PC_TRACH_NHIEM"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_THU_HUT")) Then
				Me.PC_THU_HUT = 0.0
			Else
				Me.PC_THU_HUT = CDec(drbit1HeSoLuong("PC_THU_HUT"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_DOC_HAI")) Then
				Me.PC_DOC_HAI = 0.0
			Else
				Me.PC_DOC_HAI = CDec(drbit1HeSoLuong("PC_DOC_HAI"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_DI_LAI")) Then
				Me.PC_DI_LAI = 0.0
			Else
				Me.PC_DI_LAI = CDec(drbit1HeSoLuong("PC_DI_LAI"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_KHU_VUC")) Then
				Me.PC_KHU_VUC = 0.0
			Else
				Me.PC_KHU_VUC = CDec(drbit1HeSoLuong("PC_KHU_VUC"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_CHUC_VU")) Then
				Me.PC_CHUC_VU = 0.0
			Else
				Me.PC_CHUC_VU = CDec(drbit1HeSoLuong("PC_CHUC_VU"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_UU_DAI")) Then
				Me.PC_UU_DAI = 0.0
			Else
				Me.PC_UU_DAI = CDec(drbit1HeSoLuong("PC_UU_DAI"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_DAC_THU")) Then
				Me.PC_DAC_THU = 0.0
			Else
				Me.PC_DAC_THU = CDec(drbit1HeSoLuong("PC_DAC_THU"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_DIEU_CHINH")) Then
				Me.PC_DIEU_CHINH = 0.0
			Else
				Me.PC_DIEU_CHINH = CDec(drbit1HeSoLuong("PC_DIEU_CHINH"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_CHUYEN_CAN")) Then
				Me.PC_CHUYEN_CAN = 0.0
			Else
				Me.PC_CHUYEN_CAN = CDec(drbit1HeSoLuong("PC_CHUYEN_CAN"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_CTP")) Then
				Me.PC_CTP = 0.0
			Else
				Me.PC_CTP = CDec(drbit1HeSoLuong("PC_CTP"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_TIEN_AN")) Then
				Me.PC_TIEN_AN = 0.0
			Else
				Me.PC_TIEN_AN = CDec(drbit1HeSoLuong("PC_TIEN_AN"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_CA3")) Then
				Me.PC_CA3 = 0.0
			Else
				Me.PC_CA3 = CDec(drbit1HeSoLuong("PC_CA3"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_TRONG_GIO")) Then
				Me.PC_TRONG_GIO = 0.0
			Else
				Me.PC_TRONG_GIO = CDec(drbit1HeSoLuong("PC_TRONG_GIO"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_NGOAI_GIO")) Then
				Me.PC_NGOAI_GIO = 0.0
			Else
				Me.PC_NGOAI_GIO = CDec(drbit1HeSoLuong("PC_NGOAI_GIO"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_THAM_NIEN")) Then
				Me.PC_THAM_NIEN = 0.0
			Else
				Me.PC_THAM_NIEN = CDec(drbit1HeSoLuong("PC_THAM_NIEN"))
			End If
			If IsDBNull(drbit1HeSoLuong("PC_KHAC")) Then
				Me.PC_KHAC = 0.0
			Else
				Me.PC_KHAC = CDec(drbit1HeSoLuong("PC_KHAC"))
			End If
			If IsDBNull(drbit1HeSoLuong("MA_HE_SO_LUONG")) Then
				Me.MA_HE_SO_LUONG = ""
			Else
				Me.MA_HE_SO_LUONG = CStr(drbit1HeSoLuong("MA_HE_SO_LUONG"))
			End If
		Catch ex As Exception
			LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
		End Try
	End Sub

	''' <summary>
	''' Called by Load when no row matches. The Try block guards only simple assignments.
	''' </summary>
	Public Sub ResetValue()
		Try
			Me.ID_HE_SO_LUONG = 0
			Me.ID_NGACH_LUONG = 0
			Me.ID_BAC_LUONG = 0
			' Assigning Nothing to a Double gives 0, so the coefficient ends up at the same value
			' as in the parameterless constructor.
			Me.HE_SO_LUONG = Nothing
			Me.LUONG_CB = 0.0
			Me.PC_TRACH_NHIEM = 0.0
			Me.PC_THU_HUT = 0.0
			Me.PC_DOC_HAI = 0.0
			Me.PC_DI_LAI = 0.0
			Me.PC_KHU_VUC = 0.0
			Me.PC_CHUC_VU = 0.0
			Me.PC_UU_DAI = 0.0
			Me.PC_DAC_THU = 0.0
			Me.PC_DIEU_CHINH = 0.0
			Me.PC_CHUYEN_CAN = 0.0
			Me.PC_CTP = 0.0
			Me.PC_TIEN_AN = 0.0
			Me.PC_CA3 = 0.0
			Me.PC_TRONG_GIO = 0.0
			Me.PC_NGOAI_GIO = 0.0
			Me.PC_THAM_NIEN = 0.0
			Me.PC_KHAC = 0.0
			Me.MA_HE_SO_LUONG = ""
		Catch ex As Exception
			LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
		End Try
	End Sub

	''' <summary>
	''' Checks by the grade and step IDs passed in, not by this object's properties, and returns
	''' True when SQL.CountRow_BnNL yields a value above zero. Errors return False, as in Exist.
	''' </summary>
	Public Function ExistBacNgach(ID_BAC_LUONG As Integer, ID_NGACH_LUONG As Integer) As Boolean
		Dim result As Integer
		Dim sqlQuery As String = SQL.CountRow_BnNL
		Try
			Dim p_arr(1) As DbParameter
			p_arr(0) = New DbParameter("@ID_BAC_LUONG", ID_BAC_LUONG, False)
			p_arr(1) = New DbParameter("@ID_NGACH_LUONG", ID_NGACH_LUONG, False)
			result = CInt(Db.ExecuteScalar(sqlQuery, p_arr, False))
			Return If(result > 0, True, False)
		Catch ex As Exception
			LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
		End Try
		Return False
	End Function

	''' <summary>
	''' Runs the same query with the same error handling as LoadTable, so both return the same
	''' table, or Nothing on failure.
	''' </summary>
	Public Function LoadTable_HSL() As DataTable
		Dim sqlQuery As String = SQL.SelectAll_1HeSoLuong
		Dim dt As DataTable = Nothing
		Try
			dt = Db.LoadTable(sqlQuery, False)
		Catch ex As Exception
			LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
		End Try
		Return dt
	End Function

	''' <summary>
	''' The arguments come in grade-then-step order while the array binds step first. Binding is by
	''' name, so LoadTable_HSL(3, 5) matches rows with ID_NGACH_LUONG = 3 and ID_BAC_LUONG = 5.
	''' </summary>
	Public Function LoadTable_HSL(ID_NGACH_LUONG As Integer, ID_BAC_LUONG As Integer) As DataTable
		' The only query written inline in this class rather than taken from the SQL catalogue.
		' The IDs still go in as named parameters, and the literal names must stay in step with
		' the DbParameter names below.
		Dim sqlQuery As String = "SELECT * FROM BIT1_HE_SO_LUONG " & " WHERE ID_BAC_LUONG = " & "@ID_BAC_LUONG" & " AND ID_NGACH_LUONG = " & "@ID_NGACH_LUONG"
		Dim dt As DataTable = Nothing
		Try
			Dim p_arr(1) As DbParameter
			p_arr(0) = New DbParameter("@ID_BAC_LUONG", ID_BAC_LUONG, False)
			p_arr(1) = New DbParameter("@ID_NGACH_LUONG", ID_NGACH_LUONG, False)
			dt = Db.LoadTable(sqlQuery, p_arr, False)
		Catch ex As Exception
			LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
			Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
		End Try
		Return dt
	End Function

End Class
