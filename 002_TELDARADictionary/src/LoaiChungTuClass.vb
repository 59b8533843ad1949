' Holds one row of the bit1ChungTu table in memory and moves it between the database, DataRow
' objects and callers. Load, Exist, Insert, Update and Delete each work on a single row keyed by
' ID_LOAI_CT, while ImportFromDR, ExportToDR and ResetValue copy the column fields to and from a
' DataRow or back to defaults. loadInfo and loadInfoID run a wider query joining bit1TaiKhoan and
' bit1NhomVAT, and ImportFromDRExt copies the joined codes into the MA_ properties. LoadTable,
' LoadList, loadInfo, loadInfoID and LoadFxCode keep results in DefaultCache under a hash of their
' SQL text, reloading when the entry is missing or Db.CompareChanged returns a negative value for
' TableName. NextSoChungTu and NextSoHoaDon compute a next number without saving it, so a caller
' stores it afterwards through UpdateLatestSOCT, UpdateDefaulValue or Update. Every method that
' runs an SQL statement catches its own exceptions, logs them, shows them and returns a neutral
' value.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports Newtonsoft.Json

''' <summary>
''' An instance stands for one row at a time: ImportFromDR or ResetValue overwrite all column fields
''' together, and Insert and Update send all of them together, so any field a caller never set is
''' saved as its empty string, 0, False or DateSerial default.
''' </summary>
<CLSCompliant(True)>
Public Class LoaiChungTuClass
#Region "Column Data In Table"

    'ID column
    Private m_ID_LOAI_CT As Integer = 0


    'MA_LOAI_CT column
    Private m_MA_LOAI_CT As System.String = String.Empty


    'TEN_LOAI_CT column
    Private m_TEN_LOAI_CT As System.String = String.Empty


    'DIEN_GIAI column
    Private m_DIEN_GIAI As System.String = String.Empty


    'ID_NHOM_CT column
    Private m_ID_NHOM_CT As Integer


    'ID_LOAI_PHIEU column
    Private m_ID_LOAI_PHIEU As Integer


    'ID_LOAI_DK column
    Private m_ID_LOAI_DK As Integer


    'SO_CT column
    Private m_SO_CT As System.String = String.Empty


    'INC_POS column
    Private m_INC_POS As Integer


    'SEPARATOR column
    Private m_SEPARATOR As System.String = String.Empty


    'CACH_TINH_GIA column
    Private m_CACH_TINH_GIA As Integer


    'DK1_TAB column
    Private m_DK1_TAB As Boolean = False


    'DK1_TDK column
    Private m_DK1_TDK As Boolean = False


    'DK1_ID_TK_NO column
    Private m_DK1_ID_TK_NO As Integer = 0


    'DK1_ID_TK_CO column
    Private m_DK1_ID_TK_CO As Integer = 0


    'DK2_TAB column
    Private m_DK2_TAB As Boolean = False


    'DK2_TDK column
    Private m_DK2_TDK As Boolean = False


    'DK2_ID_TK_NO column
    Private m_DK2_ID_TK_NO As Integer = 0


    'DK2_ID_TK_CO column
    Private m_DK2_ID_TK_CO As Integer = 0


    'VAT_TAB column
    Private m_VAT_TAB As Boolean = False


    'VAT_TDK column
    Private m_VAT_TDK As Boolean = False


    'KY_HIEU_HD column
    Private m_KY_HIEU_HD As System.String = String.Empty


    'VAT_MAU_SO column
    Private m_VAT_MAU_SO As System.String = String.Empty


    'VAT_SO_SERI column
    Private m_VAT_SO_SERI As System.String = String.Empty


    'VAT_SO_HDON column
    Private m_VAT_SO_HDON As System.String = String.Empty


    'VAT_ID_NHOM column
    Private m_VAT_ID_NHOM As Integer = 0


    'VAT_ID_TK_NO column
    Private m_VAT_ID_TK_NO As Integer = 0


    'VAT_ID_TK_CO column
    Private m_VAT_ID_TK_CO As Integer = 0


    'CP_TAB column
    Private m_CP_TAB As Boolean = False


    'CP_TDK column
    Private m_CP_TDK As Boolean = False


    'CP_ID_TK_NO column
    Private m_CP_ID_TK_NO As Integer = 0


    'CP_ID_TK_CO column
    Private m_CP_ID_TK_CO As Integer = 0


    'CK_TAB column
    Private m_CK_TAB As Boolean = False


    'CK_TDK column
    Private m_CK_TDK As Boolean = False


    'CK_ID_TK_NO column
    Private m_CK_ID_TK_NO As Integer = 0


    'CK_ID_TK_CO column
    Private m_CK_ID_TK_CO As Integer = 0


    'GG_TAB column
    Private m_GG_TAB As Boolean = False


    'GG_TDK column
    Private m_GG_TDK As Boolean = False


    'GG_ID_TK_NO column
    Private m_GG_ID_TK_NO As Integer = 0


    'GG_ID_TK_CO column
    Private m_GG_ID_TK_CO As Integer = 0


    'TNK_TAB column
    Private m_TNK_TAB As Boolean = False


    'TNK_TDK column
    Private m_TNK_TDK As Boolean = False


    'TNK_ID_TK_NO column
    Private m_TNK_ID_TK_NO As Integer = 0


    'TNK_ID_TK_CO column
    Private m_TNK_ID_TK_CO As Integer = 0


    'TDB_TAB column
    Private m_TDB_TAB As Boolean = False


    'TDB_TDK column
    Private m_TDB_TDK As Boolean = False


    'TDB_ID_TK_NO column
    Private m_TDB_ID_TK_NO As Integer = 0


    'TDB_ID_TK_CO column
    Private m_TDB_ID_TK_CO As Integer = 0


    'ModifiedDate column
    Private m_ModifiedDate As DateTime = DateSerial(1900, 1, 1)


    'SyncID column
    Private m_SyncID As Integer = 0


#End Region

#Region "Mapping Data In Table"

    ''' <summary>
    '''  column ID ID (int,1)
    '''	</summary>
    Public Property ID_LOAI_CT() As Integer
        Get
            ' ID_LOAI_CT is the row key: Insert fills it from SCOPE_IDENTITY, Update and the
            ' parameterless Load, Exist and Delete use it to pick the row, and ResetValue sets it
            ' back to 0 when Load finds no row.
            Return m_ID_LOAI_CT
        End Get
        Set(ByVal value As Integer)
            m_ID_LOAI_CT = value
        End Set
    End Property

    ''' <summary>
    '''  column MA_LOAI_CT nvarchar (nvarchar,50)
    '''	</summary>
    Public Property MA_LOAI_CT() As System.String
        Get
            ' MA_LOAI_CT is the sort column of LoadTable and LoadList and the lookup value of
            ' loadInfo, Exist(String) and ExistExID; loadInfo takes only the first row that
            ' matches it.
            Return m_MA_LOAI_CT
        End Get
        Set(ByVal value As System.String)
            m_MA_LOAI_CT = value
        End Set
    End Property

    ''' <summary>
    '''  column TEN_LOAI_CT nvarchar (nvarchar,255)
    '''	</summary>
    Public Property TEN_LOAI_CT() As System.String
        Get
            ' The default LocalizedName is built from this column's name, so the localized column
            ' added by the list loaders is TEN_LOAI_CT_Localized unless LocalizedName is set.
            Return m_TEN_LOAI_CT
        End Get
        Set(ByVal value As System.String)
            m_TEN_LOAI_CT = value
        End Set
    End Property

    ''' <summary>
    '''  column DIEN_GIAI nvarchar (nvarchar,-1)
    '''	</summary>
    Public Property DIEN_GIAI() As System.String
        Get
            Return m_DIEN_GIAI
        End Get
        Set(ByVal value As System.String)
            m_DIEN_GIAI = value
        End Set
    End Property

    ''' <summary>
    '''  column ID_NHOM_CT int (int,4)
    '''	</summary>
    Public Property ID_NHOM_CT() As Integer
        Get
            Return m_ID_NHOM_CT
        End Get
        Set(ByVal value As Integer)
            m_ID_NHOM_CT = value
        End Set
    End Property

    ''' <summary>
    '''  column ID_LOAI_PHIEU int (int,4)
    '''	</summary>
    Public Property ID_LOAI_PHIEU() As Integer
        Get
            Return m_ID_LOAI_PHIEU
        End Get
        Set(ByVal value As Integer)
            m_ID_LOAI_PHIEU = value
        End Set
    End Property

    ''' <summary>
    '''  column ID_LOAI_DK int (int,4)
    '''	</summary>
    Public Property ID_LOAI_DK() As Integer
        Get
            Return m_ID_LOAI_DK
        End Get
        Set(ByVal value As Integer)
            m_ID_LOAI_DK = value
        End Set
    End Property

    ''' <summary>
    '''  column SO_CT nvarchar (nvarchar,50)
    '''	</summary>
    Public Property SO_CT() As System.String
        Get
            ' SO_CT is the value NextSoChungTu reads back from the database and advances; that
            ' method reads the stored column, not this field, and then overwrites this field with
            ' the result.
            Return m_SO_CT
        End Get
        Set(ByVal value As System.String)
            m_SO_CT = value
        End Set
    End Property

    ''' <summary>
    '''  column INC_POS int (int,4)
    '''	</summary>
    Public Property INC_POS() As Integer
        Get
            ' INC_POS reaches Db.AutoCode only when NextSoChungTu or NextSoHoaDon receive -1 for
            ' their own INC_POS, so a stored 0 is passed through as a real position rather than
            ' treated as a default marker.
            Return m_INC_POS
        End Get
        Set(ByVal value As Integer)
            m_INC_POS = value
        End Set
    End Property

    ''' <summary>
    '''  column SEPARATOR char (char,1)
    '''	</summary>
    Public Property SEPARATOR() As System.String
        Get
            ' Stored in a char(1) column; NextSoChungTu and NextSoHoaDon turn it into a Char with
            ' CChar, which keeps only the first character of a longer string.
            Return m_SEPARATOR
        End Get
        Set(ByVal value As System.String)
            m_SEPARATOR = value
        End Set
    End Property

    ''' <summary>
    '''  column CACH_TINH_GIA int (int,4)
    '''	</summary>
    Public Property CACH_TINH_GIA() As Integer
        Get
            Return m_CACH_TINH_GIA
        End Get
        Set(ByVal value As Integer)
            m_CACH_TINH_GIA = value
        End Set
    End Property

    ''' <summary>
    '''  column DK1_TAB bit (bit,1)
    '''	</summary>
    Public Property DK1_TAB() As Boolean
        Get
            ' The *_TAB, *_TDK, *_ID_TK_NO and *_ID_TK_CO quartet repeats for DK1, DK2, VAT, CP,
            ' CK, GG, TNK and TDB; loadInfo joins both ids of every group to bit1TaiKhoan.ID_TK to
            ' fill the matching MA_ code properties.
            Return m_DK1_TAB
        End Get
        Set(ByVal value As Boolean)
            m_DK1_TAB = value
        End Set
    End Property

    ''' <summary>
    '''  column DK1_TDK bit (bit,1)
    '''	</summary>
    Public Property DK1_TDK() As Boolean
        Get
            Return m_DK1_TDK
        End Get
        Set(ByVal value As Boolean)
            m_DK1_TDK = value
        End Set
    End Property

    ''' <summary>
    '''  column DK1_ID_TK_NO int (int,4)
    '''	</summary>
    Public Property DK1_ID_TK_NO() As Integer
        Get
            ' ImportFromDRExt forces this id to 0 whenever the joined DK1_MA_TK_NO code is empty,
            ' and every other *_ID_TK_NO and *_ID_TK_CO id follows the same pairing with its code.
            Return m_DK1_ID_TK_NO
        End Get
        Set(ByVal value As Integer)
            m_DK1_ID_TK_NO = value
        End Set
    End Property

    ''' <summary>
    '''  column DK1_ID_TK_CO int (int,4)
    '''	</summary>
    Public Property DK1_ID_TK_CO() As Integer
        Get
            Return m_DK1_ID_TK_CO
        End Get
        Set(ByVal value As Integer)
            m_DK1_ID_TK_CO = value
        End Set
    End Property

    ''' <summary>
    '''  column DK2_TAB bit (bit,1)
    '''	</summary>
    Public Property DK2_TAB() As Boolean
        Get
            Return m_DK2_TAB
        End Get
        Set(ByVal value As Boolean)
            m_DK2_TAB = value
        End Set
    End Property

    ''' <summary>
    '''  column DK2_TDK bit (bit,1)
    '''	</summary>
    Public Property DK2_TDK() As Boolean
        Get
            Return m_DK2_TDK
        End Get
        Set(ByVal value As Boolean)
            m_DK2_TDK = value
        End Set
    End Property

    ''' <summary>
    '''  column DK2_ID_TK_NO int (int,4)
    '''	</summary>
    Public Property DK2_ID_TK_NO() As Integer
        Get
            Return m_DK2_ID_TK_NO
        End Get
        Set(ByVal value As Integer)
            m_DK2_ID_TK_NO = value
        End Set
    End Property

    ''' <summary>
    '''  column DK2_ID_TK_CO int (int,4)
    '''	</summary>
    Public Property DK2_ID_TK_CO() As Integer
        Get
            Return m_DK2_ID_TK_CO
        End Get
        Set(ByVal value As Integer)
            m_DK2_ID_TK_CO = value
        End Set
    End Property

    ''' <summary>
    '''  column VAT_TAB bit (bit,1)
    '''	</summary>
    Public Property VAT_TAB() As Boolean
        Get
            Return m_VAT_TAB
        End Get
        Set(ByVal value As Boolean)
            m_VAT_TAB = value
        End Set
    End Property

    ''' <summary>
    '''  column VAT_TDK bit (bit,1)
    '''	</summary>
    Public Property VAT_TDK() As Boolean
        Get
            Return m_VAT_TDK
        End Get
        Set(ByVal value As Boolean)
            m_VAT_TDK = value
        End Set
    End Property

    ''' <summary>
    '''  column KY_HIEU_HD nvarchar (nvarchar,50)
    '''	</summary>
    Public Property KY_HIEU_HD() As System.String
        Get
            Return m_KY_HIEU_HD
        End Get
        Set(ByVal value As System.String)
            m_KY_HIEU_HD = value
        End Set
    End Property

    ''' <summary>
    '''  column VAT_MAU_SO nvarchar (nvarchar,50)
    '''	</summary>
    Public Property VAT_MAU_SO() As System.String
        Get
            ' UpdateDefaulValue writes VAT_MAU_SO, VAT_SO_SERI and VAT_SO_HDON to the database
            ' only when given a non-empty replacement, and it sets these fields before its update
            ' runs.
            Return m_VAT_MAU_SO
        End Get
        Set(ByVal value As System.String)
            m_VAT_MAU_SO = value
        End Set
    End Property

    ''' <summary>
    '''  column VAT_SO_SERI nvarchar (nvarchar,50)
    '''	</summary>
    Public Property VAT_SO_SERI() As System.String
        Get
            Return m_VAT_SO_SERI
        End Get
        Set(ByVal value As System.String)
            m_VAT_SO_SERI = value
        End Set
    End Property

    ''' <summary>
    '''  column VAT_SO_HDON nvarchar (nvarchar,50)
    '''	</summary>
    Public Property VAT_SO_HDON() As System.String
        Get
            ' NextSoHoaDon reads this column back, advances it and stores the result here, using
            ' the same SEPARATOR and INC_POS as SO_CT.
            Return m_VAT_SO_HDON
        End Get
        Set(ByVal value As System.String)
            m_VAT_SO_HDON = value
        End Set
    End Property

    ''' <summary>
    '''  column VAT_ID_NHOM int (int,4)
    '''	</summary>
    Public Property VAT_ID_NHOM() As Integer
        Get
            ' loadInfo joins this id to bit1NhomVAT.ID_NHOM_VAT to fill VAT_MA_NHOM; unlike the
            ' account ids, ImportFromDRExt leaves it unchanged when that code is empty.
            Return m_VAT_ID_NHOM
        End Get
        Set(ByVal value As Integer)
            m_VAT_ID_NHOM = value
        End Set
    End Property

    ''' <summary>
    '''  column VAT_ID_TK_NO int (int,4)
    '''	</summary>
    Public Property VAT_ID_TK_NO() As Integer
        Get
            Return m_VAT_ID_TK_NO
        End Get
        Set(ByVal value As Integer)
            m_VAT_ID_TK_NO = value
        End Set
    End Property

    ''' <summary>
    '''  column VAT_ID_TK_CO int (int,4)
    '''	</summary>
    Public Property VAT_ID_TK_CO() As Integer
        Get
            Return m_VAT_ID_TK_CO
        End Get
        Set(ByVal value As Integer)
            m_VAT_ID_TK_CO = value
        End Set
    End Property

    ''' <summary>
    '''  column CP_TAB bit (bit,1)
    '''	</summary>
    Public Property CP_TAB() As Boolean
        Get
            Return m_CP_TAB
        End Get
        Set(ByVal value As Boolean)
            m_CP_TAB = value
        End Set
    End Property

    ''' <summary>
    '''  column CP_TDK bit (bit,1)
    '''	</summary>
    Public Property CP_TDK() As Boolean
        Get
            Return m_CP_TDK
        End Get
        Set(ByVal value As Boolean)
            m_CP_TDK = value
        End Set
    End Property

    ''' <summary>
    '''  column CP_ID_TK_NO int (int,4)
    '''	</summary>
    Public Property CP_ID_TK_NO() As Integer
        Get
            Return m_CP_ID_TK_NO
        End Get
        Set(ByVal value As Integer)
            m_CP_ID_TK_NO = value
        End Set
    End Property

    ''' <summary>
    '''  column CP_ID_TK_CO int (int,4)
    '''	</summary>
    Public Property CP_ID_TK_CO() As Integer
        Get
            Return m_CP_ID_TK_CO
        End Get
        Set(ByVal value As Integer)
            m_CP_ID_TK_CO = value
        End Set
    End Property

    ''' <summary>
    '''  column CK_TAB bit (bit,1)
    '''	</summary>
    Public Property CK_TAB() As Boolean
        Get
            Return m_CK_TAB
        End Get
        Set(ByVal value As Boolean)
            m_CK_TAB = value
        End Set
    End Property

    ''' <summary>
    '''  column CK_TDK bit (bit,1)
    '''	</summary>
    Public Property CK_TDK() As Boolean
        Get
            Return m_CK_TDK
        End Get
        Set(ByVal value As Boolean)
            m_CK_TDK = value
        End Set
    End Property

    ''' <summary>
    '''  column CK_ID_TK_NO int (int,4)
    '''	</summary>
    Public Property CK_ID_TK_NO() As Integer
        Get
            Return m_CK_ID_TK_NO
        End Get
        Set(ByVal value As Integer)
            m_CK_ID_TK_NO = value
        End Set
    End Property

    ''' <summary>
    '''  column CK_ID_TK_CO int (int,4)
    '''	</summary>
    Public Property CK_ID_TK_CO() As Integer
        Get
            Return m_CK_ID_TK_CO
        End Get
        Set(ByVal value As Integer)
            m_CK_ID_TK_CO = value
        End Set
    End Property

    ''' <summary>
    '''  column GG_TAB bit (bit,1)
    '''	</summary>
    Public Property GG_TAB() As Boolean
        Get
            Return m_GG_TAB
        End Get
        Set(ByVal value As Boolean)
            m_GG_TAB = value
        End Set
    End Property

    ''' <summary>
    '''  column GG_TDK bit (bit,1)
    '''	</summary>
    Public Property GG_TDK() As Boolean
        Get
            Return m_GG_TDK
        End Get
        Set(ByVal value As Boolean)
            m_GG_TDK = value
        End Set
    End Property

    ''' <summary>
    '''  column GG_ID_TK_NO int (int,4)
    '''	</summary>
    Public Property GG_ID_TK_NO() As Integer
        Get
            Return m_GG_ID_TK_NO
        End Get
        Set(ByVal value As Integer)
            m_GG_ID_TK_NO = value
        End Set
    End Property

    ''' <summary>
    '''  column GG_ID_TK_CO int (int,4)
    '''	</summary>
    Public Property GG_ID_TK_CO() As Integer
        Get
            Return m_GG_ID_TK_CO
        End Get
        Set(ByVal value As Integer)
            m_GG_ID_TK_CO = value
        End Set
    End Property

    ''' <summary>
    '''  column TNK_TAB bit (bit,1)
    '''	</summary>
    Public Property TNK_TAB() As Boolean
        Get
            Return m_TNK_TAB
        End Get
        Set(ByVal value As Boolean)
            m_TNK_TAB = value
        End Set
    End Property

    ''' <summary>
    '''  column TNK_TDK bit (bit,1)
    '''	</summary>
    Public Property TNK_TDK() As Boolean
        Get
            Return m_TNK_TDK
        End Get
        Set(ByVal value As Boolean)
            m_TNK_TDK = value
        End Set
    End Property

    ''' <summary>
    '''  column TNK_ID_TK_NO int (int,4)
    '''	</summary>
    Public Property TNK_ID_TK_NO() As Integer
        Get
            Return m_TNK_ID_TK_NO
        End Get
        Set(ByVal value As Integer)
            m_TNK_ID_TK_NO = value
        End Set
    End Property

    ''' <summary>
    '''  column TNK_ID_TK_CO int (int,4)
    '''	</summary>
    Public Property TNK_ID_TK_CO() As Integer
        Get
            Return m_TNK_ID_TK_CO
        End Get
        Set(ByVal value As Integer)
            m_TNK_ID_TK_CO = value
        End Set
    End Property

    ''' <summary>
    '''  column TDB_TAB bit (bit,1)
    '''	</summary>
    Public Property TDB_TAB() As Boolean
        Get
            Return m_TDB_TAB
        End Get
        Set(ByVal value As Boolean)
            m_TDB_TAB = value
        End Set
    End Property

    ''' <summary>
    '''  column TDB_TDK bit (bit,1)
    '''	</summary>
    Public Property TDB_TDK() As Boolean
        Get
            Return m_TDB_TDK
        End Get
        Set(ByVal value As Boolean)
            m_TDB_TDK = value
        End Set
    End Property

    ''' <summary>
    '''  column TDB_ID_TK_NO int (int,4)
    '''	</summary>
    Public Property TDB_ID_TK_NO() As Integer
        Get
            Return m_TDB_ID_TK_NO
        End Get
        Set(ByVal value As Integer)
            m_TDB_ID_TK_NO = value
        End Set
    End Property

    ''' <summary>
    '''  column TDB_ID_TK_CO int (int,4)
    '''	</summary>
    Public Property TDB_ID_TK_CO() As Integer
        Get
            Return m_TDB_ID_TK_CO
        End Get
        Set(ByVal value As Integer)
            m_TDB_ID_TK_CO = value
        End Set
    End Property

    ''' <summary>
    '''  column ModifiedDate datetime (datetime,8)
    '''	</summary>
    Public Property ModifiedDate() As DateTime
        Get
            ' The field starts at DateSerial(1900, 1, 1), and ResetValue and ImportFromDR (when
            ' the column is absent) restore that same value; nothing in this class stamps it, so a
            ' caller sets it before Insert or Update if it should change.
            Return m_ModifiedDate
        End Get
        Set(ByVal value As DateTime)
            m_ModifiedDate = value
        End Set
    End Property

    ''' <summary>
    '''  column SyncID int (int,4)
    '''	</summary>
    Public Property SyncID() As Integer
        Get
            ' SyncID is only copied in and out with the other columns; no method here derives or
            ' increments it.
            Return m_SyncID
        End Get
        Set(ByVal value As Integer)
            m_SyncID = value
        End Set
    End Property

#End Region

#Region "Methods In Table"

    ''' <summary>
    ''' The constructor does nothing, so a new instance carries only the field initializers, with
    ''' the MA_ properties still Nothing, until Load, loadInfo or ImportFromDR fills it.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Reads the row whose ID_LOAI_CT equals the argument, or the current ID_LOAI_CT when the
    ''' argument is 0, and copies it in with ImportFromDR. For example, an instance holding 5
    ''' queries 5 with Load() and 7 with Load(7), after which ImportFromDR sets ID_LOAI_CT to 7. An
    ''' id of 0 can therefore never be requested explicitly, and the MA_ code properties are not
    ''' touched here.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_LOAI_CT As Integer = 0)
        Try
            Dim _db As New List(Of [DbParameter]) From {New [DbParameter]("@ID_LOAI_CT", IIf(_ID_LOAI_CT <> 0, _ID_LOAI_CT, m_ID_LOAI_CT))}

            Dim dt As DataTable = Db.LoadTable("SELECT	*  FROM dbo.bit1ChungTu WHERE ID_LOAI_CT = @ID_LOAI_CT", _db)

            ' A missing row clears every column field through ResetValue instead of leaving the
            ' previous record, so after a normal return the instance holds either the found row or
            ' defaults.
            If dt.Rows.Count > 0 Then
                Me.ImportFromDR(dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            ' On failure the error is logged under the current method's name and shown through
            ' Fx.Alert; fields keep whatever values were set before the exception.
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the database for a bit that is 1 when a row with the id exists, using the same
    ''' 0-means-current-id rule as Load. Because the catch falls through to False, a False result
    ''' means either no such row or a failed query; only True is conclusive.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_LOAI_CT As Integer = 0) As Boolean

        Try
            Dim _db As New List(Of [DbParameter]) From {New [DbParameter]("@ID_LOAI_CT", IIf(_ID_LOAI_CT <> 0, _ID_LOAI_CT, m_ID_LOAI_CT))}

            Return DataHelper.Parse(Of Boolean)(Db.ExecuteScalar("IF EXISTS ( SELECT	*  FROM dbo.bit1ChungTu  WHERE ID_LOAI_CT = @ID_LOAI_CT ) " _
                & "    SELECT	CAST(1 As BIT); ELSE     SELECT	CAST(0 As BIT);", _db))
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Inserts every column field except ID_LOAI_CT, which the database assigns, and appends SELECT
    ''' SCOPE_IDENTITY() so the same ExecuteScalar returns the new key. That key is parsed into
    ''' ID_LOAI_CT and returned; if the next identity is 42, ID_LOAI_CT becomes 42 and later Update
    ''' or Delete calls target row 42. On failure 0 is returned and ID_LOAI_CT keeps its previous
    ''' value.
    ''' </summary>
    Public Function Insert() As Integer

        Try
            ' Parameter names must match the @ names in strSQL exactly; adding a column means
            ' touching the field, this parameter list, the column list and the VALUES list
            ' together.
            Dim _db As New List(Of [DbParameter])
            _db.Add(New [DbParameter]("@MA_LOAI_CT", MA_LOAI_CT))
            _db.Add(New [DbParameter]("@TEN_LOAI_CT", TEN_LOAI_CT))
            _db.Add(New [DbParameter]("@DIEN_GIAI", DIEN_GIAI))
            _db.Add(New [DbParameter]("@ID_NHOM_CT", ID_NHOM_CT))
            _db.Add(New [DbParameter]("@ID_LOAI_PHIEU", ID_LOAI_PHIEU))
            _db.Add(New [DbParameter]("@ID_LOAI_DK", ID_LOAI_DK))
            _db.Add(New [DbParameter]("@SO_CT", SO_CT))
            _db.Add(New [DbParameter]("@INC_POS", INC_POS))
            _db.Add(New [DbParameter]("@SEPARATOR", SEPARATOR))
            _db.Add(New [DbParameter]("@CACH_TINH_GIA", CACH_TINH_GIA))
            _db.Add(New [DbParameter]("@DK1_TAB", DK1_TAB))
            _db.Add(New [DbParameter]("@DK1_TDK", DK1_TDK))
            _db.Add(New [DbParameter]("@DK1_ID_TK_NO", DK1_ID_TK_NO))
            _db.Add(New [DbParameter]("@DK1_ID_TK_CO", DK1_ID_TK_CO))
            _db.Add(New [DbParameter]("@DK2_TAB", DK2_TAB))
            _db.Add(New [DbParameter]("@DK2_TDK", DK2_TDK))
            _db.Add(New [DbParameter]("@DK2_ID_TK_NO", DK2_ID_TK_NO))
            _db.Add(New [DbParameter]("@DK2_ID_TK_CO", DK2_ID_TK_CO))
            _db.Add(New [DbParameter]("@VAT_TAB", VAT_TAB))
            _db.Add(New [DbParameter]("@VAT_TDK", VAT_TDK))
            _db.Add(New [DbParameter]("@KY_HIEU_HD", KY_HIEU_HD))
            _db.Add(New [DbParameter]("@VAT_MAU_SO", VAT_MAU_SO))
            _db.Add(New [DbParameter]("@VAT_SO_SERI", VAT_SO_SERI))
            _db.Add(New [DbParameter]("@VAT_SO_HDON", VAT_SO_HDON))
            _db.Add(New [DbParameter]("@VAT_ID_NHOM", VAT_ID_NHOM))
            _db.Add(New [DbParameter]("@VAT_ID_TK_NO", VAT_ID_TK_NO))
            _db.Add(New [DbParameter]("@VAT_ID_TK_CO", VAT_ID_TK_CO))
            _db.Add(New [DbParameter]("@CP_TAB", CP_TAB))
            _db.Add(New [DbParameter]("@CP_TDK", CP_TDK))
            _db.Add(New [DbParameter]("@CP_ID_TK_NO", CP_ID_TK_NO))
            _db.Add(New [DbParameter]("@CP_ID_TK_CO", CP_ID_TK_CO))
            _db.Add(New [DbParameter]("@CK_TAB", CK_TAB))
            _db.Add(New [DbParameter]("@CK_TDK", CK_TDK))
            _db.Add(New [DbParameter]("@CK_ID_TK_NO", CK_ID_TK_NO))
            _db.Add(New [DbParameter]("@CK_ID_TK_CO", CK_ID_TK_CO))
            _db.Add(New [DbParameter]("@GG_TAB", GG_TAB))
            _db.Add(New [DbParameter]("@GG_TDK", GG_TDK))
            _db.Add(New [DbParameter]("@GG_ID_TK_NO", GG_ID_TK_NO))
            _db.Add(New [DbParameter]("@GG_ID_TK_CO", GG_ID_TK_CO))
            _db.Add(New [DbParameter]("@TNK_TAB", TNK_TAB))
            _db.Add(New [DbParameter]("@TNK_TDK", TNK_TDK))
            _db.Add(New [DbParameter]("@TNK_ID_TK_NO", TNK_ID_TK_NO))
            _db.Add(New [DbParameter]("@TNK_ID_TK_CO", TNK_ID_TK_CO))
            _db.Add(New [DbParameter]("@TDB_TAB", TDB_TAB))
            _db.Add(New [DbParameter]("@TDB_TDK", TDB_TDK))
            _db.Add(New [DbParameter]("@TDB_ID_TK_NO", TDB_ID_TK_NO))
            _db.Add(New [DbParameter]("@TDB_ID_TK_CO", TDB_ID_TK_CO))
            ' Only the raw CustomData text is saved; edits made through CustomConfig reach the
            ' database only if the caller serializes them back into CustomData first.
            _db.Add(New [DbParameter]("@CustomData", CustomData))
            _db.Add(New [DbParameter]("@ModifiedDate", ModifiedDate))
            _db.Add(New [DbParameter]("@SyncID", SyncID))

            Dim strSQL As String = "INSERT INTO dbo.bit1ChungTu(MA_LOAI_CT, TEN_LOAI_CT, DIEN_GIAI, ID_NHOM_CT, ID_LOAI_PHIEU, ID_LOAI_DK, SO_CT, INC_POS, SEPARATOR, CACH_TINH_GIA, DK1_TAB, DK1_TDK, DK1_ID_TK_NO, DK1_ID_TK_CO, DK2_TAB, DK2_TDK, DK2_ID_TK_NO, DK2_ID_TK_CO, VAT_TAB, VAT_TDK, KY_HIEU_HD, VAT_MAU_SO, VAT_SO_SERI, VAT_SO_HDON, VAT_ID_NHOM, VAT_ID_TK_NO, VAT_ID_TK_CO, CP_TAB, CP_TDK, CP_ID_TK_NO, CP_ID_TK_CO, CK_TAB, CK_TDK, CK_ID_TK_NO, CK_ID_TK_CO, GG_TAB, GG_TDK, GG_ID_TK_NO, GG_ID_TK_CO, TNK_TAB, TNK_TDK, TNK_ID_TK_NO, TNK_ID_TK_CO, TDB_TAB, TDB_TDK, TDB_ID_TK_NO, " _
                & "TDB_ID_TK_CO, CustomData, ModifiedDate, SyncID) VALUES (@MA_LOAI_CT, @TEN_LOAI_CT, @DIEN_GIAI," _
                & " @ID_NHOM_CT, @ID_LOAI_PHIEU, @ID_LOAI_DK, @SO_CT, @INC_POS, @SEPARATOR, @CACH_TINH_GIA, @DK1_TAB, @DK1_TDK, @DK1_ID_TK_NO, @DK1_ID_TK_CO," _
                & " @DK2_TAB, @DK2_TDK, @DK2_ID_TK_NO, @DK2_ID_TK_CO, @VAT_TAB, @VAT_TDK, @KY_HIEU_HD, @VAT_MAU_SO, @VAT_SO_SERI, @VAT_SO_HDON, @VAT_ID_NHOM," _
                & " @VAT_ID_TK_NO, @VAT_ID_TK_CO, @CP_TAB, @CP_TDK, @CP_ID_TK_NO, @CP_ID_TK_CO, @CK_TAB, @CK_TDK, @CK_ID_TK_NO, @CK_ID_TK_CO, @GG_TAB, @GG_TDK," _
                & " @GG_ID_TK_NO, @GG_ID_TK_CO, @TNK_TAB, @TNK_TDK, @TNK_ID_TK_NO, @TNK_ID_TK_CO, @TDB_TAB, @TDB_TDK, @TDB_ID_TK_NO, @TDB_ID_TK_CO, @CustomData, @ModifiedDate, @SyncID)"
            ' SCOPE_IDENTITY in the same batch returns the identity produced by this INSERT's
            ' scope, not one created by another session or a trigger.
            strSQL &= ";SELECT SCOPE_IDENTITY()"
            ID_LOAI_CT = DataHelper.Parse(Of Integer)(Db.ExecuteScalar(strSQL, _db))

            Return ID_LOAI_CT
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk)
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Writes every column field to the row keyed by the current ID_LOAI_CT; no argument chooses
    ''' another row. It returns ID_LOAI_CT when the parsed Db.Execute result is nonzero and 0
    ''' otherwise, so 0 covers both a row that does not exist (for instance ID_LOAI_CT still 0 after
    ''' a failed Insert) and an exception.
    ''' </summary>
    Public Function Update() As Integer

        Try
            Dim _db As New List(Of [DbParameter])
            ' @ID_LOAI_CT feeds only the WHERE clause; the key column itself is never rewritten.
            _db.Add(New [DbParameter]("@ID_LOAI_CT", ID_LOAI_CT))
            _db.Add(New [DbParameter]("@MA_LOAI_CT", MA_LOAI_CT))
            _db.Add(New [DbParameter]("@TEN_LOAI_CT", TEN_LOAI_CT))
            _db.Add(New [DbParameter]("@DIEN_GIAI", DIEN_GIAI))
            _db.Add(New [DbParameter]("@ID_NHOM_CT", ID_NHOM_CT))
            _db.Add(New [DbParameter]("@ID_LOAI_PHIEU", ID_LOAI_PHIEU))
            _db.Add(New [DbParameter]("@ID_LOAI_DK", ID_LOAI_DK))
            _db.Add(New [DbParameter]("@SO_CT", SO_CT))
            _db.Add(New [DbParameter]("@INC_POS", INC_POS))
            _db.Add(New [DbParameter]("@SEPARATOR", SEPARATOR))
            _db.Add(New [DbParameter]("@CACH_TINH_GIA", CACH_TINH_GIA))
            _db.Add(New [DbParameter]("@DK1_TAB", DK1_TAB))
            _db.Add(New [DbParameter]("@DK1_TDK", DK1_TDK))
            _db.Add(New [DbParameter]("@DK1_ID_TK_NO", DK1_ID_TK_NO))
            _db.Add(New [DbParameter]("@DK1_ID_TK_CO", DK1_ID_TK_CO))
            _db.Add(New [DbParameter]("@DK2_TAB", DK2_TAB))
            _db.Add(New [DbParameter]("@DK2_TDK", DK2_TDK))
            _db.Add(New [DbParameter]("@DK2_ID_TK_NO", DK2_ID_TK_NO))
            _db.Add(New [DbParameter]("@DK2_ID_TK_CO", DK2_ID_TK_CO))
            _db.Add(New [DbParameter]("@VAT_TAB", VAT_TAB))
            _db.Add(New [DbParameter]("@VAT_TDK", VAT_TDK))
            _db.Add(New [DbParameter]("@KY_HIEU_HD", KY_HIEU_HD))
            _db.Add(New [DbParameter]("@VAT_MAU_SO", VAT_MAU_SO))
            _db.Add(New [DbParameter]("@VAT_SO_SERI", VAT_SO_SERI))
            _db.Add(New [DbParameter]("@VAT_SO_HDON", VAT_SO_HDON))
            _db.Add(New [DbParameter]("@VAT_ID_NHOM", VAT_ID_NHOM))
            _db.Add(New [DbParameter]("@VAT_ID_TK_NO", VAT_ID_TK_NO))
            _db.Add(New [DbParameter]("@VAT_ID_TK_CO", VAT_ID_TK_CO))
            _db.Add(New [DbParameter]("@CP_TAB", CP_TAB))
            _db.Add(New [DbParameter]("@CP_TDK", CP_TDK))
            _db.Add(New [DbParameter]("@CP_ID_TK_NO", CP_ID_TK_NO))
            _db.Add(New [DbParameter]("@CP_ID_TK_CO", CP_ID_TK_CO))
            _db.Add(New [DbParameter]("@CK_TAB", CK_TAB))
            _db.Add(New [DbParameter]("@CK_TDK", CK_TDK))
            _db.Add(New [DbParameter]("@CK_ID_TK_NO", CK_ID_TK_NO))
            _db.Add(New [DbParameter]("@CK_ID_TK_CO", CK_ID_TK_CO))
            _db.Add(New [DbParameter]("@GG_TAB", GG_TAB))
            _db.Add(New [DbParameter]("@GG_TDK", GG_TDK))
            _db.Add(New [DbParameter]("@GG_ID_TK_NO", GG_ID_TK_NO))
            _db.Add(New [DbParameter]("@GG_ID_TK_CO", GG_ID_TK_CO))
            _db.Add(New [DbParameter]("@TNK_TAB", TNK_TAB))
            _db.Add(New [DbParameter]("@TNK_TDK", TNK_TDK))
            _db.Add(New [DbParameter]("@TNK_ID_TK_NO", TNK_ID_TK_NO))
            _db.Add(New [DbParameter]("@TNK_ID_TK_CO", TNK_ID_TK_CO))
            _db.Add(New [DbParameter]("@TDB_TAB", TDB_TAB))
            _db.Add(New [DbParameter]("@TDB_TDK", TDB_TDK))
            _db.Add(New [DbParameter]("@TDB_ID_TK_NO", TDB_ID_TK_NO))
            _db.Add(New [DbParameter]("@TDB_ID_TK_CO", TDB_ID_TK_CO))
            _db.Add(New [DbParameter]("@CustomData", CustomData))
            _db.Add(New [DbParameter]("@ModifiedDate", ModifiedDate))
            _db.Add(New [DbParameter]("@SyncID", SyncID))

            If DataHelper.Parse(Of Integer)(Db.Execute("UPDATE dbo.bit1ChungTu SET MA_LOAI_CT = @MA_LOAI_CT, TEN_LOAI_CT = @TEN_LOAI_CT, DIEN_GIAI = @DIEN_GIAI," _
                & " ID_NHOM_CT = @ID_NHOM_CT, ID_LOAI_PHIEU = @ID_LOAI_PHIEU, ID_LOAI_DK = @ID_LOAI_DK, SO_CT = @SO_CT, INC_POS = @INC_POS, SEPARATOR = @SEPARATOR," _
                & " CACH_TINH_GIA = @CACH_TINH_GIA, DK1_TAB = @DK1_TAB, DK1_TDK = @DK1_TDK, DK1_ID_TK_NO = @DK1_ID_TK_NO, DK1_ID_TK_CO = @DK1_ID_TK_CO," _
                & " DK2_TAB = @DK2_TAB, DK2_TDK = @DK2_TDK, DK2_ID_TK_NO = @DK2_ID_TK_NO, DK2_ID_TK_CO = @DK2_ID_TK_CO, VAT_TAB = @VAT_TAB, VAT_TDK = @VAT_TDK," _
                & " KY_HIEU_HD = @KY_HIEU_HD, VAT_MAU_SO = @VAT_MAU_SO, VAT_SO_SERI = @VAT_SO_SERI, VAT_SO_HDON = @VAT_SO_HDON, VAT_ID_NHOM = @VAT_ID_NHOM," _
                & " VAT_ID_TK_NO = @VAT_ID_TK_NO, VAT_ID_TK_CO = @VAT_ID_TK_CO, CP_TAB = @CP_TAB, CP_TDK = @CP_TDK, CP_ID_TK_NO = @CP_ID_TK_NO, CP_ID_TK_CO = @CP_ID_TK_CO," _
                & " CK_TAB = @CK_TAB, CK_TDK = @CK_TDK, CK_ID_TK_NO = @CK_ID_TK_NO, CK_ID_TK_CO = @CK_ID_TK_CO, GG_TAB = @GG_TAB, GG_TDK = @GG_TDK, GG_ID_TK_NO = @GG_ID_TK_NO," _
                & " GG_ID_TK_CO = @GG_ID_TK_CO, TNK_TAB = @TNK_TAB, TNK_TDK = @TNK_TDK, TNK_ID_TK_NO = @TNK_ID_TK_NO, TNK_ID_TK_CO = @TNK_ID_TK_CO, TDB_TAB = @TDB_TAB," _
                & " TDB_TDK = @TDB_TDK, TDB_ID_TK_NO = @TDB_ID_TK_NO, TDB_ID_TK_CO = @TDB_ID_TK_CO, CustomData = @CustomData, ModifiedDate = @ModifiedDate, SyncID = @SyncID WHERE ID_LOAI_CT = @ID_LOAI_CT", _db)) <> 0 Then
                Return ID_LOAI_CT
            Else
                Return 0
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk)
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Deletes by the argument id, or by the current ID_LOAI_CT when the argument is 0. It returns
    ''' True whenever the statement runs without an exception, including when no row matched, and it
    ''' does not reset the fields, so the object still holds the deleted row's values afterwards.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_LOAI_CT As Integer = 0) As Boolean

        Try
            Dim _db As New List(Of [DbParameter]) From {New [DbParameter]("@ID_LOAI_CT", IIf(_ID_LOAI_CT <> 0, _ID_LOAI_CT, m_ID_LOAI_CT))}

            Db.Execute("DELETE dbo.bit1ChungTu WHERE ID_LOAI_CT = @ID_LOAI_CT", _db)

            Return True
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Copies each known column from the row into its property, falling back to the same default as
    ''' ResetValue when the row's table lacks that column. A LoadList row, carrying only ID_LOAI_CT,
    ''' MA_LOAI_CT and TEN_LOAI_CT, fills those three and resets every other field. Values pass
    ''' through DataHelper.Parse for the target type; there is no try block, so anything Parse
    ''' throws reaches the caller with earlier fields already overwritten.
    ''' </summary>
    Public Sub ImportFromDR(ByVal _RowInfo As System.Data.DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_LOAI_CT") < 0 Then
            ID_LOAI_CT = 0
        Else
            ID_LOAI_CT = DataHelper.Parse(Of Integer)(_RowInfo("ID_LOAI_CT"))
        End If

        If _RowInfo.Table.Columns.IndexOf("MA_LOAI_CT") < 0 Then
            MA_LOAI_CT = String.Empty
        Else
            MA_LOAI_CT = DataHelper.Parse(Of String)(_RowInfo("MA_LOAI_CT"))
        End If

        If _RowInfo.Table.Columns.IndexOf("TEN_LOAI_CT") < 0 Then
            TEN_LOAI_CT = String.Empty
        Else
            TEN_LOAI_CT = DataHelper.Parse(Of String)(_RowInfo("TEN_LOAI_CT"))
        End If

        If _RowInfo.Table.Columns.IndexOf("DIEN_GIAI") < 0 Then
            DIEN_GIAI = String.Empty
        Else
            DIEN_GIAI = DataHelper.Parse(Of String)(_RowInfo("DIEN_GIAI"))
        End If

        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_CT") < 0 Then
            ID_NHOM_CT = 0
        Else
            ID_NHOM_CT = DataHelper.Parse(Of Integer)(_RowInfo("ID_NHOM_CT"))
        End If

        If _RowInfo.Table.Columns.IndexOf("ID_LOAI_PHIEU") < 0 Then
            ID_LOAI_PHIEU = 0
        Else
            ID_LOAI_PHIEU = DataHelper.Parse(Of Integer)(_RowInfo("ID_LOAI_PHIEU"))
        End If

        If _RowInfo.Table.Columns.IndexOf("ID_LOAI_DK") < 0 Then
            ID_LOAI_DK = 0
        Else
            ID_LOAI_DK = DataHelper.Parse(Of Integer)(_RowInfo("ID_LOAI_DK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("SO_CT") < 0 Then
            SO_CT = String.Empty
        Else
            SO_CT = DataHelper.Parse(Of String)(_RowInfo("SO_CT"))
        End If

        If _RowInfo.Table.Columns.IndexOf("INC_POS") < 0 Then
            INC_POS = 0
        Else
            INC_POS = DataHelper.Parse(Of Integer)(_RowInfo("INC_POS"))
        End If

        If _RowInfo.Table.Columns.IndexOf("SEPARATOR") < 0 Then
            SEPARATOR = String.Empty
        Else
            SEPARATOR = DataHelper.Parse(Of String)(_RowInfo("SEPARATOR"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CACH_TINH_GIA") < 0 Then
            CACH_TINH_GIA = 0
        Else
            CACH_TINH_GIA = DataHelper.Parse(Of Integer)(_RowInfo("CACH_TINH_GIA"))
        End If

        If _RowInfo.Table.Columns.IndexOf("DK1_TAB") < 0 Then
            DK1_TAB = False
        Else
            DK1_TAB = DataHelper.Parse(Of Boolean)(_RowInfo("DK1_TAB"))
        End If

        If _RowInfo.Table.Columns.IndexOf("DK1_TDK") < 0 Then
            DK1_TDK = False
        Else
            DK1_TDK = DataHelper.Parse(Of Boolean)(_RowInfo("DK1_TDK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("DK1_ID_TK_NO") < 0 Then
            DK1_ID_TK_NO = 0
        Else
            DK1_ID_TK_NO = DataHelper.Parse(Of Integer)(_RowInfo("DK1_ID_TK_NO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("DK1_ID_TK_CO") < 0 Then
            DK1_ID_TK_CO = 0
        Else
            DK1_ID_TK_CO = DataHelper.Parse(Of Integer)(_RowInfo("DK1_ID_TK_CO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("DK2_TAB") < 0 Then
            DK2_TAB = False
        Else
            DK2_TAB = DataHelper.Parse(Of Boolean)(_RowInfo("DK2_TAB"))
        End If

        If _RowInfo.Table.Columns.IndexOf("DK2_TDK") < 0 Then
            DK2_TDK = False
        Else
            DK2_TDK = DataHelper.Parse(Of Boolean)(_RowInfo("DK2_TDK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("DK2_ID_TK_NO") < 0 Then
            DK2_ID_TK_NO = 0
        Else
            DK2_ID_TK_NO = DataHelper.Parse(Of Integer)(_RowInfo("DK2_ID_TK_NO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("DK2_ID_TK_CO") < 0 Then
            DK2_ID_TK_CO = 0
        Else
            DK2_ID_TK_CO = DataHelper.Parse(Of Integer)(_RowInfo("DK2_ID_TK_CO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("VAT_TAB") < 0 Then
            VAT_TAB = False
        Else
            VAT_TAB = DataHelper.Parse(Of Boolean)(_RowInfo("VAT_TAB"))
        End If

        If _RowInfo.Table.Columns.IndexOf("VAT_TDK") < 0 Then
            VAT_TDK = False
        Else
            VAT_TDK = DataHelper.Parse(Of Boolean)(_RowInfo("VAT_TDK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("KY_HIEU_HD") < 0 Then
            KY_HIEU_HD = String.Empty
        Else
            KY_HIEU_HD = DataHelper.Parse(Of String)(_RowInfo("KY_HIEU_HD"))
        End If

        If _RowInfo.Table.Columns.IndexOf("VAT_MAU_SO") < 0 Then
            VAT_MAU_SO = String.Empty
        Else
            VAT_MAU_SO = DataHelper.Parse(Of String)(_RowInfo("VAT_MAU_SO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("VAT_SO_SERI") < 0 Then
            VAT_SO_SERI = String.Empty
        Else
            VAT_SO_SERI = DataHelper.Parse(Of String)(_RowInfo("VAT_SO_SERI"))
        End If

        If _RowInfo.Table.Columns.IndexOf("VAT_SO_HDON") < 0 Then
            VAT_SO_HDON = String.Empty
        Else
            VAT_SO_HDON = DataHelper.Parse(Of String)(_RowInfo("VAT_SO_HDON"))
        End If

        If _RowInfo.Table.Columns.IndexOf("VAT_ID_NHOM") < 0 Then
            VAT_ID_NHOM = 0
        Else
            VAT_ID_NHOM = DataHelper.Parse(Of Integer)(_RowInfo("VAT_ID_NHOM"))
        End If

        If _RowInfo.Table.Columns.IndexOf("VAT_ID_TK_NO") < 0 Then
            VAT_ID_TK_NO = 0
        Else
            VAT_ID_TK_NO = DataHelper.Parse(Of Integer)(_RowInfo("VAT_ID_TK_NO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("VAT_ID_TK_CO") < 0 Then
            VAT_ID_TK_CO = 0
        Else
            VAT_ID_TK_CO = DataHelper.Parse(Of Integer)(_RowInfo("VAT_ID_TK_CO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CP_TAB") < 0 Then
            CP_TAB = False
        Else
            CP_TAB = DataHelper.Parse(Of Boolean)(_RowInfo("CP_TAB"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CP_TDK") < 0 Then
            CP_TDK = False
        Else
            CP_TDK = DataHelper.Parse(Of Boolean)(_RowInfo("CP_TDK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CP_ID_TK_NO") < 0 Then
            CP_ID_TK_NO = 0
        Else
            CP_ID_TK_NO = DataHelper.Parse(Of Integer)(_RowInfo("CP_ID_TK_NO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CP_ID_TK_CO") < 0 Then
            CP_ID_TK_CO = 0
        Else
            CP_ID_TK_CO = DataHelper.Parse(Of Integer)(_RowInfo("CP_ID_TK_CO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CK_TAB") < 0 Then
            CK_TAB = False
        Else
            CK_TAB = DataHelper.Parse(Of Boolean)(_RowInfo("CK_TAB"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CK_TDK") < 0 Then
            CK_TDK = False
        Else
            CK_TDK = DataHelper.Parse(Of Boolean)(_RowInfo("CK_TDK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CK_ID_TK_NO") < 0 Then
            CK_ID_TK_NO = 0
        Else
            CK_ID_TK_NO = DataHelper.Parse(Of Integer)(_RowInfo("CK_ID_TK_NO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("CK_ID_TK_CO") < 0 Then
            CK_ID_TK_CO = 0
        Else
            CK_ID_TK_CO = DataHelper.Parse(Of Integer)(_RowInfo("CK_ID_TK_CO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("GG_TAB") < 0 Then
            GG_TAB = False
        Else
            GG_TAB = DataHelper.Parse(Of Boolean)(_RowInfo("GG_TAB"))
        End If

        If _RowInfo.Table.Columns.IndexOf("GG_TDK") < 0 Then
            GG_TDK = False
        Else
            GG_TDK = DataHelper.Parse(Of Boolean)(_RowInfo("GG_TDK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("GG_ID_TK_NO") < 0 Then
            GG_ID_TK_NO = 0
        Else
            GG_ID_TK_NO = DataHelper.Parse(Of Integer)(_RowInfo("GG_ID_TK_NO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("GG_ID_TK_CO") < 0 Then
            GG_ID_TK_CO = 0
        Else
            GG_ID_TK_CO = DataHelper.Parse(Of Integer)(_RowInfo("GG_ID_TK_CO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("TNK_TAB") < 0 Then
            TNK_TAB = False
        Else
            TNK_TAB = DataHelper.Parse(Of Boolean)(_RowInfo("TNK_TAB"))
        End If

        If _RowInfo.Table.Columns.IndexOf("TNK_TDK") < 0 Then
            TNK_TDK = False
        Else
            TNK_TDK = DataHelper.Parse(Of Boolean)(_RowInfo("TNK_TDK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("TNK_ID_TK_NO") < 0 Then
            TNK_ID_TK_NO = 0
        Else
            TNK_ID_TK_NO = DataHelper.Parse(Of Integer)(_RowInfo("TNK_ID_TK_NO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("TNK_ID_TK_CO") < 0 Then
            TNK_ID_TK_CO = 0
        Else
            TNK_ID_TK_CO = DataHelper.Parse(Of Integer)(_RowInfo("TNK_ID_TK_CO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("TDB_TAB") < 0 Then
            TDB_TAB = False
        Else
            TDB_TAB = DataHelper.Parse(Of Boolean)(_RowInfo("TDB_TAB"))
        End If

        If _RowInfo.Table.Columns.IndexOf("TDB_TDK") < 0 Then
            TDB_TDK = False
        Else
            TDB_TDK = DataHelper.Parse(Of Boolean)(_RowInfo("TDB_TDK"))
        End If

        If _RowInfo.Table.Columns.IndexOf("TDB_ID_TK_NO") < 0 Then
            TDB_ID_TK_NO = 0
        Else
            TDB_ID_TK_NO = DataHelper.Parse(Of Integer)(_RowInfo("TDB_ID_TK_NO"))
        End If

        If _RowInfo.Table.Columns.IndexOf("TDB_ID_TK_CO") < 0 Then
            TDB_ID_TK_CO = 0
        Else
            TDB_ID_TK_CO = DataHelper.Parse(Of Integer)(_RowInfo("TDB_ID_TK_CO"))
        End If

        ' Assigning CustomData through its property also discards the cached CustomConfig, so the
        ' next CustomConfig read parses the imported text.
        If _RowInfo.Table.Columns.IndexOf("CustomData") < 0 Then
            CustomData = String.Empty
        Else
            CustomData = DataHelper.Parse(Of String)(_RowInfo("CustomData"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ModifiedDate") < 0 Then
            ModifiedDate = DateSerial(1900, 1, 1)
        Else
            ModifiedDate = DataHelper.Parse(Of DateTime)(_RowInfo("ModifiedDate"))
        End If

        If _RowInfo.Table.Columns.IndexOf("SyncID") < 0 Then
            SyncID = 0
        Else
            SyncID = DataHelper.Parse(Of Integer)(_RowInfo("SyncID"))
        End If

    End Sub

    ''' <summary>
    ''' Writes each column field into the row only where the row's table has that column, so it
    ''' works for full rows and narrower ones alike; other columns of the row are left untouched,
    ''' and the MA_ code properties are never exported.
    ''' </summary>
    Public Sub ExportToDR(ByRef _RowInfo As System.Data.DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_LOAI_CT") >= 0 Then _RowInfo("ID_LOAI_CT") = ID_LOAI_CT
        If _RowInfo.Table.Columns.IndexOf("MA_LOAI_CT") >= 0 Then _RowInfo("MA_LOAI_CT") = MA_LOAI_CT
        If _RowInfo.Table.Columns.IndexOf("TEN_LOAI_CT") >= 0 Then _RowInfo("TEN_LOAI_CT") = TEN_LOAI_CT
        If _RowInfo.Table.Columns.IndexOf("DIEN_GIAI") >= 0 Then _RowInfo("DIEN_GIAI") = DIEN_GIAI
        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_CT") >= 0 Then _RowInfo("ID_NHOM_CT") = ID_NHOM_CT
        If _RowInfo.Table.Columns.IndexOf("ID_LOAI_PHIEU") >= 0 Then _RowInfo("ID_LOAI_PHIEU") = ID_LOAI_PHIEU
        If _RowInfo.Table.Columns.IndexOf("ID_LOAI_DK") >= 0 Then _RowInfo("ID_LOAI_DK") = ID_LOAI_DK
        If _RowInfo.Table.Columns.IndexOf("SO_CT") >= 0 Then _RowInfo("SO_CT") = SO_CT
        If _RowInfo.Table.Columns.IndexOf("INC_POS") >= 0 Then _RowInfo("INC_POS") = INC_POS
        If _RowInfo.Table.Columns.IndexOf("SEPARATOR") >= 0 Then _RowInfo("SEPARATOR") = SEPARATOR
        If _RowInfo.Table.Columns.IndexOf("CACH_TINH_GIA") >= 0 Then _RowInfo("CACH_TINH_GIA") = CACH_TINH_GIA
        If _RowInfo.Table.Columns.IndexOf("DK1_TAB") >= 0 Then _RowInfo("DK1_TAB") = DK1_TAB
        If _RowInfo.Table.Columns.IndexOf("DK1_TDK") >= 0 Then _RowInfo("DK1_TDK") = DK1_TDK
        If _RowInfo.Table.Columns.IndexOf("DK1_ID_TK_NO") >= 0 Then _RowInfo("DK1_ID_TK_NO") = DK1_ID_TK_NO
        If _RowInfo.Table.Columns.IndexOf("DK1_ID_TK_CO") >= 0 Then _RowInfo("DK1_ID_TK_CO") = DK1_ID_TK_CO
        If _RowInfo.Table.Columns.IndexOf("DK2_TAB") >= 0 Then _RowInfo("DK2_TAB") = DK2_TAB
        If _RowInfo.Table.Columns.IndexOf("DK2_TDK") >= 0 Then _RowInfo("DK2_TDK") = DK2_TDK
        If _RowInfo.Table.Columns.IndexOf("DK2_ID_TK_NO") >= 0 Then _RowInfo("DK2_ID_TK_NO") = DK2_ID_TK_NO
        If _RowInfo.Table.Columns.IndexOf("DK2_ID_TK_CO") >= 0 Then _RowInfo("DK2_ID_TK_CO") = DK2_ID_TK_CO
        If _RowInfo.Table.Columns.IndexOf("VAT_TAB") >= 0 Then _RowInfo("VAT_TAB") = VAT_TAB
        If _RowInfo.Table.Columns.IndexOf("VAT_TDK") >= 0 Then _RowInfo("VAT_TDK") = VAT_TDK
        If _RowInfo.Table.Columns.IndexOf("KY_HIEU_HD") >= 0 Then _RowInfo("KY_HIEU_HD") = KY_HIEU_HD
        If _RowInfo.Table.Columns.IndexOf("VAT_MAU_SO") >= 0 Then _RowInfo("VAT_MAU_SO") = VAT_MAU_SO
        If _RowInfo.Table.Columns.IndexOf("VAT_SO_SERI") >= 0 Then _RowInfo("VAT_SO_SERI") = VAT_SO_SERI
        If _RowInfo.Table.Columns.IndexOf("VAT_SO_HDON") >= 0 Then _RowInfo("VAT_SO_HDON") = VAT_SO_HDON
        If _RowInfo.Table.Columns.IndexOf("VAT_ID_NHOM") >= 0 Then _RowInfo("VAT_ID_NHOM") = VAT_ID_NHOM
        If _RowInfo.Table.Columns.IndexOf("VAT_ID_TK_NO") >= 0 Then _RowInfo("VAT_ID_TK_NO") = VAT_ID_TK_NO
        If _RowInfo.Table.Columns.IndexOf("VAT_ID_TK_CO") >= 0 Then _RowInfo("VAT_ID_TK_CO") = VAT_ID_TK_CO
        If _RowInfo.Table.Columns.IndexOf("CP_TAB") >= 0 Then _RowInfo("CP_TAB") = CP_TAB
        If _RowInfo.Table.Columns.IndexOf("CP_TDK") >= 0 Then _RowInfo("CP_TDK") = CP_TDK
        If _RowInfo.Table.Columns.IndexOf("CP_ID_TK_NO") >= 0 Then _RowInfo("CP_ID_TK_NO") = CP_ID_TK_NO
        If _RowInfo.Table.Columns.IndexOf("CP_ID_TK_CO") >= 0 Then _RowInfo("CP_ID_TK_CO") = CP_ID_TK_CO
        If _RowInfo.Table.Columns.IndexOf("CK_TAB") >= 0 Then _RowInfo("CK_TAB") = CK_TAB
        If _RowInfo.Table.Columns.IndexOf("CK_TDK") >= 0 Then _RowInfo("CK_TDK") = CK_TDK
        If _RowInfo.Table.Columns.IndexOf("CK_ID_TK_NO") >= 0 Then _RowInfo("CK_ID_TK_NO") = CK_ID_TK_NO
        If _RowInfo.Table.Columns.IndexOf("CK_ID_TK_CO") >= 0 Then _RowInfo("CK_ID_TK_CO") = CK_ID_TK_CO
        If _RowInfo.Table.Columns.IndexOf("GG_TAB") >= 0 Then _RowInfo("GG_TAB") = GG_TAB
        If _RowInfo.Table.Columns.IndexOf("GG_TDK") >= 0 Then _RowInfo("GG_TDK") = GG_TDK
        If _RowInfo.Table.Columns.IndexOf("GG_ID_TK_NO") >= 0 Then _RowInfo("GG_ID_TK_NO") = GG_ID_TK_NO
        If _RowInfo.Table.Columns.IndexOf("GG_ID_TK_CO") >= 0 Then _RowInfo("GG_ID_TK_CO") = GG_ID_TK_CO
        If _RowInfo.Table.Columns.IndexOf("TNK_TAB") >= 0 Then _RowInfo("TNK_TAB") = TNK_TAB
        If _RowInfo.Table.Columns.IndexOf("TNK_TDK") >= 0 Then _RowInfo("TNK_TDK") = TNK_TDK
        If _RowInfo.Table.Columns.IndexOf("TNK_ID_TK_NO") >= 0 Then _RowInfo("TNK_ID_TK_NO") = TNK_ID_TK_NO
        If _RowInfo.Table.Columns.IndexOf("TNK_ID_TK_CO") >= 0 Then _RowInfo("TNK_ID_TK_CO") = TNK_ID_TK_CO
        If _RowInfo.Table.Columns.IndexOf("TDB_TAB") >= 0 Then _RowInfo("TDB_TAB") = TDB_TAB
        If _RowInfo.Table.Columns.IndexOf("TDB_TDK") >= 0 Then _RowInfo("TDB_TDK") = TDB_TDK
        If _RowInfo.Table.Columns.IndexOf("TDB_ID_TK_NO") >= 0 Then _RowInfo("TDB_ID_TK_NO") = TDB_ID_TK_NO
        If _RowInfo.Table.Columns.IndexOf("TDB_ID_TK_CO") >= 0 Then _RowInfo("TDB_ID_TK_CO") = TDB_ID_TK_CO
        ' CustomData is written as its raw string; pending CustomConfig edits are not folded into
        ' it.
        If _RowInfo.Table.Columns.IndexOf("CustomData") >= 0 Then _RowInfo("CustomData") = CustomData
        If _RowInfo.Table.Columns.IndexOf("ModifiedDate") >= 0 Then _RowInfo("ModifiedDate") = ModifiedDate
        If _RowInfo.Table.Columns.IndexOf("SyncID") >= 0 Then _RowInfo("SyncID") = SyncID

    End Sub

    ''' <summary>
    ''' Restores every column field, CustomData included, to the values the field declarations start
    ''' with; Load calls it when no row matches. The MA_ code properties, TableName, LocalizedName
    ''' and DataSource are left alone, which is what ResetValueExt adds.
    ''' </summary>
    Public Sub ResetValue()
        ID_LOAI_CT = 0
        MA_LOAI_CT = String.Empty
        TEN_LOAI_CT = String.Empty
        DIEN_GIAI = String.Empty
        ID_NHOM_CT = 0
        ID_LOAI_PHIEU = 0
        ID_LOAI_DK = 0
        SO_CT = String.Empty
        INC_POS = 0
        SEPARATOR = String.Empty
        CACH_TINH_GIA = 0
        DK1_TAB = False
        DK1_TDK = False
        DK1_ID_TK_NO = 0
        DK1_ID_TK_CO = 0
        DK2_TAB = False
        DK2_TDK = False
        DK2_ID_TK_NO = 0
        DK2_ID_TK_CO = 0
        VAT_TAB = False
        VAT_TDK = False
        KY_HIEU_HD = String.Empty
        VAT_MAU_SO = String.Empty
        VAT_SO_SERI = String.Empty
        VAT_SO_HDON = String.Empty
        VAT_ID_NHOM = 0
        VAT_ID_TK_NO = 0
        VAT_ID_TK_CO = 0
        CP_TAB = False
        CP_TDK = False
        CP_ID_TK_NO = 0
        CP_ID_TK_CO = 0
        CK_TAB = False
        CK_TDK = False
        CK_ID_TK_NO = 0
        CK_ID_TK_CO = 0
        GG_TAB = False
        GG_TDK = False
        GG_ID_TK_NO = 0
        GG_ID_TK_CO = 0
        TNK_TAB = False
        TNK_TDK = False
        TNK_ID_TK_NO = 0
        TNK_ID_TK_CO = 0
        TDB_TAB = False
        TDB_TDK = False
        TDB_ID_TK_NO = 0
        TDB_ID_TK_CO = 0
        ' Setting CustomData to empty also drops the cached CustomConfig, so the next read yields
        ' a new empty dictionary.
        CustomData = String.Empty
        ModifiedDate = DateSerial(1900, 1, 1)
        SyncID = 0
    End Sub

#End Region

#Region "Extensions Properties"

    ''' <summary>
    ''' The MA_ properties in this region hold codes that loadInfo and loadInfoID fetch through
    ''' joins; they are not columns of bit1ChungTu, so Insert, Update and ExportToDR ignore them,
    ''' and they stay Nothing until ImportFromDRExt or ResetValueExt assigns them.
    ''' </summary>
    Private mDK1_MA_TK_NO As String
    Public Property DK1_MA_TK_NO() As String
        Get
            Return mDK1_MA_TK_NO
        End Get
        Set(ByVal value As String)
            mDK1_MA_TK_NO = value
        End Set
    End Property
    Private mDK1_MA_TK_CO As String
    Public Property DK1_MA_TK_CO() As String
        Get
            Return mDK1_MA_TK_CO
        End Get
        Set(ByVal value As String)
            mDK1_MA_TK_CO = value
        End Set
    End Property

    Private mDK2_MA_TK_NO As String
    Public Property DK2_MA_TK_NO() As String
        Get
            Return mDK2_MA_TK_NO
        End Get
        Set(ByVal value As String)
            mDK2_MA_TK_NO = value
        End Set
    End Property
    Private mDK2_MA_TK_CO As String
    Public Property DK2_MA_TK_CO() As String
        Get
            Return mDK2_MA_TK_CO
        End Get
        Set(ByVal value As String)
            mDK2_MA_TK_CO = value
        End Set
    End Property

    ''' <summary>
    ''' Filled from bit1NhomVAT.MA_NHOM_VAT, not from bit1TaiKhoan like the other codes in this
    ''' region.
    ''' </summary>
    Private mVAT_MA_NHOM As String
    Public Property VAT_MA_NHOM() As String
        Get
            Return mVAT_MA_NHOM
        End Get
        Set(ByVal value As String)
            mVAT_MA_NHOM = value
        End Set
    End Property
    Private mVAT_MA_TK_NO As String
    Public Property VAT_MA_TK_NO() As String
        Get
            Return mVAT_MA_TK_NO
        End Get
        Set(ByVal value As String)
            mVAT_MA_TK_NO = value
        End Set
    End Property
    Private mVAT_MA_TK_CO As String
    Public Property VAT_MA_TK_CO() As String
        Get
            Return mVAT_MA_TK_CO
        End Get
        Set(ByVal value As String)
            mVAT_MA_TK_CO = value
        End Set
    End Property

    Private mCP_MA_TK_NO As String
    Public Property CP_MA_TK_NO() As String
        Get
            Return mCP_MA_TK_NO
        End Get
        Set(ByVal value As String)
            mCP_MA_TK_NO = value
        End Set
    End Property
    Private mCP_MA_TK_CO As String
    Public Property CP_MA_TK_CO() As String
        Get
            Return mCP_MA_TK_CO
        End Get
        Set(ByVal value As String)
            mCP_MA_TK_CO = value
        End Set
    End Property

    Private mCK_MA_TK_NO As String
    Public Property CK_MA_TK_NO() As String
        Get
            Return mCK_MA_TK_NO
        End Get
        Set(ByVal value As String)
            mCK_MA_TK_NO = value
        End Set
    End Property
    Private mCK_MA_TK_CO As String
    Public Property CK_MA_TK_CO() As String
        Get
            Return mCK_MA_TK_CO
        End Get
        Set(ByVal value As String)
            mCK_MA_TK_CO = value
        End Set
    End Property

    Private mGG_MA_TK_NO As String
    Public Property GG_MA_TK_NO() As String
        Get
            Return mGG_MA_TK_NO
        End Get
        Set(ByVal value As String)
            mGG_MA_TK_NO = value
        End Set
    End Property
    Private mGG_MA_TK_CO As String
    Public Property GG_MA_TK_CO() As String
        Get
            Return mGG_MA_TK_CO
        End Get
        Set(ByVal value As String)
            mGG_MA_TK_CO = value
        End Set
    End Property

    Private mTNK_MA_TK_NO As String
    Public Property TNK_MA_TK_NO() As String
        Get
            Return mTNK_MA_TK_NO
        End Get
        Set(ByVal value As String)
            mTNK_MA_TK_NO = value
        End Set
    End Property
    Private mTNK_MA_TK_CO As String
    Public Property TNK_MA_TK_CO() As String
        Get
            Return mTNK_MA_TK_CO
        End Get
        Set(ByVal value As String)
            mTNK_MA_TK_CO = value
        End Set
    End Property

    Private mTDB_MA_TK_NO As String
    Public Property TDB_MA_TK_NO() As String
        Get
            Return mTDB_MA_TK_NO
        End Get
        Set(ByVal value As String)
            mTDB_MA_TK_NO = value
        End Set
    End Property
    Private mTDB_MA_TK_CO As String
    Public Property TDB_MA_TK_CO() As String
        Get
            Return mTDB_MA_TK_CO
        End Get
        Set(ByVal value As String)
            mTDB_MA_TK_CO = value
        End Set
    End Property

#End Region


#Region "Properties"

    ''' <summary>
    ''' CustomData carries JSON text for the CustomData column; CustomConfig is its parsed view,
    ''' built on first read.
    ''' </summary>
    Private m_CustomData As String = String.Empty
    Public Property CustomData() As String
        Get
            Return m_CustomData
        End Get
        Set(ByVal value As String)
            m_CustomData = value
            ' Clearing the cached dictionary makes CustomConfig re-parse the new text on its next
            ' read, so a CustomData assignment never leaves a stale dictionary behind.
            m_CustomConfig = Nothing
        End Set
    End Property
    ''' <summary>
    ''' Declared as Object but only ever given Nothing or a Dictionary(Of String, Object), which the
    ''' getter's CType relies on.
    ''' </summary>
    Private m_CustomConfig As Object = Nothing
    Public Property CustomConfig() As Dictionary(Of String, Object)
        Get
            ' Parsing happens once per cached value: empty text gives an empty dictionary, valid
            ' JSON is copied into a case-insensitive dictionary, and invalid JSON gives an empty
            ' one. For example, CustomData {"Mau":1} makes CustomConfig("mau") return 1, held as a
            ' boxed Int64 under Newtonsoft's default handling of untyped numbers.
            If m_CustomConfig Is Nothing Then
                If String.IsNullOrEmpty(m_CustomData) Then
                    m_CustomConfig = New Dictionary(Of String, Object)(StringComparer.InvariantCultureIgnoreCase)
                Else
                    Try
                        Dim objDeserialize As Dictionary(Of String, Object)
                        objDeserialize = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(m_CustomData)
                        ' DeserializeObject returns Nothing for JSON text such as null, which this
                        ' check turns into an empty dictionary.
                        If Not objDeserialize Is Nothing Then
                            ' Copying with InvariantCultureIgnoreCase makes key lookups
                            ' case-insensitive; a plain Dictionary compares keys case-sensitively.
                            m_CustomConfig = New Dictionary(Of String, Object)(objDeserialize, StringComparer.InvariantCultureIgnoreCase)
                        Else
                            m_CustomConfig = New Dictionary(Of String, Object)(StringComparer.InvariantCultureIgnoreCase)
                        End If

                    Catch ex As Exception
                        m_CustomConfig = New Dictionary(Of String, Object)(StringComparer.InvariantCultureIgnoreCase)
                        ' The parser message is shown, yet the property still returns a usable
                        ' empty dictionary; because that dictionary is now cached, the message is
                        ' not repeated until CustomData changes.
                        Fx.ThongBao(ex.Message, , , ,)
                    End Try
                End If
            End If
            Return CType(m_CustomConfig, Dictionary(Of String, Object))
        End Get
        Set(ByVal value As Dictionary(Of String, Object))
            ' Assigning a dictionary replaces only the cached view; CustomData keeps its old text,
            ' so Insert and Update do not save the change unless the caller serializes it back.
            ' Assigning Nothing makes the next read re-parse CustomData.
            m_CustomConfig = value
        End Set
    End Property

    ''' <summary>
    ''' TableName is what every cached loader passes to Db.CompareChanged and what LocalizedData
    ''' uses to name its config; the SQL strings spell bit1ChungTu directly, so changing it does not
    ''' redirect any query.
    ''' </summary>
    Private m_TableName As String = "bit1ChungTu"
    Public Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property

    Private m_DataSource As DataTable = Nothing
    Public Property DataSource() As DataTable
        Get
            ' Reading DataSource always calls LoadTable, so a table assigned through the setter is
            ' replaced on the next read and is never returned.
            m_DataSource = Me.LoadTable
            Return m_DataSource
        End Get
        Set(ByVal value As DataTable)
            m_DataSource = value
        End Set
    End Property

    Private m_LocalizedName As String
    Public Property LocalizedName() As String
        Get
            ' With nothing set, the name becomes TEN_LOAI_CT_Localized; setting it to an empty
            ' string or Nothing brings that default back on the next read.
            If String.IsNullOrEmpty(m_LocalizedName) Then m_LocalizedName = String.Format("{0}_Localized", "TEN_LOAI_CT")
            Return m_LocalizedName
        End Get
        Set(ByVal value As String)
            m_LocalizedName = value
        End Set
    End Property

#End Region

#Region "Extensions Methods"

    ''' <summary>
    ''' Returns every bit1ChungTu row ordered by MA_LOAI_CT, cached under the text of the SQL
    ''' string's hash code. A query runs only when the cache has nothing for the key or
    ''' Db.CompareChanged(key, TableName) is negative; otherwise the cached table is returned as is.
    ''' After a reload, localization may add a column, then SetCache and CommitChanged record the
    ''' fresh table for the key. On an exception the result is whatever had been obtained so far,
    ''' possibly Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strSQL As String = "SELECT * FROM [bit1ChungTu] ORDER BY MA_LOAI_CT"
        Dim _dtResult As DataTable = Nothing
        Try
            ' Assigning the Integer hash to a String stores its decimal text, so a hash of -123456
            ' becomes the key "-123456"; string hash codes are not guaranteed to match across
            ' processes, so these keys only make sense within one run.
            Dim _key As String = strSQL.GetHashCode
            _dtResult = DefaultCache.GetCache(_key)
            ' OrElse stops at a missing table, so the non-short-circuit And on the right is only
            ' evaluated for an existing cache entry and CompareChanged is consulted only then.
            If _dtResult Is Nothing OrElse (Not _dtResult Is Nothing And Db.CompareChanged(_key, Me.TableName) < 0) Then
                _dtResult = Db.LoadTable(strSQL)
                'Quan Ly Da Ngon Ngu
                If App.LanguageMode <> enumLanguageMode.NoLocalized Then
                    ' The localized column is added and filled only when the query result does not
                    ' already carry a column with that name.
                    If _dtResult.Columns.IndexOf(Me.LocalizedName) < 0 Then
                        Dim columnLocalized As New DataColumn(Me.LocalizedName, GetType(System.String))
                        _dtResult.Columns.Add(columnLocalized)
                        ' The mapping string has the form Name:<column>, by default
                        ' Name:TEN_LOAI_CT_Localized, and ID_LOAI_CT is the column LocalizedData
                        ' passes along as the source column.
                        Me.LocalizedData(_dtResult, "ID_LOAI_CT", String.Format("Name:{0}", Me.LocalizedName), App.LanguageMode)
                    End If
                End If

                ' The table is cached after localization, so the cached copy already contains the
                ' localized column for the language mode in force at load time; a later change of
                ' App.LanguageMode does not by itself trigger a reload.
                DefaultCache.SetCache(_key, _dtResult)
                DefaultCache.CommitChanged(_key)
            End If
            ' Any RowFilter left on the default view is cleared before returning, whether the
            ' table came from the cache or the database, so callers start from an unfiltered view.
            If Not _dtResult Is Nothing Then _dtResult.DefaultView.RowFilter = ""
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
        Return _dtResult
    End Function
    ''' <summary>
    ''' Extends ImportFromDR for rows from loadInfo and loadInfoID: it copies the bit1ChungTu
    ''' columns, then reads the joined code columns by name into the MA_ properties. Those code
    ''' columns are read without an IndexOf check, so a row from LoadTable or LoadList makes the
    ''' first lookup raise; the catch logs it after ImportFromDR has already filled the column
    ''' fields.
    ''' </summary>
    Public Sub ImportFromDRExt(ByVal drbit1ChungTu As DataRow)
        Try
            ImportFromDR(drbit1ChungTu)
            DK1_MA_TK_NO = DataHelper.GetValue(drbit1ChungTu("DK1_MA_TK_NO"), "")
            DK1_MA_TK_CO = DataHelper.GetValue(drbit1ChungTu("DK1_MA_TK_CO"), "")
            ' An empty code forces its id to 0, so an empty code never sits beside a nonzero id;
            ' for instance DK1_ID_TK_NO 12 with an empty DK1_MA_TK_NO ends as 0.
            If DK1_MA_TK_NO = "" Then DK1_ID_TK_NO = 0
            If DK1_MA_TK_CO = "" Then DK1_ID_TK_CO = 0
            DK2_MA_TK_NO = DataHelper.GetValue(drbit1ChungTu("DK2_MA_TK_NO"), "")
            DK2_MA_TK_CO = DataHelper.GetValue(drbit1ChungTu("DK2_MA_TK_CO"), "")
            If DK2_MA_TK_NO = "" Then DK2_ID_TK_NO = 0
            If DK2_MA_TK_CO = "" Then DK2_ID_TK_CO = 0
            ' VAT_MA_NHOM is read but, unlike the account codes, does not clear VAT_ID_NHOM when
            ' empty.
            VAT_MA_NHOM = DataHelper.GetValue(drbit1ChungTu("VAT_MA_NHOM"), "")
            VAT_MA_TK_NO = DataHelper.GetValue(drbit1ChungTu("VAT_MA_TK_NO"), "")
            VAT_MA_TK_CO = DataHelper.GetValue(drbit1ChungTu("VAT_MA_TK_CO"), "")
            If VAT_MA_TK_NO = "" Then VAT_ID_TK_NO = 0
            If VAT_MA_TK_CO = "" Then VAT_ID_TK_CO = 0
            CP_MA_TK_NO = DataHelper.GetValue(drbit1ChungTu("CP_MA_TK_NO"), "")
            CP_MA_TK_CO = DataHelper.GetValue(drbit1ChungTu("CP_MA_TK_CO"), "")
            If CP_MA_TK_NO = "" Then CP_ID_TK_NO = 0
            If CP_MA_TK_CO = "" Then CP_ID_TK_CO = 0
            CK_MA_TK_NO = DataHelper.GetValue(drbit1ChungTu("CK_MA_TK_NO"), "")
            CK_MA_TK_CO = DataHelper.GetValue(drbit1ChungTu("CK_MA_TK_CO"), "")
            If CK_MA_TK_NO = "" Then CK_ID_TK_NO = 0
            If CK_MA_TK_CO = "" Then CK_ID_TK_CO = 0
            GG_MA_TK_NO = DataHelper.GetValue(drbit1ChungTu("GG_MA_TK_NO"), "")
            GG_MA_TK_CO = DataHelper.GetValue(drbit1ChungTu("GG_MA_TK_CO"), "")
            If GG_MA_TK_NO = "" Then GG_ID_TK_NO = 0
            If GG_MA_TK_CO = "" Then GG_ID_TK_CO = 0
            TNK_MA_TK_NO = DataHelper.GetValue(drbit1ChungTu("TNK_MA_TK_NO"), "")
            TNK_MA_TK_CO = DataHelper.GetValue(drbit1ChungTu("TNK_MA_TK_CO"), "")
            If TNK_MA_TK_NO = "" Then TNK_ID_TK_NO = 0
            If TNK_MA_TK_CO = "" Then TNK_ID_TK_CO = 0
            TDB_MA_TK_NO = DataHelper.GetValue(drbit1ChungTu("TDB_MA_TK_NO"), "")
            TDB_MA_TK_CO = DataHelper.GetValue(drbit1ChungTu("TDB_MA_TK_CO"), "")
            If TDB_MA_TK_NO = "" Then TDB_ID_TK_NO = 0
            If TDB_MA_TK_CO = "" Then TDB_ID_TK_CO = 0
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the column fields through ResetValue and then sets every MA_ property to an empty
    ''' string; loadInfo and loadInfoID call it when no row matches. The column assignments after
    ''' ResetValue give the same values it just set, and CustomData, ModifiedDate and SyncID are
    ''' reset only by ResetValue.
    ''' </summary>
    Public Sub ResetValueExt()
        Try
            Call ResetValue()
            ID_LOAI_CT = 0
            MA_LOAI_CT = ""
            TEN_LOAI_CT = ""
            DIEN_GIAI = ""
            ID_NHOM_CT = 0
            ID_LOAI_PHIEU = 0
            ID_LOAI_DK = 0
            SO_CT = ""
            INC_POS = 0
            SEPARATOR = ""
            CACH_TINH_GIA = 0
            DK1_TAB = False
            DK1_TDK = False
            DK1_ID_TK_NO = 0
            DK1_ID_TK_CO = 0
            DK2_TAB = False
            DK2_TDK = False
            DK2_ID_TK_NO = 0
            DK2_ID_TK_CO = 0
            VAT_TAB = False
            VAT_TDK = False
            KY_HIEU_HD = ""
            VAT_MAU_SO = ""
            VAT_SO_SERI = ""
            VAT_SO_HDON = ""
            VAT_ID_NHOM = 0
            VAT_ID_TK_NO = 0
            VAT_ID_TK_CO = 0
            CP_TAB = False
            CP_TDK = False
            CP_ID_TK_NO = 0
            CP_ID_TK_CO = 0
            CK_TAB = False
            CK_TDK = False
            CK_ID_TK_NO = 0
            CK_ID_TK_CO = 0
            GG_TAB = False
            GG_TDK = False
            GG_ID_TK_NO = 0
            GG_ID_TK_CO = 0
            TNK_TAB = False
            TNK_TDK = False
            TNK_ID_TK_NO = 0
            TNK_ID_TK_CO = 0
            TDB_TAB = False
            TDB_TDK = False
            TDB_ID_TK_NO = 0
            TDB_ID_TK_CO = 0
            ' These become empty strings, whereas a new instance leaves them as Nothing.
            DK1_MA_TK_NO = ""
            DK1_MA_TK_CO = ""
            DK2_MA_TK_NO = ""
            DK2_MA_TK_CO = ""
            VAT_MA_NHOM = ""
            VAT_MA_TK_NO = ""
            VAT_MA_TK_CO = ""
            CP_MA_TK_NO = ""
            CP_MA_TK_CO = ""
            CK_MA_TK_NO = ""
            CK_MA_TK_CO = ""
            GG_MA_TK_NO = ""
            GG_MA_TK_CO = ""
            TNK_MA_TK_NO = ""
            TNK_MA_TK_CO = ""
            TDB_MA_TK_NO = ""
            TDB_MA_TK_CO = ""
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same caching, localization and RowFilter steps as LoadTable but selects only
    ''' ID_LOAI_CT, MA_LOAI_CT and TEN_LOAI_CT, under its own cache key because the SQL text
    ''' differs. Its rows suit ImportFromDR, which defaults the absent columns, but not
    ''' ImportFromDRExt.
    ''' </summary>
    Public Function LoadList() As DataTable
        Dim strSQL As String = "SELECT ID_LOAI_CT,MA_LOAI_CT,TEN_LOAI_CT FROM [bit1ChungTu] ORDER BY MA_LOAI_CT"
        Dim _dtResult As DataTable = Nothing
        Try
            Dim _key As String = strSQL.GetHashCode
            _dtResult = DefaultCache.GetCache(_key)
            If _dtResult Is Nothing OrElse (Not _dtResult Is Nothing And Db.CompareChanged(_key, Me.TableName) < 0) Then
                _dtResult = Db.LoadTable(strSQL)
                'Quan Ly Da Ngon Ngu
                If App.LanguageMode <> enumLanguageMode.NoLocalized Then
                    If _dtResult.Columns.IndexOf(Me.LocalizedName) < 0 Then
                        Dim columnLocalized As New DataColumn(Me.LocalizedName, GetType(System.String))
                        _dtResult.Columns.Add(columnLocalized)
                        ' The mapping names the same localized column as LoadTable, so the narrow
                        ' list gains the same TEN_LOAI_CT_Localized column.
                        Me.LocalizedData(_dtResult, "ID_LOAI_CT", String.Format("Name:{0}", Me.LocalizedName), App.LanguageMode)
                    End If
                End If

                DefaultCache.SetCache(_key, _dtResult)
                DefaultCache.CommitChanged(_key)
            End If
            If Not _dtResult Is Nothing Then _dtResult.DefaultView.RowFilter = ""
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
        Return _dtResult
    End Function
    ''' <summary>
    ''' Loads the first bit1ChungTu row whose MA_LOAI_CT equals the argument, together with a
    ''' bit1TaiKhoan code for each of its sixteen account ids and the bit1NhomVAT code for
    ''' VAT_ID_NHOM, and copies it in with ImportFromDRExt. LEFT JOINs keep the row even when an id
    ''' has no match, giving a null code for it. An empty argument is used as given, unlike
    ''' Exist(String), which falls back to the current code.
    ''' </summary>
    Public Sub loadInfo(ByVal MA_LOAI_CTU As String)
        Dim strSQL As String = "SELECT ct.* , tk1n.MA_TK as DK1_MA_TK_NO , tk1c.MA_TK as DK1_MA_TK_CO , tk2n.MA_TK as DK2_MA_TK_NO , tk2c.MA_TK as DK2_MA_TK_CO , nvat.MA_NHOM_VAT as VAT_MA_NHOM , tknvat.MA_TK as VAT_MA_TK_NO , tkcvat.MA_TK as VAT_MA_TK_CO , tkncp.MA_TK as CP_MA_TK_NO , tkccp.MA_TK as CP_MA_TK_CO , tknck.MA_TK as CK_MA_TK_NO , tkcck.MA_TK as CK_MA_TK_CO , tkngg.MA_TK as GG_MA_TK_NO , tkcgg.MA_TK as GG_MA_TK_CO , tknnk.MA_TK as TNK_MA_TK_NO , tkcnk.MA_TK as TNK_MA_TK_CO , tkndb.MA_TK as TDB_MA_TK_NO , tkcdb.MA_TK as TDB_MA_TK_CO  FROM bit1ChungTu ct  LEFT JOIN bit1TaiKhoan tk1n ON ct.DK1_ID_TK_NO = tk1n.ID_TK  LEFT JOIN bit1TaiKhoan tk1c ON ct.DK1_ID_TK_CO = tk1c.ID_TK  LEFT JOIN bit1TaiKhoan tk2n ON ct.DK2_ID_TK_NO = tk2n.ID_TK  LEFT JOIN bit1TaiKhoan tk2c ON ct.DK2_ID_TK_CO = tk2c.ID_TK  LEFT JOIN bit1TaiKhoan tkncp ON ct.CP_ID_TK_NO = tkncp.ID_TK  LEFT JOIN bit1TaiKhoan tkccp ON ct.CP_ID_TK_CO = tkccp.ID_TK  LEFT JOIN bit1TaiKhoan tknck ON ct.CK_ID_TK_NO = tknck.ID_TK  LEFT JOIN bit1TaiKhoan tkcck ON ct.CK_ID_TK_CO = tkcck.ID_TK  LEFT JOIN bit1TaiKhoan tkngg ON ct.GG_ID_TK_NO = tkngg.ID_TK  LEFT JOIN bit1TaiKhoan tkcgg ON ct.GG_ID_TK_CO = tkcgg.ID_TK  LEFT JOIN bit1TaiKhoan tknnk ON ct.TNK_ID_TK_NO = tknnk.ID_TK  LEFT JOIN bit1TaiKhoan tkcnk ON ct.TNK_ID_TK_CO = tkcnk.ID_TK  LEFT JOIN bit1TaiKhoan tkndb ON ct.TDB_ID_TK_NO = tkndb.ID_TK  LEFT JOIN bit1TaiKhoan tkcdb ON ct.TDB_ID_TK_CO = tkcdb.ID_TK  LEFT JOIN bit1TaiKhoan tknvat ON ct.VAT_ID_TK_NO = tknvat.ID_TK  LEFT JOIN bit1TaiKhoan tkcvat ON ct.VAT_ID_TK_CO = tkcvat.ID_TK  LEFT JOIN bit1NhomVAT nvat ON ct.VAT_ID_NHOM = nvat.ID_NHOM_VAT  WHERE MA_LOAI_CT=@MA_LOAI_CT"
        Dim fmlItem As New [DbParameter]("@MA_LOAI_CT", MA_LOAI_CTU)
        Dim args(0) As [DbParameter]
        args(0) = fmlItem
        Dim _dtResult As DataTable = Nothing
        Try
            ' The key hashes the SQL text with the code appended, so each code gets its own cache
            ' entry; PN and PX, for example, are cached separately.
            Dim _key As String = (strSQL & MA_LOAI_CTU).GetHashCode
            _dtResult = DefaultCache.GetCache(_key)
            ' The freshness check names only TableName, not the joined bit1TaiKhoan or bit1NhomVAT
            ' tables.
            If _dtResult Is Nothing OrElse (Not _dtResult Is Nothing And Db.CompareChanged(_key, Me.TableName) < 0) Then
                _dtResult = Db.LoadTable(strSQL, args)
                'Quan Ly Da Ngon Ngu
                If App.LanguageMode <> enumLanguageMode.NoLocalized Then
                    If _dtResult.Columns.IndexOf(Me.LocalizedName) < 0 Then
                        Dim columnLocalized As New DataColumn(Me.LocalizedName, GetType(System.String))
                        _dtResult.Columns.Add(columnLocalized)
                        Me.LocalizedData(_dtResult, "ID_LOAI_CT", String.Format("Name:{0}", Me.LocalizedName), App.LanguageMode)
                    End If
                End If

                DefaultCache.SetCache(_key, _dtResult)
                DefaultCache.CommitChanged(_key)
            End If

            ' A found row fills fields and codes from its first row; none found clears everything
            ' through ResetValueExt, including ID_LOAI_CT, so after a normal return callers can
            ' test ID_LOAI_CT = 0.
            If _dtResult.Rows.Count > 0 Then
                ImportFromDRExt(_dtResult.Rows(0))
            Else
                ResetValueExt()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
    End Sub


    ''' <summary>
    ''' Runs the same query and steps as loadInfo but filters by ID_LOAI_CT; the argument is used as
    ''' given, so 0 looks up id 0 rather than the current id as Load would.
    ''' </summary>
    Public Sub loadInfoID(ByVal ID_LOAI_CTU As Integer)
        Dim strSQL As String = "SELECT ct.* , tk1n.MA_TK as DK1_MA_TK_NO , tk1c.MA_TK as DK1_MA_TK_CO , tk2n.MA_TK as DK2_MA_TK_NO , tk2c.MA_TK as DK2_MA_TK_CO , nvat.MA_NHOM_VAT as VAT_MA_NHOM , tknvat.MA_TK as VAT_MA_TK_NO , tkcvat.MA_TK as VAT_MA_TK_CO , tkncp.MA_TK as CP_MA_TK_NO , tkccp.MA_TK as CP_MA_TK_CO , tknck.MA_TK as CK_MA_TK_NO , tkcck.MA_TK as CK_MA_TK_CO , tkngg.MA_TK as GG_MA_TK_NO , tkcgg.MA_TK as GG_MA_TK_CO , tknnk.MA_TK as TNK_MA_TK_NO , tkcnk.MA_TK as TNK_MA_TK_CO , tkndb.MA_TK as TDB_MA_TK_NO , tkcdb.MA_TK as TDB_MA_TK_CO  FROM bit1ChungTu ct  LEFT JOIN bit1TaiKhoan tk1n ON ct.DK1_ID_TK_NO = tk1n.ID_TK  LEFT JOIN bit1TaiKhoan tk1c ON ct.DK1_ID_TK_CO = tk1c.ID_TK  LEFT JOIN bit1TaiKhoan tk2n ON ct.DK2_ID_TK_NO = tk2n.ID_TK  LEFT JOIN bit1TaiKhoan tk2c ON ct.DK2_ID_TK_CO = tk2c.ID_TK  LEFT JOIN bit1TaiKhoan tkncp ON ct.CP_ID_TK_NO = tkncp.ID_TK  LEFT JOIN bit1TaiKhoan tkccp ON ct.CP_ID_TK_CO = tkccp.ID_TK  LEFT JOIN bit1TaiKhoan tknck ON ct.CK_ID_TK_NO = tknck.ID_TK  LEFT JOIN bit1TaiKhoan tkcck ON ct.CK_ID_TK_CO = tkcck.ID_TK  LEFT JOIN bit1TaiKhoan tkngg ON ct.GG_ID_TK_NO = tkngg.ID_TK  LEFT JOIN bit1TaiKhoan tkcgg ON ct.GG_ID_TK_CO = tkcgg.ID_TK  LEFT JOIN bit1TaiKhoan tknnk ON ct.TNK_ID_TK_NO = tknnk.ID_TK  LEFT JOIN bit1TaiKhoan tkcnk ON ct.TNK_ID_TK_CO = tkcnk.ID_TK  LEFT JOIN bit1TaiKhoan tkndb ON ct.TDB_ID_TK_NO = tkndb.ID_TK  LEFT JOIN bit1TaiKhoan tkcdb ON ct.TDB_ID_TK_CO = tkcdb.ID_TK  LEFT JOIN bit1TaiKhoan tknvat ON ct.VAT_ID_TK_NO = tknvat.ID_TK  LEFT JOIN bit1TaiKhoan tkcvat ON ct.VAT_ID_TK_CO = tkcvat.ID_TK  LEFT JOIN bit1NhomVAT nvat ON ct.VAT_ID_NHOM = nvat.ID_NHOM_VAT  WHERE ID_LOAI_CT=@ID_LOAI_CT"
        Dim fmlItem As New [DbParameter]("@ID_LOAI_CT", ID_LOAI_CTU)
        Dim args(0) As [DbParameter]
        args(0) = fmlItem
        Dim _dtResult As DataTable = Nothing
        Try
            ' Appending the Integer to the SQL text converts it to decimal, so id 7 is keyed by
            ' the hash of strSQL followed by 7.
            Dim _key As String = (strSQL & ID_LOAI_CTU).GetHashCode
            _dtResult = DefaultCache.GetCache(_key)
            If _dtResult Is Nothing OrElse (Not _dtResult Is Nothing And Db.CompareChanged(_key, Me.TableName) < 0) Then
                _dtResult = Db.LoadTable(strSQL, args)
                'Quan Ly Da Ngon Ngu
                If App.LanguageMode <> enumLanguageMode.NoLocalized Then
                    If _dtResult.Columns.IndexOf(Me.LocalizedName) < 0 Then
                        Dim columnLocalized As New DataColumn(Me.LocalizedName, GetType(System.String))
                        _dtResult.Columns.Add(columnLocalized)
                        Me.LocalizedData(_dtResult, "ID_LOAI_CT", String.Format("Name:{0}", Me.LocalizedName), App.LanguageMode)
                    End If
                End If

                DefaultCache.SetCache(_key, _dtResult)
                DefaultCache.CommitChanged(_key)
            End If

            If _dtResult.Rows.Count > 0 Then
                ImportFromDRExt(_dtResult.Rows(0))
            Else
                ResetValueExt()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
    End Sub
    ''' <summary>
    ''' Overload chosen when a String is passed: counts rows with the given code, or with the
    ''' current MA_LOAI_CT when the argument is empty. Any count above zero returns True, and errors
    ''' fall through to False.
    ''' </summary>
    Public Function Exist(ByVal MA_LOAI_CT As String) As Boolean
        Dim strSQL As String = "SELECT Count(*) FROM [bit1ChungTu] WHERE (MA_LOAI_CT = @MA_LOAI_CT)"
        Try
            ' Inside this method MA_LOAI_CT means the parameter, so Me. is needed to reach the
            ' property.
            Dim fmlItem As New [DbParameter]("@MA_LOAI_CT", IIf(MA_LOAI_CT <> "", MA_LOAI_CT, Me.MA_LOAI_CT))
            Dim args(0) As [DbParameter]
            args(0) = fmlItem
            If CInt(Db.ExecuteScalar(strSQL, args)) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Tells whether a row other than the excluded id already uses a code, which is the check for
    ''' saving an edited record without clashing with itself. If row 5 has PN, ExistExID("PN", 5) is
    ''' True only when some other row also has PN. An id argument of 0 or less falls back to the
    ''' current ID_LOAI_CT, which is 0 for an unsaved instance, so then any row with the code
    ''' counts.
    ''' </summary>
    Public Function ExistExID(Optional MA_LOAI_CT As String = "", Optional ByVal ExID_LOAI_CT As Integer = 0) As Boolean
        Dim strSQL As String = "SELECT Count(*) FROM [bit1ChungTu] WHERE (MA_LOAI_CT = @MA_LOAI_CT) AND (ID_LOAI_CT <> @ID_LOAI_CT)"
        Try
            Dim args(1) As [DbParameter]
            args(0) = New [DbParameter]("@MA_LOAI_CT", IIf(MA_LOAI_CT <> "", MA_LOAI_CT, Me.MA_LOAI_CT))
            args(1) = New [DbParameter]("@ID_LOAI_CT", IIf(ExID_LOAI_CT > 0, ExID_LOAI_CT, ID_LOAI_CT))
            If CInt(Db.ExecuteScalar(strSQL, args)) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Writes only SO_CT for one row, taking the argument or the current SO_CT when it is empty,
    ''' and the argument id or the current ID_LOAI_CT when it is 0 or less. Calling it with no
    ''' arguments right after NextSoChungTu stores the number that method put into the field. It
    ''' returns True when Db.Execute reports more than zero, and the SO_CT field is not changed when
    ''' a value is passed in.
    ''' </summary>
    Public Function UpdateLatestSOCT(Optional ByVal SO_CT As String = "", Optional ByVal ID_LOAI_CT As Integer = 0) As Boolean
        Dim strSQL As String = "UPDATE [bit1ChungTu] SET SO_CT = @SO_CT WHERE ID_LOAI_CT = @ID_LOAI_CT"
        Try
            Dim args(1) As [DbParameter]
            args(0) = New [DbParameter]("@SO_CT", IIf(SO_CT <> "", SO_CT, Me.SO_CT))
            args(1) = New [DbParameter]("@ID_LOAI_CT", IIf(ID_LOAI_CT > 0, ID_LOAI_CT, Me.ID_LOAI_CT))
            If Db.Execute(strSQL, args) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Updates, for the current ID_LOAI_CT, only the number columns whose argument is non-empty,
    ''' and copies those arguments into the matching fields before the SQL runs, so the fields
    ''' change even if the update fails. All five parameters are always supplied, including those
    ''' the SET list does not mention. The return value is Db.Execute's result, or 0 on error.
    ''' </summary>
    Public Function UpdateDefaulValue(ByVal SO_CT As String, Optional ByVal SO_HDON As String = "", Optional ByVal SO_SERI As String = "", Optional ByVal MAU_SO As String = "") As Integer
        Dim ReturnValue As Integer = 0
        Dim strSET As String = ""
        ' SO_CT "PN0003" with SO_SERI "AB" puts the SO_CT and VAT_SO_SERI assignments into strSET,
        ' joined by Fx.AddString with a comma; with every argument empty strSET stays empty, the
        ' statement has no assignment, and the resulting error ends in the catch with 0 returned.
        If SO_CT <> "" Then Fx.AddString(strSET, "SO_CT = @SO_CT", ",") : m_SO_CT = SO_CT
        If SO_HDON <> "" Then Fx.AddString(strSET, "VAT_SO_HDON = @VAT_SO_HDON", ",") : m_VAT_SO_HDON = SO_HDON
        If SO_SERI <> "" Then Fx.AddString(strSET, "VAT_SO_SERI = @VAT_SO_SERI", ",") : m_VAT_SO_SERI = SO_SERI
        If MAU_SO <> "" Then Fx.AddString(strSET, "VAT_MAU_SO = @VAT_MAU_SO", ",") : m_VAT_MAU_SO = MAU_SO
        Dim strSQL As String = "UPDATE [bit1ChungTu] SET " & strSET & " WHERE (ID_LOAI_CT = @ID_LOAI_CT)"
        Try
            Dim args(4) As [DbParameter]
            ' These values come from the fields, which by now hold either the new arguments or
            ' their previous contents.
            args(0) = New [DbParameter]("@ID_LOAI_CT", Me.ID_LOAI_CT)
            args(1) = New [DbParameter]("@SO_CT", Me.SO_CT)
            args(2) = New [DbParameter]("@VAT_MAU_SO", Me.VAT_MAU_SO)
            args(3) = New [DbParameter]("@VAT_SO_SERI", Me.VAT_SO_SERI)
            args(4) = New [DbParameter]("@VAT_SO_HDON", Me.VAT_SO_HDON)

            ReturnValue = Db.Execute(strSQL, args)

        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
            Fx.Alert(ex.Message)
        End Try
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Reads the stored SO_CT of the given type, or of the current one when the id is 0, passes it
    ''' with a separator and position to Db.AutoCode, and keeps the result in the SO_CT field as
    ''' well as returning it. The database value it starts from is not changed by this call, so a
    ''' caller stores the result with UpdateLatestSOCT, UpdateDefaulValue or Update. The defaults ""
    ''' and -1 mean using this instance's SEPARATOR and INC_POS.
    ''' </summary>
    Public Function NextSoChungTu(Optional ByVal ID_LOAI_CT As Integer = 0, Optional ByVal SEPARATOR As String = "", Optional ByVal INC_POS As Integer = -1) As String
        Dim ReturnValue As String = ""
        Dim strSQL As String = ""
        ' isnull turns a NULL SO_CT into an empty string before AutoCode sees it.
        strSQL = "SELECT isnull(SO_CT,'') FROM [bit1ChungTu] WHERE ID_LOAI_CT = @ID_LOAI_CT"
        Try
            Dim args(0) As [DbParameter]
            args(0) = New [DbParameter]("@ID_LOAI_CT", IIf(ID_LOAI_CT <> 0, ID_LOAI_CT, Me.ID_LOAI_CT))
            ReturnValue = CStr(Db.ExecuteScalar(strSQL, args))
            ' Explicit arguments win over fields: NextSoChungTu(3, "-", 0) uses '-' and position 0
            ' whatever this instance stores.
            ReturnValue = Db.AutoCode(ReturnValue, CChar(IIf(SEPARATOR <> "", SEPARATOR, Me.SEPARATOR)), CType(IIf(INC_POS >= 0, INC_POS, Me.INC_POS), Integer))
            m_SO_CT = ReturnValue
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Applies the same steps as NextSoChungTu to VAT_SO_HDON and keeps the result in the
    ''' VAT_SO_HDON field; UpdateDefaulValue with an SO_HDON argument, or Update, stores it.
    ''' </summary>
    Public Function NextSoHoaDon(Optional ByVal ID_LOAI_CT As Integer = 0, Optional ByVal SEPARATOR As String = "", Optional ByVal INC_POS As Integer = -1) As String
        Dim ReturnValue As String = ""
        Dim strSQL As String = ""
        strSQL = "SELECT isnull(VAT_SO_HDON,'') FROM [bit1ChungTu] WHERE ID_LOAI_CT = @ID_LOAI_CT"
        Try
            Dim args(0) As [DbParameter]
            args(0) = New [DbParameter]("@ID_LOAI_CT", IIf(ID_LOAI_CT <> 0, ID_LOAI_CT, Me.ID_LOAI_CT))
            ReturnValue = CStr(Db.ExecuteScalar(strSQL, args))
            ReturnValue = Db.AutoCode(ReturnValue, CChar(IIf(SEPARATOR <> "", SEPARATOR, Me.SEPARATOR)), CType(IIf(INC_POS >= 0, INC_POS, Me.INC_POS), Integer))
            m_VAT_SO_HDON = ReturnValue
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Returns the FxCode of the bit9FunctionMain entry linked to a type through
    ''' bit1ChungTu2FxCode, using the current id when the argument is 0. Results are cached per id
    ''' like loadInfo, with freshness judged by TableName; with no link or a failed query the result
    ''' is an empty string. With several links only the first returned row counts, and the query has
    ''' no ORDER BY.
    ''' </summary>
    Public Function LoadFxCode(Optional ByVal ID_LOAI_CT As Integer = 0) As String
        ' Reassigning the ByVal parameter puts the current id in place of 0 before it feeds both
        ' the cache key and the SQL parameter.
        If ID_LOAI_CT = 0 Then ID_LOAI_CT = Me.m_ID_LOAI_CT
        Dim strSQL As String = "SELECT fx.FxCode " & _
            " FROM bit9FunctionMain fx INNER JOIN bit1ChungTu2FxCode ctf ON fx.FxID=ctf.FxID " & _
            " WHERE ctf.ID_LOAI_CT = @ID_LOAI_CT"
        Try
            Dim args(0) As [DbParameter]
            args(0) = New [DbParameter]("@ID_LOAI_CT", ID_LOAI_CT)
            Dim _dtResult As DataTable = Nothing
            Dim _key As String = (strSQL & ID_LOAI_CT).GetHashCode
            _dtResult = DefaultCache.GetCache(_key)
            If _dtResult Is Nothing OrElse (Not _dtResult Is Nothing And Db.CompareChanged(_key, Me.TableName) < 0) Then
                _dtResult = Db.LoadTable(strSQL, args)
                DefaultCache.SetCache(_key, _dtResult)
                DefaultCache.CommitChanged(_key)
            End If
            If _dtResult.Rows.Count > 0 Then
                ' Item(0) is FxCode, the only selected column.
                Return _dtResult.Rows(0).Item(0).ToString
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Lists every bit9FunctionMain row with a CHON bit that is 1 where a link to the given type
    ''' exists and 0 otherwise. The id test sits in the LEFT JOIN's ON clause rather than WHERE,
    ''' which keeps unlinked functions in the list; with functions A and B and type 3 linked only to
    ''' B, both rows return, A with CHON 0 and B with CHON 1. This result is not cached and is
    ''' Nothing on error.
    ''' </summary>
    Public Function LoadFxCodeList(Optional ByVal ID_LOAI_CT As Integer = 0) As DataTable
        Dim strSQL As String = "SELECT CHON=CAST(Case When IsNULL(ctf.FxID,0) <> 0 then 1 Else 0 End As bit)," & _
            "* " & _
            " FROM bit9FunctionMain fx LEFT JOIN bit1ChungTu2FxCode ctf ON fx.FxID=ctf.FxID AND ctf.ID_LOAI_CT = @ID_LOAI_CT" & _
            " ORDER BY fx.FxCode"
        Dim _dtResult As DataTable = Nothing
        Try
            Dim args(0) As [DbParameter]
            args(0) = New [DbParameter]("@ID_LOAI_CT", IIf(ID_LOAI_CT <> 0, ID_LOAI_CT, Me.m_ID_LOAI_CT))
            _dtResult = Db.LoadTable(strSQL, args)
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
        Return _dtResult
    End Function

    ''' <summary>
    ''' Replaces all links of a type with a single link to FxID by deleting first and inserting
    ''' second, so each call leaves at most one link for that type. The two statements are separate
    ''' Db.Execute calls; if the insert raises after the delete has run, the type ends with no link
    ''' and the error is only logged and shown.
    ''' </summary>
    Public Sub saveFxCode(ID_LOAI_CT As Integer, FxID As Integer)
        Try
            Dim deleteArgs(0) As [DbParameter]
            deleteArgs(0) = New [DbParameter]("@ID_LOAI_CT", ID_LOAI_CT)
            Db.Execute("DELETE bit1ChungTu2FxCode WHERE ID_LOAI_CT=@ID_LOAI_CT", deleteArgs)
            Dim insertArgs(1) As [DbParameter]
            insertArgs(0) = New [DbParameter]("@ID_LOAI_CT", ID_LOAI_CT)
            insertArgs(1) = New [DbParameter]("@FxID", FxID)
            Db.Execute("INSERT INTO bit1ChungTu2FxCode(ID_LOAI_CT,FxID) Values(@ID_LOAI_CT,@FxID)", insertArgs)
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the given text to one row's CustomData column directly; this instance's CustomData
    ''' and cached CustomConfig are not updated, even when the id is its own.
    ''' </summary>
    Public Sub UpdateFxCustomData(ByVal _ID_LOAI_CT As Integer, ByVal _CustomData As String)
        Dim strSQL As String = "UPDATE [bit1ChungTu] SET CustomData = @CustomData WHERE ID_LOAI_CT = @ID_LOAI_CT"
        Try
            Dim args(1) As [DbParameter]
            args(0) = New [DbParameter]("@CustomData", _CustomData)
            args(1) = New [DbParameter]("@ID_LOAI_CT", _ID_LOAI_CT)
            Db.Execute(strSQL, args)
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ,)
        End Try
    End Sub
    ''' <summary>
    ''' Builds one mapping from Db.CreateLocalizationConfig, naming it with TableName plus
    ''' _Localized, with Id, the given source column and the mapping string, then hands the table
    ''' and that mapping to Db.MappingDataTable. The early return tests App.LanguageMode, not the
    ''' languageMode argument, which is only forwarded to MappingDataTable.
    ''' </summary>
    Public Sub LocalizedData(ByVal sourceTable As DataTable, ByVal sourceColumn As String, ByVal transformMappings As String, ByVal languageMode As Integer)
        If App.LanguageMode = enumLanguageMode.NoLocalized Then Return
        Dim localizedConfig As New List(Of MappingInfo)
        localizedConfig.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", Me.TableName), "Id", sourceColumn, transformMappings))
        Db.MappingDataTable(sourceTable, localizedConfig, languageMode)
    End Sub

#End Region

End Class
