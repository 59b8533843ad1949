' Maps one row of the bit1NguonLucSub table, keyed by ID_NL, to an object with six Integer and
' seventeen Decimal fields, and reads or writes that row through Db with parameterized SQL. Load
' fetches the row and hands it to ImportFromDR, or calls ResetValue when nothing matches. Insert,
' Update, Delete and Exist build their parameters from the current property values or from an
' explicit key. Each of these methods catches its own exceptions, logs them through LogManager and
' shows a message through Fx, so callers get 0, False or unchanged fields rather than an
' exception. LoadTable and LoadTable2 return whole result sets through DefaultCache and reload
' them when Db.CompareChanged reports a change.
Imports System.Data.OleDb
Imports TELDARA.CoreLib


Public Class NguonLucSubClass

#Region " Class Members Declarations "
    ''' <summary>
    ''' Each field backs the public property of the same name without the m prefix, and that name is
    ''' also the column it is read from and written to. All fields start at zero, which is also the
    ''' value ResetValue and ImportFromDR give an absent or NULL column. mID_NL is the only field
    ''' used in WHERE clauses, so it identifies the row.
    ''' </summary>
    Private mID_NL As Integer = 0
    Private mID_TK_KHO As Integer = 0
    Private mID_TK_GV As Integer = 0
    Private mID_TK_DTHU As Integer = 0
    Private mID_TK_CN As Integer = 0
    Private mID_TK_GTDTHU As Integer = 0
    Private mGIA_NHAP As Decimal = 0
    Private mGIA_NHAP_NT As Decimal = 0
    Private mPTR_VAT As Decimal = 0
    Private mPTR_TNK As Decimal = 0
    Private mPTR_TDB As Decimal = 0
    Private mPTR_TXK As Decimal = 0
    Private mPTR_CK As Decimal = 0
    Private mPTR_GG As Decimal = 0
    Private mPTR_CP As Decimal = 0
    Private mGIA_THUCTE As Decimal = 0
    Private mGIA_THUCTE_NT As Decimal = 0
    Private mBANLE_PTRLAI As Decimal = 0
    Private mBANLE_GIA As Decimal = 0
    Private mBANLE_GIA_NT As Decimal = 0
    Private mBANBUON_PTRLAI As Decimal = 0
    Private mBANBUON_GIA As Decimal = 0
    Private mBANBUON_GIA_NT As Decimal = 0
#End Region

#Region " Class Constructors "
    ''' <summary>
    ''' Leaves every field at its zero default; call Load or set the properties before Insert or
    ''' Update, or zeros are written.
    ''' </summary>
    Public Sub New()
        ' Nothing for now.
    End Sub


    ''' <summary>
    ''' Fills all 23 fields directly in declaration order without touching the database; because
    ''' every argument is positional and most share the Decimal type, swapping two of them still
    ''' compiles.
    ''' </summary>
    Public Sub New(	 _
        ByVal _ID_NL As Integer,  _
        ByVal _ID_TK_KHO As Integer,  _
        ByVal _ID_TK_GV As Integer,  _
        ByVal _ID_TK_DTHU As Integer,  _
        ByVal _ID_TK_CN As Integer,  _
        ByVal _ID_TK_GTDTHU As Integer,  _
        ByVal _GIA_NHAP As Decimal,  _
        ByVal _GIA_NHAP_NT As Decimal,  _
        ByVal _PTR_VAT As Decimal,  _
        ByVal _PTR_TNK As Decimal,  _
        ByVal _PTR_TDB As Decimal,  _
        ByVal _PTR_TXK As Decimal,  _
        ByVal _PTR_CK As Decimal,  _
        ByVal _PTR_GG As Decimal,  _
        ByVal _PTR_CP As Decimal,  _
        ByVal _GIA_THUCTE As Decimal,  _
        ByVal _GIA_THUCTE_NT As Decimal,  _
        ByVal _BANLE_PTRLAI As Decimal,  _
        ByVal _BANLE_GIA As Decimal,  _
        ByVal _BANLE_GIA_NT As Decimal,  _
        ByVal _BANBUON_PTRLAI As Decimal,  _
        ByVal _BANBUON_GIA As Decimal,  _
        ByVal _BANBUON_GIA_NT As Decimal _
        )
        mID_NL = _ID_NL
        mID_TK_KHO = _ID_TK_KHO
        mID_TK_GV = _ID_TK_GV
        mID_TK_DTHU = _ID_TK_DTHU
        mID_TK_CN = _ID_TK_CN
        mID_TK_GTDTHU = _ID_TK_GTDTHU
        mGIA_NHAP = _GIA_NHAP
        mGIA_NHAP_NT = _GIA_NHAP_NT
        mPTR_VAT = _PTR_VAT
        mPTR_TNK = _PTR_TNK
        mPTR_TDB = _PTR_TDB
        mPTR_TXK = _PTR_TXK
        mPTR_CK = _PTR_CK
        mPTR_GG = _PTR_GG
        mPTR_CP = _PTR_CP
        mGIA_THUCTE = _GIA_THUCTE
        mGIA_THUCTE_NT = _GIA_THUCTE_NT
        mBANLE_PTRLAI = _BANLE_PTRLAI
        mBANLE_GIA = _BANLE_GIA
        mBANLE_GIA_NT = _BANLE_GIA_NT
        mBANBUON_PTRLAI = _BANBUON_PTRLAI
        mBANBUON_GIA = _BANBUON_GIA
        mBANBUON_GIA_NT = _BANBUON_GIA_NT
    End Sub
#End Region

#Region " Class Property Declarations "

    ''' <summary>
    ''' ID_NL is the row key: Load, Delete and Exist fall back to it when called without an
    ''' argument, and Update uses it both as a SET value and in its WHERE clause.
    ''' </summary>
    Public Property ID_NL() As Integer
        Get
            Return mID_NL
        End Get
        Set(ByVal Value As Integer)
            mID_NL = Value
        End Set
    End Property

    ''' <summary>
    ''' This and the remaining column properties are plain pass-throughs with no validation, so any
    ''' value, negatives included, reaches the SQL parameters unchanged.
    ''' </summary>
    Public Property ID_TK_KHO() As Integer
        Get
            Return mID_TK_KHO
        End Get
        Set(ByVal Value As Integer)
            mID_TK_KHO = Value
        End Set
    End Property

    Public Property ID_TK_GV() As Integer
        Get
            Return mID_TK_GV
        End Get
        Set(ByVal Value As Integer)
            mID_TK_GV = Value
        End Set
    End Property

    Public Property ID_TK_DTHU() As Integer
        Get
            Return mID_TK_DTHU
        End Get
        Set(ByVal Value As Integer)
            mID_TK_DTHU = Value
        End Set
    End Property

    Public Property ID_TK_CN() As Integer
        Get
            Return mID_TK_CN
        End Get
        Set(ByVal Value As Integer)
            mID_TK_CN = Value
        End Set
    End Property

    Public Property ID_TK_GTDTHU() As Integer
        Get
            Return mID_TK_GTDTHU
        End Get
        Set(ByVal Value As Integer)
            mID_TK_GTDTHU = Value
        End Set
    End Property

    Public Property GIA_NHAP() As Decimal
        Get
            Return mGIA_NHAP
        End Get
        Set(ByVal Value As Decimal)
            mGIA_NHAP = Value
        End Set
    End Property

    Public Property GIA_NHAP_NT() As Decimal
        Get
            Return mGIA_NHAP_NT
        End Get
        Set(ByVal Value As Decimal)
            mGIA_NHAP_NT = Value
        End Set
    End Property

    Public Property PTR_VAT() As Decimal
        Get
            Return mPTR_VAT
        End Get
        Set(ByVal Value As Decimal)
            mPTR_VAT = Value
        End Set
    End Property

    Public Property PTR_TNK() As Decimal
        Get
            Return mPTR_TNK
        End Get
        Set(ByVal Value As Decimal)
            mPTR_TNK = Value
        End Set
    End Property

    Public Property PTR_TDB() As Decimal
        Get
            Return mPTR_TDB
        End Get
        Set(ByVal Value As Decimal)
            mPTR_TDB = Value
        End Set
    End Property

    Public Property PTR_TXK() As Decimal
        Get
            Return mPTR_TXK
        End Get
        Set(ByVal Value As Decimal)
            mPTR_TXK = Value
        End Set
    End Property

    Public Property PTR_CK() As Decimal
        Get
            Return mPTR_CK
        End Get
        Set(ByVal Value As Decimal)
            mPTR_CK = Value
        End Set
    End Property

    Public Property PTR_GG() As Decimal
        Get
            Return mPTR_GG
        End Get
        Set(ByVal Value As Decimal)
            mPTR_GG = Value
        End Set
    End Property

    Public Property PTR_CP() As Decimal
        Get
            Return mPTR_CP
        End Get
        Set(ByVal Value As Decimal)
            mPTR_CP = Value
        End Set
    End Property

    Public Property GIA_THUCTE() As Decimal
        Get
            Return mGIA_THUCTE
        End Get
        Set(ByVal Value As Decimal)
            mGIA_THUCTE = Value
        End Set
    End Property

    Public Property GIA_THUCTE_NT() As Decimal
        Get
            Return mGIA_THUCTE_NT
        End Get
        Set(ByVal Value As Decimal)
            mGIA_THUCTE_NT = Value
        End Set
    End Property

    Public Property BANLE_PTRLAI() As Decimal
        Get
            Return mBANLE_PTRLAI
        End Get
        Set(ByVal Value As Decimal)
            mBANLE_PTRLAI = Value
        End Set
    End Property

    Public Property BANLE_GIA() As Decimal
        Get
            Return mBANLE_GIA
        End Get
        Set(ByVal Value As Decimal)
            mBANLE_GIA = Value
        End Set
    End Property

    Public Property BANLE_GIA_NT() As Decimal
        Get
            Return mBANLE_GIA_NT
        End Get
        Set(ByVal Value As Decimal)
            mBANLE_GIA_NT = Value
        End Set
    End Property

    Public Property BANBUON_PTRLAI() As Decimal
        Get
            Return mBANBUON_PTRLAI
        End Get
        Set(ByVal Value As Decimal)
            mBANBUON_PTRLAI = Value
        End Set
    End Property

    Public Property BANBUON_GIA() As Decimal
        Get
            Return mBANBUON_GIA
        End Get
        Set(ByVal Value As Decimal)
            mBANBUON_GIA = Value
        End Set
    End Property

    Public Property BANBUON_GIA_NT() As Decimal
        Get
            Return mBANBUON_GIA_NT
        End Get
        Set(ByVal Value As Decimal)
            mBANBUON_GIA_NT = Value
        End Set
    End Property

#End Region

#Region " Class Methods "
    ''' <summary>
    ''' Reads the row whose ID_NL equals the argument, or the current ID_NL when the argument is 0
    ''' or negative; for example Load(7) queries 7, while Load() with ID_NL = 3 queries 3. Only the
    ''' first returned row is imported. When nothing matches, ResetValue sets every field, ID_NL
    ''' included, back to 0, so a following Update or Delete targets key 0 rather than the requested
    ''' one.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_NL As Integer = 0)
        Dim strSQL As String = "SELECT * FROM [bit1NguonLucSub] WHERE (ID_NL = @ID_NL)"
        Try
            Dim arrParams(0) As DbParameter
            ' IIf evaluates both branches and returns Object, so the parameter receives a boxed
            ' Integer; the explicit key wins only when it is greater than zero.
            arrParams(0) = New DbParameter("@ID_NL", IIf(_ID_NL > 0, _ID_NL, ID_NL))
            Dim dt As DataTable = Db.LoadTable(strSQL, arrParams)
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' An exception from the query is logged under the method name and shown to the user
            ' but not rethrown, so every field keeps the value it had before the call.
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
    End Sub


	''' <summary>
	''' Writes all 23 properties as a new row and returns the value from Db.Execute, or 0 if
	''' anything throws before that value is assigned. Callers that must avoid a second row with the
	''' same key can call Exist first.
	''' </summary>
	Public Function Insert() As Integer
		Dim rowsAffected As Integer = 0
		Dim strSQL As String = "INSERT INTO [bit1NguonLucSub] (ID_NL, ID_TK_KHO, ID_TK_GV, ID_TK_DTHU, ID_TK_CN, ID_TK_GTDTHU, GIA_NHAP, GIA_NHAP_NT, PTR_VAT, PTR_TNK, PTR_TDB, PTR_TXK, PTR_CK, PTR_GG, PTR_CP, GIA_THUCTE, GIA_THUCTE_NT, BANLE_PTRLAI, BANLE_GIA, BANLE_GIA_NT, BANBUON_PTRLAI, BANBUON_GIA, BANBUON_GIA_NT) " & _
									" VALUES (@ID_NL, @ID_TK_KHO, @ID_TK_GV, @ID_TK_DTHU, @ID_TK_CN, @ID_TK_GTDTHU, @GIA_NHAP, @GIA_NHAP_NT, @PTR_VAT, @PTR_TNK, @PTR_TDB, @PTR_TXK, @PTR_CK, @PTR_GG, @PTR_CP, @GIA_THUCTE, @GIA_THUCTE_NT, @BANLE_PTRLAI, @BANLE_GIA, @BANLE_GIA_NT, @BANBUON_PTRLAI, @BANBUON_GIA, @BANBUON_GIA_NT)"

		Try
			' Indices 0 to 22 follow the order of the placeholders in the VALUES list. Adding a
			' column therefore means extending the column list, the VALUES list and this array
			' together, and raising the upper bound of 22.
			Dim arrParams(22) As DbParameter
			arrParams(0) = New DbParameter("@ID_NL", ID_NL)
			arrParams(1) = New DbParameter("@ID_TK_KHO", ID_TK_KHO)
			arrParams(2) = New DbParameter("@ID_TK_GV", ID_TK_GV)
			arrParams(3) = New DbParameter("@ID_TK_DTHU", ID_TK_DTHU)
			arrParams(4) = New DbParameter("@ID_TK_CN", ID_TK_CN)
			arrParams(5) = New DbParameter("@ID_TK_GTDTHU", ID_TK_GTDTHU)
			arrParams(6) = New DbParameter("@GIA_NHAP", GIA_NHAP)
			arrParams(7) = New DbParameter("@GIA_NHAP_NT", GIA_NHAP_NT)
			arrParams(8) = New DbParameter("@PTR_VAT", PTR_VAT)
			arrParams(9) = New DbParameter("@PTR_TNK", PTR_TNK)
			arrParams(10) = New DbParameter("@PTR_TDB", PTR_TDB)
			arrParams(11) = New DbParameter("@PTR_TXK", PTR_TXK)
			arrParams(12) = New DbParameter("@PTR_CK", PTR_CK)
			arrParams(13) = New DbParameter("@PTR_GG", PTR_GG)
			arrParams(14) = New DbParameter("@PTR_CP", PTR_CP)
			arrParams(15) = New DbParameter("@GIA_THUCTE", GIA_THUCTE)
			arrParams(16) = New DbParameter("@GIA_THUCTE_NT", GIA_THUCTE_NT)
			arrParams(17) = New DbParameter("@BANLE_PTRLAI", BANLE_PTRLAI)
			arrParams(18) = New DbParameter("@BANLE_GIA", BANLE_GIA)
			arrParams(19) = New DbParameter("@BANLE_GIA_NT", BANLE_GIA_NT)
			arrParams(20) = New DbParameter("@BANBUON_PTRLAI", BANBUON_PTRLAI)
			arrParams(21) = New DbParameter("@BANBUON_GIA", BANBUON_GIA)
			arrParams(22) = New DbParameter("@BANBUON_GIA_NT", BANBUON_GIA_NT)

			rowsAffected = Db.Execute(strSQL, arrParams)
			' The audit entry is written only after Db.Execute returns without throwing, and it
			' records the inserted ID_NL. If SaveToDB itself throws, the insert has already run
			' and rowsAffected keeps its value, yet the catch still reports an error.
			LogHelper.SaveToDB(eLog.ThemMoi, "Thêm mới bản ghi ID_NL=" & ID_NL.ToString)
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
			Fx.Alert(ex.Message)
		End Try
		' Returns 0 when the statement threw, otherwise whatever Db.Execute produced.
		Return rowsAffected
	End Function

	''' <summary>
	''' Overwrites every column of the row whose ID_NL equals the current ID_NL property, so all 23
	''' values must be loaded or set first; any field left at zero is written as zero. Because ID_NL
	''' is set to the same value it is matched on, the key itself never changes.
	''' </summary>
	Public Function Update() As Integer
		Dim rowsAffected As Integer = 0
		Dim strSQL As String = "UPDATE [bit1NguonLucSub] SET " & _
				" ID_NL = @ID_NL, " & _
				" ID_TK_KHO = @ID_TK_KHO, " & _
				" ID_TK_GV = @ID_TK_GV, " & _
				" ID_TK_DTHU = @ID_TK_DTHU, " & _
				" ID_TK_CN = @ID_TK_CN, " & _
				" ID_TK_GTDTHU = @ID_TK_GTDTHU, " & _
				" GIA_NHAP = @GIA_NHAP, " & _
				" GIA_NHAP_NT = @GIA_NHAP_NT, " & _
				" PTR_VAT = @PTR_VAT, " & _
				" PTR_TNK = @PTR_TNK, " & _
				" PTR_TDB = @PTR_TDB, " & _
				" PTR_TXK = @PTR_TXK, " & _
				" PTR_CK = @PTR_CK, " & _
				" PTR_GG = @PTR_GG, " & _
				" PTR_CP = @PTR_CP, " & _
				" GIA_THUCTE = @GIA_THUCTE, " & _
				" GIA_THUCTE_NT = @GIA_THUCTE_NT, " & _
				" BANLE_PTRLAI = @BANLE_PTRLAI, " & _
				" BANLE_GIA = @BANLE_GIA, " & _
				" BANLE_GIA_NT = @BANLE_GIA_NT, " & _
				" BANBUON_PTRLAI = @BANBUON_PTRLAI, " & _
				" BANBUON_GIA = @BANBUON_GIA, " & _
				" BANBUON_GIA_NT = @BANBUON_GIA_NT " & _
				" WHERE (ID_NL = @ID_NL)"

		Try
			' The parameter order mirrors the SET list, with ID_NL first.
			Dim arrParams(22) As DbParameter
			arrParams(0) = New DbParameter("@ID_NL", ID_NL)
			arrParams(1) = New DbParameter("@ID_TK_KHO", ID_TK_KHO)
			arrParams(2) = New DbParameter("@ID_TK_GV", ID_TK_GV)
			arrParams(3) = New DbParameter("@ID_TK_DTHU", ID_TK_DTHU)
			arrParams(4) = New DbParameter("@ID_TK_CN", ID_TK_CN)
			arrParams(5) = New DbParameter("@ID_TK_GTDTHU", ID_TK_GTDTHU)
			arrParams(6) = New DbParameter("@GIA_NHAP", GIA_NHAP)
			arrParams(7) = New DbParameter("@GIA_NHAP_NT", GIA_NHAP_NT)
			arrParams(8) = New DbParameter("@PTR_VAT", PTR_VAT)
			arrParams(9) = New DbParameter("@PTR_TNK", PTR_TNK)
			arrParams(10) = New DbParameter("@PTR_TDB", PTR_TDB)
			arrParams(11) = New DbParameter("@PTR_TXK", PTR_TXK)
			arrParams(12) = New DbParameter("@PTR_CK", PTR_CK)
			arrParams(13) = New DbParameter("@PTR_GG", PTR_GG)
			arrParams(14) = New DbParameter("@PTR_CP", PTR_CP)
			arrParams(15) = New DbParameter("@GIA_THUCTE", GIA_THUCTE)
			arrParams(16) = New DbParameter("@GIA_THUCTE_NT", GIA_THUCTE_NT)
			arrParams(17) = New DbParameter("@BANLE_PTRLAI", BANLE_PTRLAI)
			arrParams(18) = New DbParameter("@BANLE_GIA", BANLE_GIA)
			arrParams(19) = New DbParameter("@BANLE_GIA_NT", BANLE_GIA_NT)
			arrParams(20) = New DbParameter("@BANBUON_PTRLAI", BANBUON_PTRLAI)
			arrParams(21) = New DbParameter("@BANBUON_GIA", BANBUON_GIA)
			arrParams(22) = New DbParameter("@BANBUON_GIA_NT", BANBUON_GIA_NT)

			rowsAffected = Db.Execute(strSQL, arrParams)
			' Logged under eLog.SuaDoi with the key after the statement runs, whatever row count
			' it reported, including none.
			LogHelper.SaveToDB(eLog.SuaDoi, "Sửa bản ghi ID_NL=" & ID_NL.ToString)
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
			Fx.Alert(ex.Message)
		End Try
		' Returns 0 when an exception was caught before Db.Execute assigned a result.
		Return rowsAffected
		End Function

		''' <summary>
		''' Removes the row for the given key, or for the current ID_NL when the argument is 0 or
		''' less. The object's own fields are left untouched, so it still holds the deleted values
		''' and Insert could write them back.
		''' </summary>
		Public Function Delete(Optional ByVal _ID_NL As Integer = 0) As Integer
			Dim rowsAffected As Integer = 0
			Dim strSQL As String = "DELETE FROM [bit1NguonLucSub]" & _
			" WHERE (ID_NL = @ID_NL)"
		Try
			Dim arrParams(0) As DbParameter
			arrParams(0) = New DbParameter("@ID_NL", IIf(_ID_NL > 0, _ID_NL, ID_NL))
			rowsAffected = Db.Execute(strSQL, arrParams)
			' The key is recomputed with the same IIf, so the log names exactly the ID bound to
			' the parameter; ToString is called on the Object that IIf returns.
			LogHelper.SaveToDB(eLog.Xoa, "Xóa bản ghi ID_NL=" & IIf(_ID_NL > 0, _ID_NL, ID_NL).ToString)
		Catch ex As Exception
			LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
			Fx.Alert(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
        ' Returns whatever Db.Execute produced, or 0 after a caught exception.
        Return rowsAffected
    End Function


    ''' <summary>
    ''' Counts rows with the chosen key, using the same fallback to ID_NL as Load, and returns True
    ''' only when the count is above zero. A failed query is logged and also yields False, so False
    ''' alone cannot tell a missing row from a database error.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_NL As Integer = 0) As Boolean
        ' Declaration used in this method.
        Dim strSQL As String = "SELECT Count(*) FROM [bit1NguonLucSub]" & _
                " WHERE (ID_NL = @ID_NL)"
        Try
            Dim arrParams(0) As DbParameter
            arrParams(0) = New DbParameter("@ID_NL", IIf(_ID_NL > 0, _ID_NL, ID_NL))
            ' The value from ExecuteScalar is converted implicitly to Integer; a value that cannot
            ' be converted throws and ends in the catch, which leads to False.
            Dim rowCount As Integer = CoreLib.Db.ExecuteScalar(strSQL, arrParams)
            If rowCount > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies each of the 23 columns from the row into the property of the same name, putting 0 in
    ''' place of DBNull. Columns outside these 23, such as the extra ones in LoadTable2 results, are
    ''' ignored. The row must contain every one of these names. A missing column or an unconvertible
    ''' value throws inside the single Try, so properties before the failing one are already updated
    ''' while later ones keep their old values.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1NguonLucSub As DataRow)
        Try
            If Not IsDBNull(drbit1NguonLucSub("ID_NL")) Then
                ' The row indexer returns Object, and the assignment relies on implicit conversion
                ' to the property type, as every branch below does.
                ID_NL = drbit1NguonLucSub("ID_NL")
            Else
                ID_NL = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("ID_TK_KHO")) Then
                ID_TK_KHO = drbit1NguonLucSub("ID_TK_KHO")
            Else
                ID_TK_KHO = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("ID_TK_GV")) Then
                ID_TK_GV = drbit1NguonLucSub("ID_TK_GV")
            Else
                ID_TK_GV = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("ID_TK_DTHU")) Then
                ID_TK_DTHU = drbit1NguonLucSub("ID_TK_DTHU")
            Else
                ID_TK_DTHU = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("ID_TK_CN")) Then
                ID_TK_CN = drbit1NguonLucSub("ID_TK_CN")
            Else
                ID_TK_CN = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("ID_TK_GTDTHU")) Then
                ID_TK_GTDTHU = drbit1NguonLucSub("ID_TK_GTDTHU")
            Else
                ID_TK_GTDTHU = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("GIA_NHAP")) Then
                GIA_NHAP = drbit1NguonLucSub("GIA_NHAP")
            Else
                GIA_NHAP = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("GIA_NHAP_NT")) Then
                GIA_NHAP_NT = drbit1NguonLucSub("GIA_NHAP_NT")
            Else
                GIA_NHAP_NT = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("PTR_VAT")) Then
                PTR_VAT = drbit1NguonLucSub("PTR_VAT")
            Else
                PTR_VAT = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("PTR_TNK")) Then
                PTR_TNK = drbit1NguonLucSub("PTR_TNK")
            Else
                PTR_TNK = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("PTR_TDB")) Then
                PTR_TDB = drbit1NguonLucSub("PTR_TDB")
            Else
                PTR_TDB = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("PTR_TXK")) Then
                PTR_TXK = drbit1NguonLucSub("PTR_TXK")
            Else
                PTR_TXK = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("PTR_CK")) Then
                PTR_CK = drbit1NguonLucSub("PTR_CK")
            Else
                PTR_CK = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("PTR_GG")) Then
                PTR_GG = drbit1NguonLucSub("PTR_GG")
            Else
                PTR_GG = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("PTR_CP")) Then
                PTR_CP = drbit1NguonLucSub("PTR_CP")
            Else
                PTR_CP = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("GIA_THUCTE")) Then
                GIA_THUCTE = drbit1NguonLucSub("GIA_THUCTE")
            Else
                GIA_THUCTE = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("GIA_THUCTE_NT")) Then
                GIA_THUCTE_NT = drbit1NguonLucSub("GIA_THUCTE_NT")
            Else
                GIA_THUCTE_NT = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("BANLE_PTRLAI")) Then
                BANLE_PTRLAI = drbit1NguonLucSub("BANLE_PTRLAI")
            Else
                BANLE_PTRLAI = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("BANLE_GIA")) Then
                BANLE_GIA = drbit1NguonLucSub("BANLE_GIA")
            Else
                BANLE_GIA = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("BANLE_GIA_NT")) Then
                BANLE_GIA_NT = drbit1NguonLucSub("BANLE_GIA_NT")
            Else
                BANLE_GIA_NT = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("BANBUON_PTRLAI")) Then
                BANBUON_PTRLAI = drbit1NguonLucSub("BANBUON_PTRLAI")
            Else
                BANBUON_PTRLAI = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("BANBUON_GIA")) Then
                BANBUON_GIA = drbit1NguonLucSub("BANBUON_GIA")
            Else
                BANBUON_GIA = 0
            End If
            If Not IsDBNull(drbit1NguonLucSub("BANBUON_GIA_NT")) Then
                BANBUON_GIA_NT = drbit1NguonLucSub("BANBUON_GIA_NT")
            Else
                BANBUON_GIA_NT = 0
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Zeroes all 23 properties, ID_NL included, so the object matches a freshly constructed one;
    ''' Load calls this when no row matches the key.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_NL = 0
            ID_TK_KHO = 0
            ID_TK_GV = 0
            ID_TK_DTHU = 0
            ID_TK_CN = 0
            ID_TK_GTDTHU = 0
            GIA_NHAP = 0
            GIA_NHAP_NT = 0
            PTR_VAT = 0
            PTR_TNK = 0
            PTR_TDB = 0
            PTR_TXK = 0
            PTR_CK = 0
            PTR_GG = 0
            PTR_CP = 0
            GIA_THUCTE = 0
            GIA_THUCTE_NT = 0
            BANLE_PTRLAI = 0
            BANLE_GIA = 0
            BANLE_GIA_NT = 0
            BANBUON_PTRLAI = 0
            BANBUON_GIA = 0
            BANBUON_GIA_NT = 0
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' LoadTable and LoadTable2 pass this name to Db.CompareChanged to decide whether a cached
    ''' result is stale. The SQL strings name the table directly and never read this property, so
    ''' changing it affects only that check.
    ''' </summary>
    Public Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal Value As String)
            m_TableName = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to the same table name that the SQL in this class hard-codes.
    ''' </summary>
    Dim m_TableName As String = "bit1NguonLucSub"

#Region " OptionsDS "
    ''' <summary>
    ''' Returns every row of bit1NguonLucSub, cached under a key made from the SQL text's hash code
    ''' converted to a string. The table is reloaded and recached when the cache has nothing for
    ''' that key, or when Db.CompareChanged for the key and TableName is negative; CommitChanged
    ''' then records the new load against the key. The result can be Nothing if an exception occurs
    ''' before any table is obtained.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strSQL As String = "SELECT * FROM [bit1NguonLucSub] "
        Dim dt As DataTable = Nothing
        Try
            Dim sKey As String = strSQL.GetHashCode
            dt = DefaultCache.GetCache(sKey)
            ' And binds tighter than OrElse, so this reads dt Is Nothing OrElse (dt IsNot Nothing
            ' And CompareChanged < 0). With a cached table present, the comparison alone decides,
            ' and And evaluates both of its sides without short-circuiting.
            If dt Is Nothing OrElse dt IsNot Nothing And Db.CompareChanged(sKey, Me.TableName) < 0 Then
                dt = Db.LoadTable(strSQL)
                DefaultCache.SetCache(sKey, dt)
                DefaultCache.CommitChanged(sKey)
            End If
            ' Clears any row filter a caller left on this table's DefaultView, so the view shows
            ' every row again.
            If dt IsNot Nothing Then dt.DefaultView.RowFilter = ""
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            ' Errors here are shown through Fx.ThongBao, whereas the record methods above use
            ' Fx.Alert.
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns every bit1NguonLuc row left-joined to its bit1NguonLucSub row, so an item with no
    ''' sub-record still appears, with NULLs in the s.* columns. A nonzero ID_NHOM_NL restricts the
    ''' result to that group, and 0 returns all groups. Each distinct group value yields a different
    ''' SQL text and therefore its own cache entry.
    ''' </summary>
    Public Function LoadTable2(Optional ByVal ID_NHOM_NL As Integer = 0) As DataTable
        Dim strWhere As String = ""
        ' The integer is concatenated into the SQL text; for ID_NHOM_NL = 5, strWhere becomes
        ' nl.ID_NHOM_NL = 5.
        If ID_NHOM_NL <> 0 Then strWhere = "nl.ID_NHOM_NL = " & ID_NHOM_NL
        Dim strSQL As String = "SELECT nl.ID_NHOM_NL,nl.ID_NL,nl.MA_NL,nl.TEN_NL,s.* " & _
        "FROM bit1NguonLuc nl LEFT JOIN [bit1NguonLucSub] s ON nl.ID_NL=s.ID_NL "
        ' The condition is appended only when a group was given, so with 0 the statement ends
        ' after the join.
        If strWhere <> "" Then strSQL += " WHERE " & strWhere

        Dim dt As DataTable = Nothing
        Try
            Dim sKey As String = strSQL.GetHashCode
            dt = DefaultCache.GetCache(sKey)
            ' Reloads when either source table has changed relative to this key, since both feed
            ' the join; Or evaluates both CompareChanged calls even when the first is already
            ' negative.
            If dt Is Nothing OrElse dt IsNot Nothing And (Db.CompareChanged(sKey, Me.TableName) < 0 Or Db.CompareChanged(sKey, "bit1NguonLuc") < 0) Then
                dt = Db.LoadTable(strSQL)
                DefaultCache.SetCache(sKey, dt)
                DefaultCache.CommitChanged(sKey)
            End If
            ' The view filter reuses the WHERE text without the nl. alias, because the result
            ' column is named plain ID_NHOM_NL. For group 5 the filter becomes ID_NHOM_NL = 5;
            ' with no group it is an empty string, which clears any earlier filter.
            If dt IsNot Nothing Then dt.DefaultView.RowFilter = strWhere.Replace("nl.", "")
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        ' Returns Nothing only if no table was obtained from the cache or the database before an
        ' exception.
        Return dt
    End Function
#End Region

End Class
