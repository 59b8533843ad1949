' Maps one record of the dbo.bit1TaiKhoan table onto typed properties and persists it through the
' shared Db helper with parameterized SELECT, INSERT, UPDATE and DELETE statements, logging each
' change with LogHelper. Read helpers build DataTables of the whole table and keep them in
' DefaultCache under a key made from the hash of their SQL text, reloading only when
' Db.CompareChanged reports a change for that key. Single records are filled through ImportFromDR,
' either straight from the database (Load) or from the cached DataSource table (LoadID, LoadMA).
' Setting MA_TK also classifies the record from the first character of its code into -1 or 1
' (LoaiPhatSinh).
Imports System
Imports System.Data

Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager

''' <summary>
''' Instances are mutable and not tied to a row: the same object can be loaded, edited and saved
''' again, and all persistence methods read the current property values.
''' </summary>
Public Class TaiKhoanClass

#Region "Object Generator"

    ''' <summary>
    ''' Backing fields for the table columns; the constructor and ResetValue give each of them its
    ''' empty value (0, False or String.Empty).
    ''' </summary>
    Private m_ID_TK As Int32
    Private m_ID_TK_ME As Int32
    Private m_TEN_TK As String
    Private m_TEN_NN As String
    Private m_BAC_TK As Int32
    Private m_CT As Boolean
    Private m_LT As Boolean
    Private m_CN As Boolean
    ''' <summary>
    ''' m_CS, m_CP and m_DA are exposed as SP, KM and VV but still map to the CS, CP and DA columns
    ''' in every SQL statement and DataRow copy.
    ''' </summary>
    Private m_CS As Boolean
    Private m_YTP As Boolean
    Private m_CP As Boolean
    Private m_DA As Boolean
    Private m_LO As Boolean
    Private m_HD As Boolean
    Private m_DTHU As Boolean
    Private m_HTT As Boolean
    Private m_NB As Boolean
    Private m_In_Ck As Boolean

    Public Property ID_TK() As Int32
        Get
            Return m_ID_TK
        End Get
        Set(ByVal value As Int32)
            m_ID_TK = value
        End Set
    End Property

    Public Property ID_TK_ME() As Int32
        Get
            Return m_ID_TK_ME
        End Get
        Set(ByVal value As Int32)
            m_ID_TK_ME = value
        End Set
    End Property

    Public Property TEN_TK() As String
        Get
            Return m_TEN_TK
        End Get
        Set(ByVal value As String)
            m_TEN_TK = value
        End Set
    End Property

    Public Property TEN_NN() As String
        Get
            Return m_TEN_NN
        End Get
        Set(ByVal value As String)
            m_TEN_NN = value
        End Set
    End Property

    Public Property BAC_TK() As Int32
        Get
            Return m_BAC_TK
        End Get
        Set(ByVal value As Int32)
            m_BAC_TK = value
        End Set
    End Property

    Public Property CT() As Boolean
        Get
            Return m_CT
        End Get
        Set(ByVal value As Boolean)
            m_CT = value
        End Set
    End Property

    Public Property LT() As Boolean
        Get
            Return m_LT
        End Get
        Set(ByVal value As Boolean)
            m_LT = value
        End Set
    End Property

    Public Property CN() As Boolean
        Get
            Return m_CN
        End Get
        Set(ByVal value As Boolean)
            m_CN = value
        End Set
    End Property

    Public Property SP() As Boolean
        Get
            Return m_CS
        End Get
        Set(ByVal value As Boolean)
            m_CS = value
        End Set
    End Property

    Public Property YTP() As Boolean
        Get
            Return m_YTP
        End Get
        Set(ByVal value As Boolean)
            m_YTP = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_CP and stored in the CP column.
    ''' </summary>
    Public Property KM() As Boolean
        Get
            Return m_CP
        End Get
        Set(ByVal value As Boolean)
            m_CP = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_DA and stored in the DA column.
    ''' </summary>
    Public Property VV() As Boolean
        Get
            Return m_DA
        End Get
        Set(ByVal value As Boolean)
            m_DA = value
        End Set
    End Property

    Public Property LO() As Boolean
        Get
            Return m_LO
        End Get
        Set(ByVal value As Boolean)
            m_LO = value
        End Set
    End Property

    Public Property HD() As Boolean
        Get
            Return m_HD
        End Get
        Set(ByVal value As Boolean)
            m_HD = value
        End Set
    End Property

    Public Property DTHU() As Boolean
        Get
            Return m_DTHU
        End Get
        Set(ByVal value As Boolean)
            m_DTHU = value
        End Set
    End Property

    Public Property HTT() As Boolean
        Get
            Return m_HTT
        End Get
        Set(ByVal value As Boolean)
            m_HTT = value
        End Set
    End Property

    Public Property NB() As Boolean
        Get
            Return m_NB
        End Get
        Set(ByVal value As Boolean)
            m_NB = value
        End Set
    End Property

    Public Property In_Ck() As Boolean
        Get
            Return m_In_Ck
        End Get
        Set(ByVal value As Boolean)
            m_In_Ck = value
        End Set
    End Property

    ''' <summary>
    ''' m_MA_TK is set on its field rather than through the MA_TK property, so no classification
    ''' runs here; LoaiPhatSinh stays 0 until it is first read.
    ''' </summary>
    Public Sub New()
        m_ID_TK = 0
        m_ID_TK_ME = 0
        m_TEN_TK = String.Empty
        m_TEN_NN = String.Empty
        m_BAC_TK = 0
        m_CT = False
        m_LT = False
        m_CN = False
        m_CS = False
        m_YTP = False
        m_CP = False
        m_DA = False
        m_LO = False
        m_HD = False
        m_DTHU = False
        m_HTT = False
        m_NB = False
        m_In_Ck = False
        m_MA_TK = String.Empty
        m_LoaiPhatSinh = 0
        ' TableName is the key passed to Db.CompareChanged and the prefix of the localization
        ' config, so changing it alters cache invalidation and localized lookups.
        m_TableName = "bit1TaiKhoan"
        m_DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Passing 0 (or nothing) loads the record whose ID is already in ID_TK; so an explicit ID of 0
    ''' can't be requested, it always falls back to the current ID.
    ''' </summary>
    Public Sub Load(Optional _ID_TK As Int32 = 0)
        Dim sSQL As String
        Dim tb As DataTable
        Dim ls As Generic.List(Of DbParameter)
        Try
            ' IIf evaluates both branches and yields an Object, which DbParameter receives as the
            ' value.
            ls = New Generic.List(Of DbParameter) From {
                New DbParameter("@ID_TK", IIf(_ID_TK <> 0, _ID_TK, m_ID_TK))
            }
            sSQL = "SELECT" & vbTab & "*  FROM dbo.bit1TaiKhoan WHERE ID_TK = @ID_TK"
            tb = Db.LoadTable(sSQL, ls)
            ' Only the first row is used; with no match every property is cleared by ResetValue,
            ' leaving ID_TK at 0.
            If tb.Rows.Count > 0 Then
                ImportFromDR(tb.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when a row with the given ID (or the current ID when 0 is passed) exists;
    ''' on a database error it logs, alerts and returns Nothing, which for Boolean is False.
    ''' </summary>
    Public Function Exist(Optional _ID_TK As Int32 = 0) As Boolean
        Dim sSQL As String
        Dim result As Boolean
        Dim ls As Generic.List(Of DbParameter)
        Try
            ls = New Generic.List(Of DbParameter) From {
                New DbParameter("@ID_TK", IIf(_ID_TK <> 0, _ID_TK, m_ID_TK))
            }
            ' The query always yields a single BIT, so ExecuteScalar has a value to parse whether
            ' or not the row exists.
            sSQL = "IF EXISTS ( SELECT" & vbTab & "*  FROM dbo.bit1TaiKhoan  WHERE ID_TK = @ID_TK )     SELECT" & vbTab & "CAST(1 As BIT); ELSE     SELECT" & vbTab & "CAST(0 As BIT);"
            result = DataHelper.Parse(Of Boolean)(Db.ExecuteScalar(sSQL, ls))
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
            Return Nothing
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Writes every column except ID_TK, which the database assigns; on success the new key is
    ''' stored in ID_TK and returned, on failure 0 is returned after logging and alerting.
    ''' </summary>
    Public Function Insert() As Int32
        Dim sSQL As String
        Dim newID As Int32
        Dim ls As Generic.List(Of DbParameter)
        Try
            ls = New Generic.List(Of DbParameter)
            ls.Add(New DbParameter("@ID_TK_ME", ID_TK_ME))
            ls.Add(New DbParameter("@MA_TK", MA_TK))
            ls.Add(New DbParameter("@TEN_TK", TEN_TK))
            ls.Add(New DbParameter("@TEN_NN", TEN_NN))
            ls.Add(New DbParameter("@BAC_TK", BAC_TK))
            ls.Add(New DbParameter("@CT", CT))
            ls.Add(New DbParameter("@LT", LT))
            ls.Add(New DbParameter("@CN", CN))
            ls.Add(New DbParameter("@CS", SP))
            ls.Add(New DbParameter("@YTP", YTP))
            ls.Add(New DbParameter("@CP", KM))
            ls.Add(New DbParameter("@DA", VV))
            ls.Add(New DbParameter("@LO", LO))
            ls.Add(New DbParameter("@HD", HD))
            ls.Add(New DbParameter("@DTHU", DTHU))
            ls.Add(New DbParameter("@HTT", HTT))
            ls.Add(New DbParameter("@NB", NB))
            ls.Add(New DbParameter("@In_Ck", In_Ck))

            ' SP, KM and VV are bound to @CS, @CP and @DA above, matching the column order in this
            ' list.
            sSQL = "INSERT INTO dbo.bit1TaiKhoan(ID_TK_ME, MA_TK, TEN_TK, TEN_NN, BAC_TK, CT, LT, CN, CS, YTP, CP, DA, LO, HD, DTHU, HTT, NB, In_Ck) VALUES (@ID_TK_ME, @MA_TK, @TEN_TK, @TEN_NN, @BAC_TK, @CT, @LT, @CN, @CS, @YTP, @CP, @DA, @LO, @HD, @DTHU, @HTT, @NB, @In_Ck)"
            ' SCOPE_IDENTITY in the same batch returns the identity produced by this INSERT, which
            ' ExecuteScalar hands back as the new ID.
            sSQL &= ";SELECT SCOPE_IDENTITY()"

            newID = DataHelper.Parse(Of Int32)(Db.ExecuteScalar(sSQL, ls))
            ' Storing the key lets a following Update or Delete on the same instance target the
            ' row just created.
            ID_TK = newID
            'LogDB
            LogHelper.SaveToDB(CommonConstants.enuLogDBActionType.LogDBInsert, "Thêm mới bản ghi MA_TK=" + MA_TK.ToString(), "", "", "", "")
            Return newID
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Overwrites all columns of the row whose ID equals ID_TK; returns ID_TK when Execute reports
    ''' a non-zero count and 0 when no row matched or an exception occurred.
    ''' </summary>
    Public Function Update() As Int32
        Dim sSQL As String
        Dim recordAffect As Int32
        Dim ls As Generic.List(Of DbParameter)

        Try
            ls = New Generic.List(Of DbParameter)
            ls.Add(New DbParameter("@ID_TK", ID_TK))
            ls.Add(New DbParameter("@ID_TK_ME", ID_TK_ME))
            ls.Add(New DbParameter("@MA_TK", MA_TK))
            ls.Add(New DbParameter("@TEN_TK", TEN_TK))
            ls.Add(New DbParameter("@TEN_NN", TEN_NN))
            ls.Add(New DbParameter("@BAC_TK", BAC_TK))
            ls.Add(New DbParameter("@CT", CT))
            ls.Add(New DbParameter("@LT", LT))
            ls.Add(New DbParameter("@CN", CN))
            ls.Add(New DbParameter("@CS", SP))
            ls.Add(New DbParameter("@YTP", YTP))
            ls.Add(New DbParameter("@CP", KM))
            ls.Add(New DbParameter("@DA", VV))
            ls.Add(New DbParameter("@LO", LO))
            ls.Add(New DbParameter("@HD", HD))
            ls.Add(New DbParameter("@DTHU", DTHU))
            ls.Add(New DbParameter("@HTT", HTT))
            ls.Add(New DbParameter("@NB", NB))
            ls.Add(New DbParameter("@In_Ck", In_Ck))

            ' ID_TK only selects the row and is never changed by this statement.
            sSQL = "UPDATE dbo.bit1TaiKhoan SET ID_TK_ME = @ID_TK_ME, MA_TK = @MA_TK, TEN_TK = @TEN_TK, TEN_NN = @TEN_NN, BAC_TK = @BAC_TK, CT = @CT, LT = @LT, CN = @CN, CS = @CS, YTP = @YTP, CP = @CP, DA = @DA, LO = @LO, HD = @HD, DTHU = @DTHU, HTT = @HTT, NB = @NB, In_Ck = @In_Ck WHERE ID_TK = @ID_TK"
            'LogDB
            recordAffect = DataHelper.Parse(Of Int32)(Db.Execute(sSQL, ls))
            ' The audit entry is written whenever Execute does not throw, including when no row
            ' matched.
            LogHelper.SaveToDB(CommonConstants.enuLogDBActionType.LogDBUpdate, "Sửa bản ghi MA_TK=" + MA_TK.ToString(), "", "", "", "")
            If recordAffect <> 0 Then
                Return ID_TK
            Else
                Return 0
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Deletes by the given ID, or by ID_TK when 0 is passed, and returns True once Execute
    ''' completes, whether or not a row matched; errors yield Nothing, i.e. False.
    ''' </summary>
    Public Function Delete(Optional _ID_TK As Int32 = 0) As Boolean
        Dim sSQL As String
        Dim ls As Generic.List(Of DbParameter)

        Try

            ls = New Generic.List(Of DbParameter) From {
                New DbParameter("@ID_TK", IIf(_ID_TK <> 0, _ID_TK, m_ID_TK))
            }

            sSQL = "DELETE dbo.bit1TaiKhoan WHERE ID_TK = @ID_TK"
            'LogDB
            Db.Execute(sSQL, ls)
            ' The log text uses this instance's MA_TK, whatever ID was passed in.
            LogHelper.SaveToDB(CommonConstants.enuLogDBActionType.LogDBDelete, "Xóa bản ghi MA_TK=" + MA_TK.ToString(), "", "", "", "")
            Return True
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Copies a row into the properties, column by column; any column the row's table lacks gets
    ''' its empty value, so rows from narrower or wider queries (such as LoadFullTable's extra
    ''' MA_TK_ME) can be imported.
    ''' </summary>
    Public Sub ImportFromDR(ByVal _RowInfo As DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_TK") < 0 Then
            ID_TK = 0
        Else
            ID_TK = DataHelper.Parse(Of Int32)(_RowInfo("ID_TK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("ID_TK_ME") < 0 Then
            ID_TK_ME = 0
        Else
            ID_TK_ME = DataHelper.Parse(Of Int32)(_RowInfo("ID_TK_ME"))
        End If

        ' Assigning through the MA_TK property also recomputes LoaiPhatSinh for the imported code.
        If _RowInfo.Table.Columns.IndexOf("MA_TK") < 0 Then
            MA_TK = String.Empty
        Else
            MA_TK = DataHelper.Parse(Of String)(_RowInfo("MA_TK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("TEN_TK") < 0 Then
            TEN_TK = String.Empty
        Else
            TEN_TK = DataHelper.Parse(Of String)(_RowInfo("TEN_TK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("TEN_NN") < 0 Then
            TEN_NN = String.Empty
        Else
            TEN_NN = DataHelper.Parse(Of String)(_RowInfo("TEN_NN"))
        End If

        If _RowInfo.Table.Columns.IndexOf("BAC_TK") < 0 Then
            BAC_TK = 0
        Else
            BAC_TK = DataHelper.Parse(Of Int32)(_RowInfo("BAC_TK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CT") < 0 Then
            CT = False
        Else
            CT = DataHelper.Parse(Of Boolean)(_RowInfo("CT"))
        End If

        If _RowInfo.Table.Columns.IndexOf("LT") < 0 Then
            LT = False
        Else
            LT = DataHelper.Parse(Of Boolean)(_RowInfo("LT"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CN") < 0 Then
            CN = False
        Else
            CN = DataHelper.Parse(Of Boolean)(_RowInfo("CN"))
        End If

        ' Column CS fills SP, matching the mapping used by Insert and Update.
        If _RowInfo.Table.Columns.IndexOf("CS") < 0 Then
            SP = False
        Else
            SP = DataHelper.Parse(Of Boolean)(_RowInfo("CS"))
        End If

        If _RowInfo.Table.Columns.IndexOf("YTP") < 0 Then
            YTP = False
        Else
            YTP = DataHelper.Parse(Of Boolean)(_RowInfo("YTP"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CP") < 0 Then
            KM = False
        Else
            KM = DataHelper.Parse(Of Boolean)(_RowInfo("CP"))
        End If

        If _RowInfo.Table.Columns.IndexOf("DA") < 0 Then
            VV = False
        Else
            VV = DataHelper.Parse(Of Boolean)(_RowInfo("DA"))
        End If

        If _RowInfo.Table.Columns.IndexOf("LO") < 0 Then
            LO = False
        Else
            LO = DataHelper.Parse(Of Boolean)(_RowInfo("LO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("HD") < 0 Then
            HD = False
        Else
            HD = DataHelper.Parse(Of Boolean)(_RowInfo("HD"))
        End If

        If _RowInfo.Table.Columns.IndexOf("DTHU") < 0 Then
            DTHU = False
        Else
            DTHU = DataHelper.Parse(Of Boolean)(_RowInfo("DTHU"))
        End If

        If _RowInfo.Table.Columns.IndexOf("HTT") < 0 Then
            HTT = False
        Else
            HTT = DataHelper.Parse(Of Boolean)(_RowInfo("HTT"))
        End If

        If _RowInfo.Table.Columns.IndexOf("NB") < 0 Then
            NB = False
        Else
            NB = DataHelper.Parse(Of Boolean)(_RowInfo("NB"))
        End If
        If _RowInfo.Table.Columns.IndexOf("In_Ck") < 0 Then
            In_Ck = False
        Else
            In_Ck = DataHelper.Parse(Of Boolean)(_RowInfo("In_Ck"))
        End If
    End Sub

    ''' <summary>
    ''' Writes the properties into an existing row, skipping columns its table does not have; the
    ''' row is changed in place, so its DataTable sees the new values without any further call.
    ''' </summary>
    Public Sub ExportToDR(ByRef _RowInfo As DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_TK") >= 0 Then
            _RowInfo("ID_TK") = ID_TK
        End If

        If _RowInfo.Table.Columns.IndexOf("ID_TK_ME") >= 0 Then
            _RowInfo("ID_TK_ME") = ID_TK_ME
        End If

        If _RowInfo.Table.Columns.IndexOf("MA_TK") >= 0 Then
            _RowInfo("MA_TK") = MA_TK
        End If

        If _RowInfo.Table.Columns.IndexOf("TEN_TK") >= 0 Then
            _RowInfo("TEN_TK") = TEN_TK
        End If

        If _RowInfo.Table.Columns.IndexOf("TEN_NN") >= 0 Then
            _RowInfo("TEN_NN") = TEN_NN
        End If

        If _RowInfo.Table.Columns.IndexOf("BAC_TK") >= 0 Then
            _RowInfo("BAC_TK") = BAC_TK
        End If

        If _RowInfo.Table.Columns.IndexOf("CT") >= 0 Then
            _RowInfo("CT") = CT
        End If

        If _RowInfo.Table.Columns.IndexOf("LT") >= 0 Then
            _RowInfo("LT") = LT
        End If

        If _RowInfo.Table.Columns.IndexOf("CN") >= 0 Then
            _RowInfo("CN") = CN
        End If

        If _RowInfo.Table.Columns.IndexOf("CS") >= 0 Then
            _RowInfo("CS") = SP
        End If

        If _RowInfo.Table.Columns.IndexOf("YTP") >= 0 Then
            _RowInfo("YTP") = YTP
        End If

        If _RowInfo.Table.Columns.IndexOf("CP") >= 0 Then
            _RowInfo("CP") = KM
        End If

        If _RowInfo.Table.Columns.IndexOf("DA") >= 0 Then
            _RowInfo("DA") = VV
        End If

        If _RowInfo.Table.Columns.IndexOf("LO") >= 0 Then
            _RowInfo("LO") = LO
        End If

        If _RowInfo.Table.Columns.IndexOf("HD") >= 0 Then
            _RowInfo("HD") = HD
        End If

        If _RowInfo.Table.Columns.IndexOf("DTHU") >= 0 Then
            _RowInfo("DTHU") = DTHU
        End If

        If _RowInfo.Table.Columns.IndexOf("HTT") >= 0 Then
            _RowInfo("HTT") = HTT
        End If

        If _RowInfo.Table.Columns.IndexOf("NB") >= 0 Then
            _RowInfo("NB") = NB
        End If
        If _RowInfo.Table.Columns.IndexOf("In_Ck") >= 0 Then
            _RowInfo("In_Ck") = In_Ck
        End If
    End Sub

    ''' <summary>
    ''' Assigning Nothing gives each Int32 and Boolean property its default, 0 or False.
    ''' </summary>
    Public Sub ResetValue()
        ID_TK = Nothing
        ID_TK_ME = Nothing
        ' Going through the MA_TK setter makes LoaiPhatSinh 1, since an empty code is not in the
        ' -1 group.
        MA_TK = String.Empty
        TEN_TK = String.Empty
        TEN_NN = String.Empty
        BAC_TK = Nothing
        CT = Nothing
        LT = Nothing
        CN = Nothing
        SP = Nothing
        YTP = Nothing
        KM = Nothing
        VV = Nothing
        LO = Nothing
        HD = Nothing
        DTHU = Nothing
        HTT = Nothing
        NB = Nothing
        In_Ck = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' Unlike the other columns, MA_TK sits outside the generated region because its setter drives
    ''' the LoaiPhatSinh classification.
    ''' </summary>
    Private m_MA_TK As String
    Private m_LoaiPhatSinh As Integer 'Nguồn vón =-1/Tài sản =1
    ''' <summary>
    ''' Assigning Nothing would make GetLoaiPhatSinh fail on .Length, so callers should pass
    ''' String.Empty for a blank code.
    ''' </summary>
    Public Property MA_TK() As String
        Get
            Return m_MA_TK
        End Get
        Set(ByVal value As String)
            m_MA_TK = value
            m_LoaiPhatSinh = GetLoaiPhatSinh(m_MA_TK)
        End Set
    End Property

    ''' <summary>
    ''' Computed lazily: 0 means not yet classified, and because GetLoaiPhatSinh returns only -1 or
    ''' 1, the first read fixes the value until MA_TK is set again.
    ''' </summary>
    Public ReadOnly Property LoaiPhatSinh() As Integer
        Get
            If m_LoaiPhatSinh = 0 Then
                m_LoaiPhatSinh = GetLoaiPhatSinh(m_MA_TK)
            End If
            Return m_LoaiPhatSinh
        End Get
    End Property

    ''' <summary>
    ''' Maps the code to -1 when LaTaiKhoanNguonVon is True and to 1 otherwise; for example "331"
    ''' gives -1 and "111" gives 1.
    ''' </summary>
    Public Function GetLoaiPhatSinh(_MA_TK As String) As Integer
        Dim Result As Integer = 0
        If Me.LaTaiKhoanNguonVon(_MA_TK) = True Then
            Result = -1
        Else
            Result = 1
        End If
        Return Result
    End Function

    Public Function LaTaiKhoanTaiSan(_MA_TK As String) As Boolean
        Return Not (LaTaiKhoanNguonVon(_MA_TK))
    End Function

    ''' <summary>
    ''' Decides by the first character only: "3", "4", "5" or "7" give True, anything else
    ''' (including an empty code) gives False; a Nothing code throws on .Length.
    ''' </summary>
    Public Function LaTaiKhoanNguonVon(_MA_TK As String) As Boolean
        Dim HangDauTK As String = String.Empty
        ' The guard keeps Substring from throwing on an empty string; HangDauTK then stays empty
        ' and matches none of the digits.
        If _MA_TK.Length > 0 Then
            HangDauTK = _MA_TK.Substring(0, 1)
        End If
        If HangDauTK = "3" OrElse HangDauTK = "4" OrElse HangDauTK = "5" OrElse HangDauTK = "7" Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property

    ''' <summary>
    ''' Every read goes back through LoadTable(), so a value set here is replaced by the cached or
    ''' reloaded table on the next read.
    ''' </summary>
    Public Property DataSource() As DataTable
        Get
            m_DataSource = LoadTable()
            Return m_DataSource
        End Get
        Set(ByVal value As DataTable)
            m_DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to "TEN_TK_Localized", the extra column that LoadTable and LoadFullTable add and
    ''' fill when a non-zero language mode is active.
    ''' </summary>
    Public Property LocalizedName() As String
        Get
            If String.IsNullOrEmpty(m_LocalizedName) = True Then
                m_LocalizedName = String.Format("{0}_Localized", "TEN_TK")
            End If
            Return m_LocalizedName
        End Get
        Set(ByVal value As String)
            m_LocalizedName = value
        End Set
    End Property

    Private m_TableName As String
    Private m_DataSource As DataTable
    Private m_LocalizedName As String

    ''' <summary>
    ''' Returns the cached table from LoadTable() with a placeholder row (ID_TK 0, codes "-", parent
    ''' -1) at position 0, for use as an empty choice in lists.
    ''' </summary>
    Public Function LoadTableWithDefaultItem() As DataTable
        Dim tb As DataTable = LoadTable()
        Dim R As DataRow
        ' Because LoadTable() hands back the cached DataTable itself, the inserted row persists in
        ' the cache; this check keeps repeated calls from adding a second placeholder.
        If tb.Select("MA_TK = '-' OR ID_TK = 0 ").Length <= 0 Then
            R = tb.NewRow()
            R("ID_TK") = 0
            R("MA_TK") = "-"
            R("TEN_TK") = "-"
            R("ID_TK_ME") = -1
            R("TEN_NN") = "-"
            R("BAC_TK") = 0
            R("CT") = 0
            R("CN") = 0
            R("CS") = 0
            R("YTP") = 0
            R("CP") = 0
            R("DA") = 0
            R("HD") = 0
            R("DTHU") = 0
            R("HTT") = 0
            R("NB") = 0
            R("In_Ck") = 0
            R("LT") = 0
            ' LO is not set above; the new row takes the 0 default that LoadTable configures on
            ' that column.
            tb.Rows.InsertAt(R, 0)
        End If
        Return tb
    End Function

    ''' <summary>
    ''' Loads the whole table ordered by MA_TK, reusing the DefaultCache entry keyed by the hash of
    ''' this SQL text until Db.CompareChanged returns a negative value for that key and TableName.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        Dim tb As DataTable = Nothing
        sSQL = "SELECT * FROM [bit1TaiKhoan] ORDER BY MA_TK"
        Try
            Dim CacheHask = CStr(sSQL.GetHashCode)
            tb = CType(DefaultCache.GetCache(CacheHask), DataTable)
            ' With And both operands are evaluated; the reload also happens when nothing is cached
            ' under the key yet.
            If tb Is Nothing OrElse (tb IsNot Nothing And Db.CompareChanged(CacheHask, TableName) < 0) Then
                tb = Db.LoadTable(sSQL)
                ' A table without the LO column triggers the bit1TaiKhoan engine script and a
                ' reload, so the DefaultValue assignments below find every column they set;
                ' without it tb.Columns("LO") would be Nothing and the assignment would throw.
                If tb.Columns.IndexOf("LO") < 0 Then
                    Db.ExecuteScriptEngineRessource("bit1TaiKhoan")
                    tb = Db.LoadTable(sSQL)
                End If

                ' These defaults fill rows created with NewRow, such as the placeholder in
                ' LoadTableWithDefaultItem, so flag columns start at 0 instead of DBNull.
                tb.Columns("ID_TK_ME").DefaultValue = 0
                tb.Columns("BAC_TK").DefaultValue = 0
                tb.Columns("CT").DefaultValue = 0 'False
                tb.Columns("CN").DefaultValue = 0 ' False
                tb.Columns("CS").DefaultValue = 0 'False
                tb.Columns("YTP").DefaultValue = 0 'False
                tb.Columns("CP").DefaultValue = 0 'False
                tb.Columns("DA").DefaultValue = 0 'False
                tb.Columns("HD").DefaultValue = 0 ' False
                tb.Columns("DTHU").DefaultValue = 0 'False
                tb.Columns("HTT").DefaultValue = 0 'False
                tb.Columns("NB").DefaultValue = 0 'False
                tb.Columns("In_Ck").DefaultValue = 0
                tb.Columns("LT").DefaultValue = 0
                tb.Columns("LO").DefaultValue = 0

                ' The localized name column is added and filled from ID_TK only when a language
                ' other than mode 0 is active and the column is not already there.
                If App.LanguageMode <> 0 Then
                    If tb.Columns.IndexOf(LocalizedName) < 0 Then
                        Dim Missing = New DataColumn(LocalizedName, GetType(String))
                        tb.Columns.Add(Missing)
                        LocalizedData(tb, "ID_TK", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                    End If
                End If
                'Cực kỳ quan trọng đối với Dictionary
                DefaultCache.SetCache(CacheHask, tb)
                ' CommitChanged after SetCache records the cached state, so the next
                ' CompareChanged check for this key sees it as current.
                DefaultCache.CommitChanged(CacheHask)
            End If
            ' The cached table is shared by all callers, so any row filter a previous caller left
            ' on its DefaultView is cleared before returning.
            If tb IsNot Nothing Then tb.DefaultView.RowFilter = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return tb
    End Function

    ''' <summary>
    ''' Looks the ID up in the cached DataSource table rather than querying the database;
    ''' DataTable.Select ignores the DefaultView filter, so all cached rows are searched.
    ''' </summary>
    Public Sub LoadID(_ID_TK As Int32)
        Try
            Dim R() As DataRow = DataSource.Select(String.Format("ID_TK = {0}", _ID_TK))
            If R.Length > 0 Then
                ImportFromDR(R(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Like LoadID but matches on MA_TK; the first matching row wins, and no match clears the
    ''' instance.
    ''' </summary>
    Public Sub LoadMA(_MA_TK As String)
        Try
            ' Doubling single quotes keeps a code such as "A'B" a valid literal in the Select
            ' expression.
            Dim R() As DataRow = DataSource.Select(String.Format("MA_TK = '{0}'", _MA_TK.Replace("'", "''")))
            If R.Length > 0 Then
                ImportFromDR(R(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True when some other row (different ID_TK) already uses the code; for example, editing ID 5
    ''' with code "111" while ID 7 holds "111" returns True. Errors return False.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExID_TK As Integer = 0, Optional ByVal MA_TK As String = "") As Boolean
        Dim sSQL As String = "IF EXISTS (SELECT * FROM [bit1TaiKhoan] WHERE (ID_TK <> @ID_TK AND MA_TK = @MA_TK)) SELECT 1 ELSE SELECT 0"
        Try
            Dim T As Integer = 0
            Dim ls(1) As DbParameter
            ' A non-positive argument falls back to the instance's ID; with ID_TK 0 (an unsaved
            ' record) every row carrying the code counts as a duplicate.
            ls(0) = New DbParameter("@ID_TK", IIf(ExID_TK > 0, ExID_TK, Me.ID_TK))
            ' The MA_TK parameter hides the property, so Me.MA_TK is needed to reach the
            ' instance's code when the argument is empty.
            ls(1) = New DbParameter("@MA_TK", IIf(MA_TK <> "", MA_TK, Me.MA_TK))
            T = CType(Db.ExecuteScalar(sSQL, ls), Integer).AsInt(0)
            If T = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns every account joined to its parent's code as MA_TK_ME; with IsCT the rows are
    ''' restricted to CT=1 both in the SQL and in the view's RowFilter.
    ''' </summary>
    Public Function LoadFullTable(Optional ByVal IsCT As Boolean = False) As DataTable
        Dim FilterString As String = ""
        If IsCT = True Then
            FilterString = "CT=1"
        End If

        ' The LEFT JOIN keeps accounts whose ID_TK_ME points to no row (such as 0); their MA_TK_ME
        ' is NULL.
        Dim sSQL As String = "SELECT tkm.MA_TK as MA_TK_ME,tk.*" _
                    & "     FROM bit1TaiKhoan tk " _
                    & "    LEFT JOIN bit1TaiKhoan tkm ON tkm.ID_TK=tk.ID_TK_ME " _
                    & IIf(FilterString <> "", " WHERE " & FilterString, "") _
                    & " ORDER BY tk.MA_TK,tkm.MA_TK"
        Dim tb As DataTable = Nothing
        Try
            Dim CacheHask = CStr(sSQL.GetHashCode)
            tb = CType(DefaultCache.GetCache(CacheHask), DataTable)
            ' The filtered and unfiltered queries differ in text, so they are cached under
            ' separate keys.
            If tb Is Nothing OrElse (tb IsNot Nothing And Db.CompareChanged(CacheHask, TableName) < 0) Then
                tb = Db.LoadTable(sSQL)
                If App.LanguageMode <> 0 Then
                    If tb.Columns.IndexOf(LocalizedName) < 0 Then
                        Dim Missing = New DataColumn(LocalizedName, GetType(String))
                        tb.Columns.Add(Missing)
                        LocalizedData(tb, "ID_TK", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                    End If
                End If
                'Cực kỳ quan trọng đối với Dictionary
                DefaultCache.SetCache(CacheHask, tb)
                DefaultCache.CommitChanged(CacheHask)
            End If
            ' The view filter is set on the shared cached table, so it holds until another caller
            ' resets it.
            If tb IsNot Nothing Then tb.DefaultView.RowFilter = FilterString
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return tb
    End Function

    ''' <summary>
    ''' The filter is folded into the SQL text only to build the cache key; rows come from a copy of
    ''' DataSource, and the filter is applied through the view's RowFilter, so it must be written in
    ''' DataColumn expression syntax.
    ''' </summary>
    Public Function LoadTable(Optional ByVal _FilterString As String = "") As DataTable
        Dim sSQL As String
        Dim tb As DataTable = Nothing
        sSQL = "SELECT IsNULL(MA_TK,'') + ' - ' + IsNULL(TEN_TK,'') as MA_TEN_TK, * FROM [bit1TaiKhoan] "
        If _FilterString <> "" Then
            sSQL &= " WHERE " & _FilterString
        End If
        sSQL &= " ORDER BY MA_TK"
        Try
            Dim CacheHask = CStr(sSQL.GetHashCode)
            tb = CType(DefaultCache.GetCache(CacheHask), DataTable)

            If tb Is Nothing OrElse (tb IsNot Nothing And Db.CompareChanged(CacheHask, TableName) < 0) Then
                ' Copy gives this cache entry its own table, so adding MA_TEN_TK does not change
                ' the table cached by the parameterless LoadTable.
                tb = DataSource.Copy()
                ' The computed column joins code and name, e.g. MA_TK "111" and TEN_TK "Cash" give
                ' "111 - Cash"; a NULL part becomes an empty string.
                If tb.Columns.IndexOf("MA_TEN_TK") < 0 Then
                    Dim Missing = New DataColumn("MA_TEN_TK", GetType(String))
                    Missing.Expression = "IsNULL(MA_TK,'') + ' - ' + IsNULL(TEN_TK,'')"
                    tb.Columns.Add(Missing)
                End If
                DefaultCache.SetCache(CacheHask, tb)
                DefaultCache.CommitChanged(CacheHask)
            End If
            If tb IsNot Nothing Then tb.DefaultView.RowFilter = _FilterString
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return tb
    End Function

    ''' <summary>
    ''' Sets ID_TK_ME to 0 on every row whose parent ID no longer exists, e.g. a row pointing at a
    ''' deleted ID 12 becomes a root; returns the affected row count, or 0 on error.
    ''' </summary>
    Public Function repareParentMiss() As Integer
        Dim result As Integer = 0
        Dim sSQL As String = "UPDATE [bit1TaiKhoan] SET ID_TK_ME=0 WHERE ID_TK_ME <>0 AND ID_TK_ME NOT IN(SELECT ID_TK FROM bit1TaiKhoan)"
        Try
            result = Db.Execute(sSQL)
            LogHelper.SaveToDB(CommonConstants.enuLogDBActionType.LogDBDelete, "bit1TaiKhoan.Delete(): Xóa bản ghi MA_TK=" + MA_TK, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(ex.Message)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Adds a mapping entry named "&lt;TableName&gt;_Localized" keyed by Id against sourceColumn
    ''' and lets Db.MappingDataTable fill sourceTable for the given language mode.
    ''' </summary>
    Public Sub LocalizedData(ByVal sourceTable As DataTable, ByVal sourceColumn As String, ByVal transformMappings As String, ByVal languageMode As Integer)
        ' The early exit checks App.LanguageMode, while the languageMode argument is what is
        ' passed on to MappingDataTable.
        If App.LanguageMode = 0 Then Return
        Dim mapping = New List(Of MappingInfo)() From {
               Db.CreateLocalizationConfig(String.Format("{0}_Localized", Me.TableName), "Id", sourceColumn, transformMappings)
            }
        Db.MappingDataTable(sourceTable, mapping, languageMode)
    End Sub

End Class
