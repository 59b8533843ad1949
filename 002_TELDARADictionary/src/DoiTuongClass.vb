' Holds one bit1DoiTuong row in memory as private fields with matching properties, and moves that
' data between the object, DataRow instances and SQL statements. Load, Load4MADT and ImportFromDR
' fill the fields, ResetValue returns them to their declared defaults, and Insert, Update and
' Delete send the current values back as parameters, recording successful changes through
' LogHelper. LoadTable, LoadDanhSach, LoadTableRelation, LoadTableISNV and GetCount return whole
' tables or a count through DefaultCache, querying again only when nothing is cached or the change
' check on the cache key returns a negative value. Existence checks on MA_DT, TEN_DT, MS_THUE and
' ID_DT_ME answer with a Boolean. Most database methods catch their own exceptions, log them with
' the method name and return 0, False or Nothing instead of throwing.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Extensions

''' <summary>
''' Fields start at 0, String.Empty, False, Guid.Empty or DateSerial(1900, 1, 1), and ResetValue and
''' the missing-column branches of ImportFromDR use the same values. A new object, a reset object
''' and one imported from a row without a given column therefore agree field by field.
''' </summary>
Public Class DoiTuongClass

#Region "Member"

    Private m_ID_DT As Int32 = 0
    Private m_ID_DT_ME As Int32 = 0
    Private m_MA_DT As String = String.Empty
    ''' <summary>
    ''' Filled only from a column named MA_DT_OLD, which the Load query creates as an alias of
    ''' MA_DT. It keeps the code as it was read so Update can log the old code next to the new one.
    ''' Insert and Update never send it as a parameter.
    ''' </summary>
    Private m_MA_DT_OLD As String = String.Empty
    Private m_TEN_DT As String = String.Empty
    ''' <summary>
    ''' Stored and sent like TEN_DT but kept as a separate field and column; no method in this class
    ''' derives one from the other.
    ''' </summary>
    Private m_TEN_DT_TMP As String = String.Empty
    Private m_DIA_CHI As String = String.Empty
    Private m_DIA_CHI_GD As String = String.Empty
    Private m_MS_THUE As String = String.Empty
    Private m_TEL As String = String.Empty
    Private m_FAX As String = String.Empty
    Private m_E_MAIL As String = String.Empty
    Private m_WEB_SITE As String = String.Empty
    Private m_SO_TKNH As String = String.Empty
    Private m_NGAN_HANG As String = String.Empty
    ''' <summary>
    ''' The three date fields and m_NGAY_SUA all default to DateSerial(1900, 1, 1), and Insert sends
    ''' that value as-is when a date was never set.
    ''' </summary>
    Private m_NGAY_SINH As DateTime = DateSerial(1900, 1, 1)
    Private m_NOI_SINH As String = String.Empty
    Private m_GCN_SO As String = String.Empty
    Private m_GCN_NGAY As DateTime = DateSerial(1900, 1, 1)
    Private m_GCN_NGAYCAP As DateTime = DateSerial(1900, 1, 1)
    Private m_GCN_NOICAP As String = String.Empty
    Private m_GHI_CHU As String = String.Empty
    Private m_ID_TINH As Int32 = 0
    Private m_ID_QGIA As Int32 = 0
    Private m_CA_NHAN As Boolean = False
    Private m_NHAN_VIEN As Boolean = False
    Private m_ISNCC As Boolean = False
    Private m_ISKH As Boolean = False
    Private m_CHI_TIET As Boolean = False
    Private m_USER_ID As Int32 = 0
    Private m_ID_BP As Int32 = 0
    Private m_ID_YTP As Int32 = 0
    Private m_ID_DV As Int32 = 0
    Private m_ID_NHOM_DT As Int32 = 0
    Private m_BIT_LOAI_DT As Int32 = 0
    Private m_HAN_MUC_CN As Decimal = 0
    Private m_SO_NGAY_NO As Int32 = 0
    ''' <summary>
    ''' Insert sends Guid.Empty unless a caller sets GID_DT first; nothing in this class generates a
    ''' new Guid.
    ''' </summary>
    Private m_GID_DT As Guid = Guid.Empty
    Private m_NGAY_SUA As DateTime = DateSerial(1900, 1, 1)

#End Region 'Member

#Region "Property"

    ''' <summary>
    ''' Key of the row. Insert sets it from SCOPE_IDENTITY, and Update uses it in its WHERE clause.
    ''' Load, Exist, Delete and ExistChild fall back to it when their own argument is 0.
    ''' </summary>
    Public Property ID_DT() As Int32
        Get
            Return Me.m_ID_DT
        End Get
        Set(ByVal value As Int32)
            Me.m_ID_DT = value
        End Set
    End Property

    ''' <summary>
    ''' ExistChild counts rows whose ID_DT_ME equals a given ID_DT, so this value refers to another
    ''' row of the same table.
    ''' </summary>
    Public Property ID_DT_ME() As Int32
        Get
            Return Me.m_ID_DT_ME
        End Get
        Set(ByVal value As Int32)
            Me.m_ID_DT_ME = value
        End Set
    End Property

    Public Property MA_DT() As String
        Get
            Return Me.m_MA_DT
        End Get
        Set(ByVal value As String)
            Me.m_MA_DT = value
        End Set
    End Property

    ''' <summary>
    ''' Not written by ResetValue, ExportToDR or ToDataRow; it changes only through this setter or
    ''' ImportFromDR.
    ''' </summary>
    Public Property MA_DT_OLD() As String
        Get
            Return Me.m_MA_DT_OLD
        End Get
        Set(ByVal value As String)
            Me.m_MA_DT_OLD = value
        End Set
    End Property

    Public Property TEN_DT() As String
        Get
            Return Me.m_TEN_DT
        End Get
        Set(ByVal value As String)
            Me.m_TEN_DT = value
        End Set
    End Property

    Public Property TEN_DT_TMP() As String
        Get
            Return Me.m_TEN_DT_TMP
        End Get
        Set(ByVal value As String)
            Me.m_TEN_DT_TMP = value
        End Set
    End Property

    Public Property DIA_CHI() As String
        Get
            Return Me.m_DIA_CHI
        End Get
        Set(ByVal value As String)
            Me.m_DIA_CHI = value
        End Set
    End Property

    Public Property DIA_CHI_GD() As String
        Get
            Return Me.m_DIA_CHI_GD
        End Get
        Set(ByVal value As String)
            Me.m_DIA_CHI_GD = value
        End Set
    End Property

    Public Property MS_THUE() As String
        Get
            Return Me.m_MS_THUE
        End Get
        Set(ByVal value As String)
            Me.m_MS_THUE = value
        End Set
    End Property

    Public Property TEL() As String
        Get
            Return Me.m_TEL
        End Get
        Set(ByVal value As String)
            Me.m_TEL = value
        End Set
    End Property

    Public Property FAX() As String
        Get
            Return Me.m_FAX
        End Get
        Set(ByVal value As String)
            Me.m_FAX = value
        End Set
    End Property

    Public Property E_MAIL() As String
        Get
            Return Me.m_E_MAIL
        End Get
        Set(ByVal value As String)
            Me.m_E_MAIL = value
        End Set
    End Property

    Public Property WEB_SITE() As String
        Get
            Return Me.m_WEB_SITE
        End Get
        Set(ByVal value As String)
            Me.m_WEB_SITE = value
        End Set
    End Property

    Public Property SO_TKNH() As String
        Get
            Return Me.m_SO_TKNH
        End Get
        Set(ByVal value As String)
            Me.m_SO_TKNH = value
        End Set
    End Property

    Public Property NGAN_HANG() As String
        Get
            Return Me.m_NGAN_HANG
        End Get
        Set(ByVal value As String)
            Me.m_NGAN_HANG = value
        End Set
    End Property

    Public Property NGAY_SINH() As DateTime
        Get
            Return Me.m_NGAY_SINH
        End Get
        Set(ByVal value As DateTime)
            Me.m_NGAY_SINH = value
        End Set
    End Property

    Public Property NOI_SINH() As String
        Get
            Return Me.m_NOI_SINH
        End Get
        Set(ByVal value As String)
            Me.m_NOI_SINH = value
        End Set
    End Property

    Public Property GCN_SO() As String
        Get
            Return Me.m_GCN_SO
        End Get
        Set(ByVal value As String)
            Me.m_GCN_SO = value
        End Set
    End Property

    Public Property GCN_NGAY() As DateTime
        Get
            Return Me.m_GCN_NGAY
        End Get
        Set(ByVal value As DateTime)
            Me.m_GCN_NGAY = value
        End Set
    End Property

    Public Property GCN_NGAYCAP() As DateTime
        Get
            Return Me.m_GCN_NGAYCAP
        End Get
        Set(ByVal value As DateTime)
            Me.m_GCN_NGAYCAP = value
        End Set
    End Property

    Public Property GCN_NOICAP() As String
        Get
            Return Me.m_GCN_NOICAP
        End Get
        Set(ByVal value As String)
            Me.m_GCN_NOICAP = value
        End Set
    End Property

    Public Property GHI_CHU() As String
        Get
            Return Me.m_GHI_CHU
        End Get
        Set(ByVal value As String)
            Me.m_GHI_CHU = value
        End Set
    End Property

    Public Property ID_TINH() As Int32
        Get
            Return Me.m_ID_TINH
        End Get
        Set(ByVal value As Int32)
            Me.m_ID_TINH = value
        End Set
    End Property

    Public Property ID_QGIA() As Int32
        Get
            Return Me.m_ID_QGIA
        End Get
        Set(ByVal value As Int32)
            Me.m_ID_QGIA = value
        End Set
    End Property

    Public Property CA_NHAN() As Boolean
        Get
            Return Me.m_CA_NHAN
        End Get
        Set(ByVal value As Boolean)
            Me.m_CA_NHAN = value
        End Set
    End Property

    Public Property NHAN_VIEN() As Boolean
        Get
            Return Me.m_NHAN_VIEN
        End Get
        Set(ByVal value As Boolean)
            Me.m_NHAN_VIEN = value
        End Set
    End Property

    Public Property ISNCC() As Boolean
        Get
            Return Me.m_ISNCC
        End Get
        Set(ByVal value As Boolean)
            Me.m_ISNCC = value
        End Set
    End Property

    Public Property ISKH() As Boolean
        Get
            Return Me.m_ISKH
        End Get
        Set(ByVal value As Boolean)
            Me.m_ISKH = value
        End Set
    End Property

    Public Property CHI_TIET() As Boolean
        Get
            Return Me.m_CHI_TIET
        End Get
        Set(ByVal value As Boolean)
            Me.m_CHI_TIET = value
        End Set
    End Property

    Public Property USER_ID() As Int32
        Get
            Return Me.m_USER_ID
        End Get
        Set(ByVal value As Int32)
            Me.m_USER_ID = value
        End Set
    End Property

    Public Property ID_BP() As Int32
        Get
            Return Me.m_ID_BP
        End Get
        Set(ByVal value As Int32)
            Me.m_ID_BP = value
        End Set
    End Property

    Public Property ID_YTP() As Int32
        Get
            Return Me.m_ID_YTP
        End Get
        Set(ByVal value As Int32)
            Me.m_ID_YTP = value
        End Set
    End Property

    Public Property ID_DV() As Int32
        Get
            Return Me.m_ID_DV
        End Get
        Set(ByVal value As Int32)
            Me.m_ID_DV = value
        End Set
    End Property

    Public Property ID_NHOM_DT() As Int32
        Get
            Return Me.m_ID_NHOM_DT
        End Get
        Set(ByVal value As Int32)
            Me.m_ID_NHOM_DT = value
        End Set
    End Property

    ''' <summary>
    ''' Used as a plain Int32 column value; no method here reads its individual bits.
    ''' </summary>
    Public Property BIT_LOAI_DT() As Int32
        Get
            Return Me.m_BIT_LOAI_DT
        End Get
        Set(ByVal value As Int32)
            Me.m_BIT_LOAI_DT = value
        End Set
    End Property

    Public Property HAN_MUC_CN() As Decimal
        Get
            Return Me.m_HAN_MUC_CN
        End Get
        Set(ByVal value As Decimal)
            Me.m_HAN_MUC_CN = value
        End Set
    End Property

    Public Property SO_NGAY_NO() As Int32
        Get
            Return Me.m_SO_NGAY_NO
        End Get
        Set(ByVal value As Int32)
            Me.m_SO_NGAY_NO = value
        End Set
    End Property

    Public Property GID_DT() As Guid
        Get
            Return Me.m_GID_DT
        End Get
        Set(ByVal value As Guid)
            Me.m_GID_DT = value
        End Set
    End Property

    Public Property NGAY_SUA() As DateTime
        Get
            Return Me.m_NGAY_SUA
        End Get
        Set(ByVal value As DateTime)
            Me.m_NGAY_SUA = value
        End Set
    End Property

#End Region 'Property

#Region "Constructor"

    ''' <summary>
    ''' Leaves every field at its declared default; call Load, Load4MADT or ImportFromDR to fill the
    ''' object.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region 'Constructor

#Region "Method"

    ''' <summary>
    ''' Reads one row by ID_DT into this object. When the query finds no row, ResetValue runs, so
    ''' ID_DT becomes 0 and a caller can test ID_DT = 0 afterwards to see whether the row was found.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_DT As Int32 = 0)
        Try
            ' Choosing the key: Load(7) on an object whose ID_DT is 15 queries 7, while Load()
            ' queries 15. IIf evaluates both branches and returns Object, so the parameter
            ' receives a boxed Int32.
            Dim args As New List(Of CoreLib.DbParameter)() From { _
                New CoreLib.DbParameter("@ID_DT", IIf(_ID_DT <> 0, _ID_DT, Me.m_ID_DT)) _
            }
            ' MA_DT_OLD = MA_DT adds a copy of the code under a second column name ahead of every
            ' table column, and ImportFromDR puts that copy into MA_DT_OLD.
            Dim dt As DataTable = Db.LoadTable("SELECT	MA_DT_OLD = MA_DT,*  FROM dbo.bit1DoiTuong WHERE ID_DT = @ID_DT", args)
            ' Only the first row is used; ID_DT is compared for equality in the WHERE clause.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' The method name from MethodBase is "Load". Fields not yet assigned before the
            ' exception keep their previous values.
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert([App].Message_Error & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Answers whether a row with the given ID_DT, or the object's own ID_DT when the argument is
    ''' 0, is present.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_DT As Int32 = 0) As Boolean
        Try
            Dim args As New List(Of CoreLib.DbParameter)() From { _
                New CoreLib.DbParameter("@ID_DT", IIf(_ID_DT <> 0, _ID_DT, Me.m_ID_DT)) _
            }
            ' IF EXISTS makes the batch return a single bit, 1 or 0, instead of a row count, so
            ' the result is Boolean-shaped no matter how many rows match.
            Dim value As Object = Db.ExecuteScalar("IF EXISTS ( SELECT	*  FROM dbo.bit1DoiTuong  WHERE ID_DT = @ID_DT )     SELECT	CAST(1 As BIT); ELSE     SELECT	CAST(0 As BIT);", args)
            Return DataHelper.Parse(Of Boolean)(value)
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert([App].Message_Error & ex.Message)
        End Try

        ' Reached only after a caught exception, so a failed check and a missing row both yield
        ' False.
        Return False
    End Function

    ''' <summary>
    ''' Adds the current field values as a new row and returns its identity, or 0 after any
    ''' exception. ID_DT is both the result and overwritten on the object.
    ''' </summary>
    Public Function Insert() As Integer
        Try
            ' ID_DT is left out of the parameters and the column list; the identity value comes
            ' from SCOPE_IDENTITY. The order of parameters here does not matter because each is
            ' matched to the SQL by name.
            Dim args As New List(Of CoreLib.DbParameter)() From { _
                New CoreLib.DbParameter("@ID_DT_ME", Me.ID_DT_ME), _
                New CoreLib.DbParameter("@MA_DT", Me.MA_DT), _
                New CoreLib.DbParameter("@TEN_DT", Me.TEN_DT), _
                New CoreLib.DbParameter("@TEN_DT_TMP", Me.TEN_DT_TMP), _
                New CoreLib.DbParameter("@DIA_CHI", Me.DIA_CHI), _
                New CoreLib.DbParameter("@DIA_CHI_GD", Me.DIA_CHI_GD), _
                New CoreLib.DbParameter("@MS_THUE", Me.MS_THUE), _
                New CoreLib.DbParameter("@TEL", Me.TEL), _
                New CoreLib.DbParameter("@FAX", Me.FAX), _
                New CoreLib.DbParameter("@E_MAIL", Me.E_MAIL), _
                New CoreLib.DbParameter("@WEB_SITE", Me.WEB_SITE), _
                New CoreLib.DbParameter("@SO_TKNH", Me.SO_TKNH), _
                New CoreLib.DbParameter("@NGAN_HANG", Me.NGAN_HANG), _
                New CoreLib.DbParameter("@NGAY_SINH", Me.NGAY_SINH), _
                New CoreLib.DbParameter("@NOI_SINH", Me.NOI_SINH), _
                New CoreLib.DbParameter("@GCN_SO", Me.GCN_SO), _
                New CoreLib.DbParameter("@GCN_NGAY", Me.GCN_NGAY), _
                New CoreLib.DbParameter("@GCN_NGAYCAP", Me.GCN_NGAYCAP), _
                New CoreLib.DbParameter("@GCN_NOICAP", Me.GCN_NOICAP), _
                New CoreLib.DbParameter("@GHI_CHU", Me.GHI_CHU), _
                New CoreLib.DbParameter("@ID_TINH", Me.ID_TINH), _
                New CoreLib.DbParameter("@ID_QGIA", Me.ID_QGIA), _
                New CoreLib.DbParameter("@CA_NHAN", Me.CA_NHAN), _
                New CoreLib.DbParameter("@NHAN_VIEN", Me.NHAN_VIEN), _
                New CoreLib.DbParameter("@ISNCC", Me.ISNCC), _
                New CoreLib.DbParameter("@ISKH", Me.ISKH), _
                New CoreLib.DbParameter("@CHI_TIET", Me.CHI_TIET), _
                New CoreLib.DbParameter("@USER_ID", Me.USER_ID), _
                New CoreLib.DbParameter("@ID_BP", Me.ID_BP), _
                New CoreLib.DbParameter("@ID_YTP", Me.ID_YTP), _
                New CoreLib.DbParameter("@ID_DV", Me.ID_DV), _
                New CoreLib.DbParameter("@ID_NHOM_DT", Me.ID_NHOM_DT), _
                New CoreLib.DbParameter("@BIT_LOAI_DT", Me.BIT_LOAI_DT), _
                New CoreLib.DbParameter("@HAN_MUC_CN", Me.HAN_MUC_CN), _
                New CoreLib.DbParameter("@SO_NGAY_NO", Me.SO_NGAY_NO), _
                New CoreLib.DbParameter("@GID_DT", Me.GID_DT), _
                New CoreLib.DbParameter("@NGAY_SUA", Me.NGAY_SUA) _
            }


            Dim strSQL As String = "INSERT INTO dbo.bit1DoiTuong(ID_DT_ME, MA_DT, TEN_DT, TEN_DT_TMP, DIA_CHI, DIA_CHI_GD, MS_THUE, TEL, FAX, E_MAIL, WEB_SITE, SO_TKNH, NGAN_HANG, NGAY_SINH, NOI_SINH, GCN_SO, GCN_NGAY, GCN_NGAYCAP, GCN_NOICAP, GHI_CHU, ID_TINH, ID_QGIA, CA_NHAN, NHAN_VIEN, ISNCC, ISKH, CHI_TIET, USER_ID, ID_BP, ID_YTP, ID_DV, ID_NHOM_DT, BIT_LOAI_DT, HAN_MUC_CN, SO_NGAY_NO, GID_DT, NGAY_SUA)" & _
                                                                            " VALUES (@ID_DT_ME, @MA_DT, @TEN_DT, @TEN_DT_TMP, @DIA_CHI, @DIA_CHI_GD, @MS_THUE, @TEL, @FAX, @E_MAIL, @WEB_SITE, @SO_TKNH, @NGAN_HANG, @NGAY_SINH, @NOI_SINH, @GCN_SO, @GCN_NGAY, @GCN_NGAYCAP, @GCN_NOICAP, @GHI_CHU, @ID_TINH, @ID_QGIA, @CA_NHAN, @NHAN_VIEN, @ISNCC, @ISKH, @CHI_TIET, @USER_ID, @ID_BP, @ID_YTP, @ID_DV, @ID_NHOM_DT, @BIT_LOAI_DT, @HAN_MUC_CN, @SO_NGAY_NO, @GID_DT, @NGAY_SUA)"
            ' SCOPE_IDENTITY returns the identity value generated by the INSERT in the same scope,
            ' so the scalar result of this two-statement batch is the new key rather than a count.
            strSQL &= ";SELECT SCOPE_IDENTITY()"
            ' Example: when the new row is given identity 42, ID_DT becomes 42, the log line reads
            ' MA_DT=<code>, and 42 is returned.
            Me.ID_DT = DataHelper.Parse(Of Int32)(Db.ExecuteScalar(strSQL, args))
            ' Logged after ID_DT is set; if this call throws, the row is already inserted, but the
            ' method falls through to Return 0.
            LogHelper.SaveToDB(ActionType.InsertNew, "Thêm mới bản ghi MA_DT=" & Me.MA_DT.ToString())

            Return Me.ID_DT
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao([App].Message_Error & vbCrLf & ex.Message)
        End Try

        ' Returned only from the Catch path; a successful insert returns ID_DT.
        Return 0
    End Function

    ''' <summary>
    ''' Writes every field except MA_DT_OLD to the row whose ID_DT equals the object's ID_DT.
    ''' Returns ID_DT when the statement's result parses to a non-zero number, otherwise 0.
    ''' </summary>
    Public Function Update() As Integer
        Try

            ' @ID_DT is used only in the WHERE clause; the key itself is never changed by this
            ' statement.
            Dim args As New List(Of CoreLib.DbParameter)() From { _
                New CoreLib.DbParameter("@ID_DT", Me.ID_DT), _
                New CoreLib.DbParameter("@ID_DT_ME", Me.ID_DT_ME), _
                New CoreLib.DbParameter("@MA_DT", Me.MA_DT), _
                New CoreLib.DbParameter("@TEN_DT", Me.TEN_DT), _
                New CoreLib.DbParameter("@TEN_DT_TMP", Me.TEN_DT_TMP), _
                New CoreLib.DbParameter("@DIA_CHI", Me.DIA_CHI), _
                New CoreLib.DbParameter("@DIA_CHI_GD", Me.DIA_CHI_GD), _
                New CoreLib.DbParameter("@MS_THUE", Me.MS_THUE), _
                New CoreLib.DbParameter("@TEL", Me.TEL), _
                New CoreLib.DbParameter("@FAX", Me.FAX), _
                New CoreLib.DbParameter("@E_MAIL", Me.E_MAIL), _
                New CoreLib.DbParameter("@WEB_SITE", Me.WEB_SITE), _
                New CoreLib.DbParameter("@SO_TKNH", Me.SO_TKNH), _
                New CoreLib.DbParameter("@NGAN_HANG", Me.NGAN_HANG), _
                New CoreLib.DbParameter("@NGAY_SINH", Me.NGAY_SINH), _
                New CoreLib.DbParameter("@NOI_SINH", Me.NOI_SINH), _
                New CoreLib.DbParameter("@GCN_SO", Me.GCN_SO), _
                New CoreLib.DbParameter("@GCN_NGAY", Me.GCN_NGAY), _
                New CoreLib.DbParameter("@GCN_NGAYCAP", Me.GCN_NGAYCAP), _
                New CoreLib.DbParameter("@GCN_NOICAP", Me.GCN_NOICAP), _
                New CoreLib.DbParameter("@GHI_CHU", Me.GHI_CHU), _
                New CoreLib.DbParameter("@ID_TINH", Me.ID_TINH), _
                New CoreLib.DbParameter("@ID_QGIA", Me.ID_QGIA), _
                New CoreLib.DbParameter("@CA_NHAN", Me.CA_NHAN), _
                New CoreLib.DbParameter("@NHAN_VIEN", Me.NHAN_VIEN), _
                New CoreLib.DbParameter("@ISNCC", Me.ISNCC), _
                New CoreLib.DbParameter("@ISKH", Me.ISKH), _
                New CoreLib.DbParameter("@CHI_TIET", Me.CHI_TIET), _
                New CoreLib.DbParameter("@USER_ID", Me.USER_ID), _
                New CoreLib.DbParameter("@ID_BP", Me.ID_BP), _
                New CoreLib.DbParameter("@ID_YTP", Me.ID_YTP), _
                New CoreLib.DbParameter("@ID_DV", Me.ID_DV), _
                New CoreLib.DbParameter("@ID_NHOM_DT", Me.ID_NHOM_DT), _
                New CoreLib.DbParameter("@BIT_LOAI_DT", Me.BIT_LOAI_DT), _
                New CoreLib.DbParameter("@HAN_MUC_CN", Me.HAN_MUC_CN), _
                New CoreLib.DbParameter("@SO_NGAY_NO", Me.SO_NGAY_NO), _
                New CoreLib.DbParameter("@GID_DT", Me.GID_DT), _
                New CoreLib.DbParameter("@NGAY_SUA", Me.NGAY_SUA) _
            }
            ' When the value returned for the UPDATE parses to 0, the method returns 0 before
            ' logging, so no change entry is written.
            If DataHelper.Parse(Of Int32)(Db.Execute("UPDATE dbo.bit1DoiTuong SET ID_DT_ME = @ID_DT_ME, MA_DT = @MA_DT, TEN_DT = @TEN_DT, TEN_DT_TMP = @TEN_DT_TMP, DIA_CHI = @DIA_CHI, DIA_CHI_GD = @DIA_CHI_GD, MS_THUE = @MS_THUE, TEL = @TEL, FAX = @FAX, E_MAIL = @E_MAIL, WEB_SITE = @WEB_SITE, SO_TKNH = @SO_TKNH, NGAN_HANG = @NGAN_HANG, NGAY_SINH = @NGAY_SINH, NOI_SINH = @NOI_SINH, GCN_SO = @GCN_SO, GCN_NGAY = @GCN_NGAY, GCN_NGAYCAP = @GCN_NGAYCAP, GCN_NOICAP = @GCN_NOICAP, GHI_CHU = @GHI_CHU, ID_TINH = @ID_TINH, ID_QGIA = @ID_QGIA, CA_NHAN = @CA_NHAN, NHAN_VIEN = @NHAN_VIEN, ISNCC = @ISNCC, ISKH = @ISKH, CHI_TIET = @CHI_TIET, USER_ID = @USER_ID, ID_BP = @ID_BP, ID_YTP = @ID_YTP, ID_DV = @ID_DV, ID_NHOM_DT = @ID_NHOM_DT, BIT_LOAI_DT = @BIT_LOAI_DT, HAN_MUC_CN = @HAN_MUC_CN, SO_NGAY_NO = @SO_NGAY_NO, GID_DT = @GID_DT, NGAY_SUA = @NGAY_SUA WHERE ID_DT = @ID_DT", args)) = 0 Then
                Return 0
            End If
            ' The log text pairs MA_DT_OLD with MA_DT, for example "A01 = A02" after the code was
            ' changed. MA_DT_OLD is empty here unless the object was filled by Load or from a row
            ' having an MA_DT_OLD column.
            LogHelper.SaveToDB(ActionType.Modi, String.Format("Sửa đối tượng: {0} = {1}", Me.MA_DT_OLD.ToString(), Me.MA_DT.ToString()))
            Return Me.ID_DT
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao([App].Message_Error & vbCrLf & ex.Message)
        End Try
        ' Returned only after a caught exception.
        Return 0
    End Function

    ''' <summary>
    ''' Deletes the row with the given ID_DT, or the object's own ID_DT when the argument is 0. The
    ''' object's fields are not reset afterwards.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_DT As Int32 = 0) As Boolean
        Try
            Dim args As New List(Of CoreLib.DbParameter)() From { _
                New CoreLib.DbParameter("@ID_DT", IIf(_ID_DT <> 0, _ID_DT, Me.m_ID_DT)) _
            }
            ' The log needs the code of the deleted row. Example: with ID_DT = 15 on the object,
            ' Delete(15) or Delete() logs Me.MA_DT, while Delete(7) first reads MA_DT for row 7,
            ' because the object's code belongs to a different row.
            Dim strMA_DT As String = Me.MA_DT
            If _ID_DT <> 0 AndAlso _ID_DT <> Me.m_ID_DT Then
                ' This lookup runs before the DELETE; afterwards the row would no longer be there
                ' to read.
                strMA_DT = DataHelper.Parse(Of String)(Db.ExecuteScalar("SELECT MA_DT FROM dbo.bit1DoiTuong WHERE ID_DT = @ID_DT", New List(Of CoreLib.DbParameter)() From {New CoreLib.DbParameter("@ID_DT", _ID_DT)}))
            End If
            ' The number of rows affected is not checked, so True is returned even when no row had
            ' that ID_DT.
            Db.Execute("DELETE dbo.bit1DoiTuong WHERE ID_DT = @ID_DT", args)
            LogHelper.SaveToDB(ActionType.Delete, "Xóa bản ghi MA_DT=" & strMA_DT)
            Return True
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert([App].Message_Error & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies each known column of the row into the matching property by column name, so column
    ''' order and extra columns do not matter. A column the table lacks sets that property to its
    ''' default instead of leaving the old value, so importing a narrow row also clears the other
    ''' fields.
    ''' </summary>
    Public Sub ImportFromDR(ByVal _RowInfo As DataRow)
        ' IndexOf returns -1 for an unknown column name, so < 0 is the missing-column test used
        ' for every field below.
        If _RowInfo.Table.Columns.IndexOf("ID_DT") < 0 Then
            Me.ID_DT = 0
        Else
            Me.ID_DT = DataHelper.Parse(Of Int32)(_RowInfo("ID_DT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_DT_ME") < 0 Then
            Me.ID_DT_ME = 0
        Else
            Me.ID_DT_ME = DataHelper.Parse(Of Int32)(_RowInfo("ID_DT_ME"))
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_DT") < 0 Then
            Me.MA_DT = String.Empty
        Else
            Me.MA_DT = DataHelper.Parse(Of String)(_RowInfo("MA_DT"))
        End If
        ' Present only in rows from the Load query, which aliases MA_DT to MA_DT_OLD; a SELECT *
        ' row sets MA_DT_OLD to String.Empty.
        If _RowInfo.Table.Columns.IndexOf("MA_DT_OLD") < 0 Then
            Me.MA_DT_OLD = String.Empty
        Else
            Me.MA_DT_OLD = DataHelper.Parse(Of String)(_RowInfo("MA_DT_OLD"))
        End If
        If _RowInfo.Table.Columns.IndexOf("TEN_DT") < 0 Then
            Me.TEN_DT = String.Empty
        Else
            Me.TEN_DT = DataHelper.Parse(Of String)(_RowInfo("TEN_DT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("TEN_DT_TMP") < 0 Then
            Me.TEN_DT_TMP = String.Empty
        Else
            Me.TEN_DT_TMP = DataHelper.Parse(Of String)(_RowInfo("TEN_DT_TMP"))
        End If
        If _RowInfo.Table.Columns.IndexOf("DIA_CHI") < 0 Then
            Me.DIA_CHI = String.Empty
        Else
            Me.DIA_CHI = DataHelper.Parse(Of String)(_RowInfo("DIA_CHI"))
        End If
        If _RowInfo.Table.Columns.IndexOf("DIA_CHI_GD") < 0 Then
            Me.DIA_CHI_GD = String.Empty
        Else
            Me.DIA_CHI_GD = DataHelper.Parse(Of String)(_RowInfo("DIA_CHI_GD"))
        End If
        If _RowInfo.Table.Columns.IndexOf("MS_THUE") < 0 Then
            Me.MS_THUE = String.Empty
        Else
            Me.MS_THUE = DataHelper.Parse(Of String)(_RowInfo("MS_THUE"))
        End If
        If _RowInfo.Table.Columns.IndexOf("TEL") < 0 Then
            Me.TEL = String.Empty
        Else
            Me.TEL = DataHelper.Parse(Of String)(_RowInfo("TEL"))
        End If
        If _RowInfo.Table.Columns.IndexOf("FAX") < 0 Then
            Me.FAX = String.Empty
        Else
            Me.FAX = DataHelper.Parse(Of String)(_RowInfo("FAX"))
        End If
        If _RowInfo.Table.Columns.IndexOf("E_MAIL") < 0 Then
            Me.E_MAIL = String.Empty
        Else
            Me.E_MAIL = DataHelper.Parse(Of String)(_RowInfo("E_MAIL"))
        End If
        If _RowInfo.Table.Columns.IndexOf("WEB_SITE") < 0 Then
            Me.WEB_SITE = String.Empty
        Else
            Me.WEB_SITE = DataHelper.Parse(Of String)(_RowInfo("WEB_SITE"))
        End If
        If _RowInfo.Table.Columns.IndexOf("SO_TKNH") < 0 Then
            Me.SO_TKNH = String.Empty
        Else
            Me.SO_TKNH = DataHelper.Parse(Of String)(_RowInfo("SO_TKNH"))
        End If
        If _RowInfo.Table.Columns.IndexOf("NGAN_HANG") < 0 Then
            Me.NGAN_HANG = String.Empty
        Else
            Me.NGAN_HANG = DataHelper.Parse(Of String)(_RowInfo("NGAN_HANG"))
        End If
        ' The default here matches the field initializer and ResetValue for the same date.
        If _RowInfo.Table.Columns.IndexOf("NGAY_SINH") < 0 Then
            Me.NGAY_SINH = DateSerial(1900, 1, 1)
        Else
            Me.NGAY_SINH = DataHelper.Parse(Of DateTime)(_RowInfo("NGAY_SINH"))
        End If
        If _RowInfo.Table.Columns.IndexOf("NOI_SINH") < 0 Then
            Me.NOI_SINH = String.Empty
        Else
            Me.NOI_SINH = DataHelper.Parse(Of String)(_RowInfo("NOI_SINH"))
        End If
        If _RowInfo.Table.Columns.IndexOf("GCN_SO") < 0 Then
            Me.GCN_SO = String.Empty
        Else
            Me.GCN_SO = DataHelper.Parse(Of String)(_RowInfo("GCN_SO"))
        End If
        If _RowInfo.Table.Columns.IndexOf("GCN_NGAY") < 0 Then
            Me.GCN_NGAY = DateSerial(1900, 1, 1)
        Else
            Me.GCN_NGAY = DataHelper.Parse(Of DateTime)(_RowInfo("GCN_NGAY"))
        End If
        If _RowInfo.Table.Columns.IndexOf("GCN_NGAYCAP") < 0 Then
            Me.GCN_NGAYCAP = DateSerial(1900, 1, 1)
        Else
            Me.GCN_NGAYCAP = DataHelper.Parse(Of DateTime)(_RowInfo("GCN_NGAYCAP"))
        End If
        If _RowInfo.Table.Columns.IndexOf("GCN_NOICAP") < 0 Then
            Me.GCN_NOICAP = String.Empty
        Else
            Me.GCN_NOICAP = DataHelper.Parse(Of String)(_RowInfo("GCN_NOICAP"))
        End If
        If _RowInfo.Table.Columns.IndexOf("GHI_CHU") < 0 Then
            Me.GHI_CHU = String.Empty
        Else
            Me.GHI_CHU = DataHelper.Parse(Of String)(_RowInfo("GHI_CHU"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_TINH") < 0 Then
            Me.ID_TINH = 0
        Else
            Me.ID_TINH = DataHelper.Parse(Of Int32)(_RowInfo("ID_TINH"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_QGIA") < 0 Then
            Me.ID_QGIA = 0
        Else
            Me.ID_QGIA = DataHelper.Parse(Of Int32)(_RowInfo("ID_QGIA"))
        End If
        If _RowInfo.Table.Columns.IndexOf("CA_NHAN") < 0 Then
            Me.CA_NHAN = False
        Else
            Me.CA_NHAN = DataHelper.Parse(Of Boolean)(_RowInfo("CA_NHAN"))
        End If
        If _RowInfo.Table.Columns.IndexOf("NHAN_VIEN") < 0 Then
            Me.NHAN_VIEN = False
        Else
            Me.NHAN_VIEN = DataHelper.Parse(Of Boolean)(_RowInfo("NHAN_VIEN"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ISNCC") < 0 Then
            Me.ISNCC = False
        Else
            Me.ISNCC = DataHelper.Parse(Of Boolean)(_RowInfo("ISNCC"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ISKH") < 0 Then
            Me.ISKH = False
        Else
            Me.ISKH = DataHelper.Parse(Of Boolean)(_RowInfo("ISKH"))
        End If
        If _RowInfo.Table.Columns.IndexOf("CHI_TIET") < 0 Then
            Me.CHI_TIET = False
        Else
            Me.CHI_TIET = DataHelper.Parse(Of Boolean)(_RowInfo("CHI_TIET"))
        End If
        If _RowInfo.Table.Columns.IndexOf("USER_ID") < 0 Then
            Me.USER_ID = 0
        Else
            Me.USER_ID = DataHelper.Parse(Of Int32)(_RowInfo("USER_ID"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_BP") < 0 Then
            Me.ID_BP = 0
        Else
            Me.ID_BP = DataHelper.Parse(Of Int32)(_RowInfo("ID_BP"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_YTP") < 0 Then
            Me.ID_YTP = 0
        Else
            Me.ID_YTP = DataHelper.Parse(Of Int32)(_RowInfo("ID_YTP"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_DV") < 0 Then
            Me.ID_DV = 0
        Else
            Me.ID_DV = DataHelper.Parse(Of Int32)(_RowInfo("ID_DV"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_DT") < 0 Then
            Me.ID_NHOM_DT = 0
        Else
            Me.ID_NHOM_DT = DataHelper.Parse(Of Int32)(_RowInfo("ID_NHOM_DT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("BIT_LOAI_DT") < 0 Then
            Me.BIT_LOAI_DT = 0
        Else
            Me.BIT_LOAI_DT = DataHelper.Parse(Of Int32)(_RowInfo("BIT_LOAI_DT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("HAN_MUC_CN") < 0 Then
            Me.HAN_MUC_CN = 0
        Else
            Me.HAN_MUC_CN = DataHelper.Parse(Of Decimal)(_RowInfo("HAN_MUC_CN"))
        End If
        If _RowInfo.Table.Columns.IndexOf("SO_NGAY_NO") < 0 Then
            Me.SO_NGAY_NO = 0
        Else
            Me.SO_NGAY_NO = DataHelper.Parse(Of Int32)(_RowInfo("SO_NGAY_NO"))
        End If
        ' Same rule as the other columns: a missing GID_DT column yields Guid.Empty.
        If _RowInfo.Table.Columns.IndexOf("GID_DT") < 0 Then
            Me.GID_DT = Guid.Empty
        Else
            Me.GID_DT = DataHelper.Parse(Of Guid)(_RowInfo("GID_DT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("NGAY_SUA") < 0 Then
            Me.NGAY_SUA = DateSerial(1900, 1, 1)
        Else
            Me.NGAY_SUA = DataHelper.Parse(Of DateTime)(_RowInfo("NGAY_SUA"))
        End If
    End Sub

    ''' <summary>
    ''' Copies properties into the row only for columns the row's table has; other columns keep
    ''' their current values. MA_DT_OLD is never written, even when such a column exists.
    ''' </summary>
    Public Sub ExportToDR(ByRef _RowInfo As DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_DT") >= 0 Then
            _RowInfo("ID_DT") = Me.ID_DT
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_DT_ME") >= 0 Then
            _RowInfo("ID_DT_ME") = Me.ID_DT_ME
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_DT") >= 0 Then
            _RowInfo("MA_DT") = Me.MA_DT
        End If
        If _RowInfo.Table.Columns.IndexOf("TEN_DT") >= 0 Then
            _RowInfo("TEN_DT") = Me.TEN_DT
        End If
        If _RowInfo.Table.Columns.IndexOf("TEN_DT_TMP") >= 0 Then
            _RowInfo("TEN_DT_TMP") = Me.TEN_DT_TMP
        End If
        If _RowInfo.Table.Columns.IndexOf("DIA_CHI") >= 0 Then
            _RowInfo("DIA_CHI") = Me.DIA_CHI
        End If
        If _RowInfo.Table.Columns.IndexOf("DIA_CHI_GD") >= 0 Then
            _RowInfo("DIA_CHI_GD") = Me.DIA_CHI_GD
        End If
        If _RowInfo.Table.Columns.IndexOf("MS_THUE") >= 0 Then
            _RowInfo("MS_THUE") = Me.MS_THUE
        End If
        If _RowInfo.Table.Columns.IndexOf("TEL") >= 0 Then
            _RowInfo("TEL") = Me.TEL
        End If
        If _RowInfo.Table.Columns.IndexOf("FAX") >= 0 Then
            _RowInfo("FAX") = Me.FAX
        End If
        If _RowInfo.Table.Columns.IndexOf("E_MAIL") >= 0 Then
            _RowInfo("E_MAIL") = Me.E_MAIL
        End If
        If _RowInfo.Table.Columns.IndexOf("WEB_SITE") >= 0 Then
            _RowInfo("WEB_SITE") = Me.WEB_SITE
        End If
        If _RowInfo.Table.Columns.IndexOf("SO_TKNH") >= 0 Then
            _RowInfo("SO_TKNH") = Me.SO_TKNH
        End If
        If _RowInfo.Table.Columns.IndexOf("NGAN_HANG") >= 0 Then
            _RowInfo("NGAN_HANG") = Me.NGAN_HANG
        End If
        If _RowInfo.Table.Columns.IndexOf("NGAY_SINH") >= 0 Then
            _RowInfo("NGAY_SINH") = Me.NGAY_SINH
        End If
        If _RowInfo.Table.Columns.IndexOf("NOI_SINH") >= 0 Then
            _RowInfo("NOI_SINH") = Me.NOI_SINH
        End If
        If _RowInfo.Table.Columns.IndexOf("GCN_SO") >= 0 Then
            _RowInfo("GCN_SO") = Me.GCN_SO
        End If
        If _RowInfo.Table.Columns.IndexOf("GCN_NGAY") >= 0 Then
            _RowInfo("GCN_NGAY") = Me.GCN_NGAY
        End If
        If _RowInfo.Table.Columns.IndexOf("GCN_NGAYCAP") >= 0 Then
            _RowInfo("GCN_NGAYCAP") = Me.GCN_NGAYCAP
        End If
        If _RowInfo.Table.Columns.IndexOf("GCN_NOICAP") >= 0 Then
            _RowInfo("GCN_NOICAP") = Me.GCN_NOICAP
        End If
        If _RowInfo.Table.Columns.IndexOf("GHI_CHU") >= 0 Then
            _RowInfo("GHI_CHU") = Me.GHI_CHU
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_TINH") >= 0 Then
            _RowInfo("ID_TINH") = Me.ID_TINH
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_QGIA") >= 0 Then
            _RowInfo("ID_QGIA") = Me.ID_QGIA
        End If
        If _RowInfo.Table.Columns.IndexOf("CA_NHAN") >= 0 Then
            _RowInfo("CA_NHAN") = Me.CA_NHAN
        End If
        If _RowInfo.Table.Columns.IndexOf("NHAN_VIEN") >= 0 Then
            _RowInfo("NHAN_VIEN") = Me.NHAN_VIEN
        End If
        If _RowInfo.Table.Columns.IndexOf("ISNCC") >= 0 Then
            _RowInfo("ISNCC") = Me.ISNCC
        End If
        If _RowInfo.Table.Columns.IndexOf("ISKH") >= 0 Then
            _RowInfo("ISKH") = Me.ISKH
        End If
        If _RowInfo.Table.Columns.IndexOf("CHI_TIET") >= 0 Then
            _RowInfo("CHI_TIET") = Me.CHI_TIET
        End If
        If _RowInfo.Table.Columns.IndexOf("USER_ID") >= 0 Then
            _RowInfo("USER_ID") = Me.USER_ID
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_BP") >= 0 Then
            _RowInfo("ID_BP") = Me.ID_BP
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_YTP") >= 0 Then
            _RowInfo("ID_YTP") = Me.ID_YTP
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_DV") >= 0 Then
            _RowInfo("ID_DV") = Me.ID_DV
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_DT") >= 0 Then
            _RowInfo("ID_NHOM_DT") = Me.ID_NHOM_DT
        End If
        If _RowInfo.Table.Columns.IndexOf("BIT_LOAI_DT") >= 0 Then
            _RowInfo("BIT_LOAI_DT") = Me.BIT_LOAI_DT
        End If
        If _RowInfo.Table.Columns.IndexOf("HAN_MUC_CN") >= 0 Then
            _RowInfo("HAN_MUC_CN") = Me.HAN_MUC_CN
        End If
        If _RowInfo.Table.Columns.IndexOf("SO_NGAY_NO") >= 0 Then
            _RowInfo("SO_NGAY_NO") = Me.SO_NGAY_NO
        End If
        If _RowInfo.Table.Columns.IndexOf("GID_DT") >= 0 Then
            _RowInfo("GID_DT") = Me.GID_DT
        End If
        If _RowInfo.Table.Columns.IndexOf("NGAY_SUA") >= 0 Then
            _RowInfo("NGAY_SUA") = Me.NGAY_SUA
        End If
    End Sub

    ''' <summary>
    ''' Sets every stored field back to its declared default except MA_DT_OLD, which keeps its
    ''' previous value.
    ''' </summary>
    Public Sub ResetValue()
        Me.ID_DT = 0
        Me.ID_DT_ME = 0
        Me.MA_DT = String.Empty
        Me.TEN_DT = String.Empty
        Me.TEN_DT_TMP = String.Empty
        Me.DIA_CHI = String.Empty
        Me.DIA_CHI_GD = String.Empty
        Me.MS_THUE = String.Empty
        Me.TEL = String.Empty
        Me.FAX = String.Empty
        Me.E_MAIL = String.Empty
        Me.WEB_SITE = String.Empty
        Me.SO_TKNH = String.Empty
        Me.NGAN_HANG = String.Empty
        Me.NGAY_SINH = DateSerial(1900, 1, 1)
        Me.NOI_SINH = String.Empty
        Me.GCN_SO = String.Empty
        Me.GCN_NGAY = DateSerial(1900, 1, 1)
        Me.GCN_NGAYCAP = DateSerial(1900, 1, 1)
        Me.GCN_NOICAP = String.Empty
        Me.GHI_CHU = String.Empty
        Me.ID_TINH = 0
        Me.ID_QGIA = 0
        Me.CA_NHAN = False
        Me.NHAN_VIEN = False
        Me.ISNCC = False
        Me.ISKH = False
        Me.CHI_TIET = False
        Me.USER_ID = 0
        Me.ID_BP = 0
        Me.ID_YTP = 0
        Me.ID_DV = 0
        Me.ID_NHOM_DT = 0
        Me.BIT_LOAI_DT = 0
        Me.HAN_MUC_CN = 0
        Me.SO_NGAY_NO = 0
        Me.GID_DT = Guid.Empty
        Me.NGAY_SUA = DateSerial(1900, 1, 1)
    End Sub

    ''' <summary>
    ''' Fills the object from the first row whose MA_DT equals the argument, or resets it when none
    ''' matches. SELECT * has no MA_DT_OLD column, so ImportFromDR sets MA_DT_OLD to String.Empty.
    ''' With several rows sharing a code, there is no ORDER BY to decide which one comes first.
    ''' </summary>
    Public Sub Load4MADT(ByVal MA_DT As String)
        Dim strSQL As String = "SELECT * FROM [bit1DoiTuong] WHERE (MA_DT = @MA_DT)"
        Try
            ' MA_DT is sent as a parameter, so the code is never spliced into the SQL text.
            Dim dt As DataTable = Db.LoadTable(strSQL, New CoreLib.DbParameter() {New CoreLib.DbParameter("@MA_DT", MA_DT)})
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            ' Failures here use MsgBox instead of Fx.Alert.
            MsgBox([App].Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the ID_DT for a code without changing the object's fields, or 0 when the code is
    ''' empty, unknown or the query fails.
    ''' </summary>
    Public Function getID_DT(ByVal MA_DT As String) As Integer
        Try

            ' In Visual Basic, Nothing = "" is True, so a Nothing code also returns 0 without
            ' running a query.
            If MA_DT = "" Then
                Return 0
            End If
            Dim strSQL As String = "SELECT ID_DT FROM [bit1DoiTuong] WHERE (MA_DT = @MA_DT)"
            Dim dt As DataTable = Db.LoadTable(strSQL, New CoreLib.DbParameter() {New CoreLib.DbParameter("@MA_DT", MA_DT)})
            If dt.Rows.Count > 0 Then
                ' Rows(0)(0) is ID_DT, the only selected column; it is passed to
                ' DataHelper.GetValue with 0 as the second argument.
                Return DataHelper.GetValue(dt.Rows(0)(0), 0)
            Else
                Return 0
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message)
        End Try
        Return 0
    End Function

#End Region 'Method

    ''' <summary>
    ''' Used as the prefix of the count cache key, as the second argument of Db.CompareChanged and
    ''' in the localization config name. The SQL strings name bit1DoiTuong directly, so changing
    ''' this value does not change which table is queried.
    ''' </summary>
    Private m_TableName As String = "bit1DoiTuong"
    Public Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property

    ''' <summary>
    ''' The getter calls LoadTable on every read and stores the result, so a value assigned through
    ''' the setter is replaced the next time DataSource is read.
    ''' </summary>
    Private m_DataSource As DataTable = Nothing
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
    ''' Name of the extra column added by the table loaders when the language is not Vietnamese.
    ''' </summary>
    Private m_LocalizedName As String
    Public Property LocalizedName() As String
        Get
            ' Lazy default: when nothing is set, or an empty string was assigned, the name becomes
            ' "TEN_DT_Localized".
            If String.IsNullOrEmpty(m_LocalizedName) Then
                m_LocalizedName = String.Format("{0}_Localized", "TEN_DT")
            End If
            Return m_LocalizedName
        End Get
        Set(ByVal value As String)
            m_LocalizedName = value
        End Set
    End Property

    ''' <summary>
    ''' Reports whether the table has any rows, using a cached count under the key TableName &amp;
    ''' ".Count" ("bit1DoiTuong.Count" by default).
    ''' </summary>
    Public Function GetCount() As Boolean
        Try
            Dim strCountName As String = TableName & ".Count"
            Dim count As Int32 = DataHelper.Parse(Of Int32)(DefaultCache.GetCache(strCountName))
            ' A cached value of 0 or less counts as missing, so for an empty table the COUNT(*)
            ' query runs again on every call and the result is stored again.
            If count <= 0 Then
                count = DataHelper.Parse(Of Int32)(Db.ExecuteScalar(" SELECT	COUNT(*)  FROM dbo.bit1DoiTuong"))
                ' The count is cached once and not refreshed here when rows are later added or
                ' deleted while the cached count stays positive.
                DefaultCache.SetCache(strCountName, count)
                DefaultCache.CommitChanged(strCountName)
            End If
            ' Example: a count of 120 returns True, a count of 0 returns False.
            Return count <> 0
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert([App].Message_Error & ex.Message)
        End Try
        ' Reached only after a caught exception, and returns True.
        Return True
    End Function

    ''' <summary>
    ''' Returns all rows ordered by MA_DT, from the cache when possible. With getCachedOnly set, it
    ''' returns whatever is cached, or Nothing, and never queries.
    ''' </summary>
    Public Function LoadTable(Optional getCachedOnly As Boolean = False) As DataTable
        Dim strSQL As String = "SELECT *  FROM [bit1DoiTuong] ORDER BY MA_DT"
        Dim dt As DataTable = Nothing
        Try

            ' The hash code of the SQL text is converted to a String and used as the cache key, so
            ' each distinct query string gets its own entry.
            Dim cacheKey As String = strSQL.GetHashCode()
            dt = DefaultCache.GetCache(cacheKey)
            ' This branch returns before the change check, so a cached table may be returned even
            ' when a reload would otherwise run.
            If getCachedOnly Then
                If dt IsNot Nothing Then
                    dt.DefaultView.RowFilter = ""
                End If
                Return dt
            End If
            ' A reload runs when nothing is cached or when Db.CompareChanged for this key against
            ' TableName returns a negative value; otherwise the cached table is kept.
            If dt Is Nothing OrElse (dt IsNot Nothing And Db.CompareChanged(cacheKey, TableName) < 0) Then
                dt = Db.LoadTable(strSQL)

                ' The localized column is added only when it is absent, and LocalizedData then
                ' receives "ID_DT" and "Name:" followed by LocalizedName as its mapping text, for
                ' example "Name:TEN_DT_Localized".
                If App.LanguageMode <> eLanguage.Vietnamese AndAlso Not dt.Columns.Contains(LocalizedName) Then
                    Dim dc As New DataColumn(LocalizedName, GetType(String))
                    dt.Columns.Add(dc)
                    LocalizedData(dt, "ID_DT", String.Format("Name:{0}", LocalizedName), [App].LanguageMode)
                End If

                ' Stores the freshly loaded table under the key, then passes the key to
                ' DefaultCache.CommitChanged.
                DefaultCache.SetCache(cacheKey, dt)
                DefaultCache.CommitChanged(cacheKey)
            End If
            ' Clearing DefaultView.RowFilter on both the cached and the reloaded path means the
            ' caller always receives an unfiltered view.
            If dt IsNot Nothing Then
                dt.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao([App].Message_Error & ex.Message)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Returns rows filtered by kind and options, ordered by MA_DT, with TEL also exposed as
    ''' DIEN_THOAI. Each different filter produces different SQL text and so a separate cache entry.
    ''' </summary>
    Public Function LoadDanhSach(LoaiDT As eLoaiDoiTuong, Optional ChiTiet As Boolean = False) As DataTable
        Dim strSQL As String = "SELECT *,TEL as DIEN_THOAI  FROM [bit1DoiTuong] "
        Dim strWhere As String = ""
        ' There is no Case Else, so any other eLoaiDoiTuong value adds no ISKH, ISNCC or NHAN_VIEN
        ' condition.
        Select Case LoaiDT
            Case eLoaiDoiTuong.KhachHang
                Fx.AddString(strWhere, "ISKH=1", " AND ")
            Case eLoaiDoiTuong.NhaCungCap
                Fx.AddString(strWhere, "ISNCC=1", " AND ")
            Case eLoaiDoiTuong.NhanVien
                Fx.AddString(strWhere, "NHAN_VIEN=1", " AND ")
        End Select
        If ChiTiet Then
            Fx.AddString(strWhere, "CHI_TIET = 1", " AND ")
        End If
        ''''''''Thêm điều kiện lọc theo Nếu user library bị restrict chỉ được phép xem khách hàng của mình
        If SessionHelper.CheckCustomerRole Then
            ' The current SessionHelper.UserID becomes part of the SQL text, so each user's
            ' filtered list is cached under its own key.
            Fx.AddString(strWhere, "USER_ID=" & SessionHelper.UserID, " AND ")
        End If
        ' WHERE is added only when at least one condition was collected; otherwise all rows are
        ' selected.
        If strWhere <> "" Then
            strSQL &= " WHERE " & strWhere
        End If
        strSQL &= " ORDER BY MA_DT"

        Dim dt As DataTable = Nothing
        Try

            ' Same caching rule as LoadTable: the hash of the full SQL text, including every added
            ' condition, is the key.
            Dim cacheKey As String = strSQL.GetHashCode()
            dt = DefaultCache.GetCache(cacheKey)
            If dt Is Nothing OrElse (dt IsNot Nothing And Db.CompareChanged(cacheKey, TableName) < 0) Then
                dt = Db.LoadTable(strSQL)

                If [App].LanguageMode <> eLanguage.Vietnamese AndAlso Not dt.Columns.Contains(LocalizedName) Then
                    Dim dc As New DataColumn(LocalizedName, GetType(String))
                    dt.Columns.Add(dc)
                    LocalizedData(dt, "ID_DT", String.Format("Name:{0}", LocalizedName), [App].LanguageMode)
                End If

                DefaultCache.SetCache(cacheKey, dt)
                DefaultCache.CommitChanged(cacheKey)
            End If
        Catch ex As Exception
            ' Errors here go to LogHelper.SaveToFile with a fixed label that names LoadTable, not
            ' LogManager.
            LogHelper.SaveToFile(ex.Message, "Exception at bit1DoiTuong.LoadTable()")
            Fx.ThongBao(ex.Message)
        End Try
        ' The RowFilter reset sits outside the Try, so it also runs when a cached table was
        ' returned before an exception.
        If dt IsNot Nothing Then
            dt.DefaultView.RowFilter = ""
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Returns every row joined with the TEN_TINH of its ID_TINH, cached by the hash of the SQL
    ''' text, with no ORDER BY.
    ''' </summary>
    Public Function LoadTableRelation() As DataTable
        ' LEFT JOIN keeps rows whose ID_TINH has no match in bit1TinhThanhPho; their TEN_TINH is
        ' NULL.
        Dim strSQL As String = "SELECT dt.*,tinh.TEN_TINH FROM bit1DoiTuong dt LEFT JOIN bit1TinhThanhPho tinh ON dt.ID_TINH = tinh.ID_TINH"
        Dim dt As DataTable = Nothing
        Try

            Dim cacheKey As String = strSQL.GetHashCode()
            dt = DefaultCache.GetCache(cacheKey)
            If dt Is Nothing OrElse (dt IsNot Nothing And Db.CompareChanged(cacheKey, TableName) < 0) Then
                dt = Db.LoadTable(strSQL)

                If [App].LanguageMode <> eLanguage.Vietnamese AndAlso Not dt.Columns.Contains(LocalizedName) Then
                    Dim dc As New DataColumn(LocalizedName, GetType(String))
                    dt.Columns.Add(dc)
                    LocalizedData(dt, "ID_DT", String.Format("Name:{0}", LocalizedName), [App].LanguageMode)
                End If

                DefaultCache.SetCache(cacheKey, dt)
                DefaultCache.CommitChanged(cacheKey)
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exception at bit1DoiTuong.LoadTable()")
            Fx.ThongBao(ex.Message)
        End Try
        If dt IsNot Nothing Then
            dt.DefaultView.RowFilter = ""
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Returns only rows with NHAN_VIEN = 1, joined to bit1TinhThanhPho, with TEL also exposed as
    ''' DIEN_THOAI and the same caching and localization steps as LoadTable.
    ''' </summary>
    Public Function LoadTableISNV() As DataTable
        ' SELECT * over the join returns the columns of both tables, so ID_TINH is selected from
        ' each side.
        Dim strSQL As String = "SELECT *,TEL as DIEN_THOAI  FROM [bit1DoiTuong] dt " & _
                                " LEFT JOIN [bit1TinhThanhPho] t ON t.ID_TINH=dt.ID_TINH " & _
                                "WHERE NHAN_VIEN=1"
        Dim dt As DataTable = Nothing
        Try

            Dim cacheKey As String = strSQL.GetHashCode()
            dt = DefaultCache.GetCache(cacheKey)
            If dt Is Nothing OrElse (dt IsNot Nothing And Db.CompareChanged(cacheKey, TableName) < 0) Then

                dt = Db.LoadTable(strSQL)
                If [App].LanguageMode <> eLanguage.Vietnamese AndAlso Not dt.Columns.Contains(LocalizedName) Then
                    Dim dc As New DataColumn(LocalizedName, GetType(String))
                    dt.Columns.Add(dc)
                    LocalizedData(dt, "ID_DT", String.Format("Name:{0}", LocalizedName), [App].LanguageMode)
                End If
                DefaultCache.SetCache(cacheKey, dt)
                DefaultCache.CommitChanged(cacheKey)
            End If
            If dt IsNot Nothing Then
                dt.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exception at bit1DoiTuong.LoadTableISNV()")
            Fx.ThongBao(ex.Message)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns True when another row already uses MA_DT. The ID_DT argument excludes the row being
    ''' edited; pass 0 for a new row.
    ''' </summary>
    Function Exist2(ByVal MA_DT As String, ByVal ID_DT As Integer) As Boolean
        Dim strSQL As String = "SELECT Count(*) FROM [bit1DoiTuong] WHERE MA_DT = @MA_DT"
        Try
            ' Example: row 12 with code A01, checking Exist2("A01", 12) adds AND ID_DT <> 12,
            ' finds nothing else and returns False, while Exist2("A01", 0) counts row 12 and
            ' returns True.
            If ID_DT <> 0 Then
                strSQL &= " AND ID_DT <> @ID_DT"
            End If

            ' @ID_DT is always supplied even when the SQL does not contain it; the count result
            ' goes through CInt, and any count above 0 returns True.
            If CInt(Db.ExecuteScalar(strSQL, New CoreLib.DbParameter() {New CoreLib.DbParameter("@MA_DT", MA_DT), New CoreLib.DbParameter("@ID_DT", ID_DT)})) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            MsgBox([App].Message_Error & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Same rule as Exist2, applied to TEN_DT: a non-zero ID_DT excludes that row from the count.
    ''' </summary>
    Function ExistTEN(ByVal TEN_DT As String, ByVal ID_DT As Integer) As Boolean
        Dim strSQL As String = "SELECT Count(*) FROM [bit1DoiTuong] WHERE TEN_DT = @TEN_DT"
        Try
            If ID_DT <> 0 Then
                strSQL &= " AND ID_DT <> @ID_DT"
            End If

            If CInt(Db.ExecuteScalar(strSQL, New CoreLib.DbParameter() {New CoreLib.DbParameter("@TEN_DT", TEN_DT), New CoreLib.DbParameter("@ID_DT", ID_DT)})) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            MsgBox([App].Message_Error & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Same rule as Exist2, applied to MS_THUE. An empty tax field is compared like any other
    ''' value, so two rows with empty MS_THUE count as a match.
    ''' </summary>
    Function ExistMST(ByVal MS_THUE As String, ByVal ID_DT As Integer) As Boolean
        Dim strSQL As String = "SELECT Count(*) FROM [bit1DoiTuong] WHERE MS_THUE = @MS_THUE"
        Try
            If ID_DT <> 0 Then
                strSQL &= " AND ID_DT <> @ID_DT"
            End If

            If CInt(Db.ExecuteScalar(strSQL, New CoreLib.DbParameter() {New CoreLib.DbParameter("@MS_THUE", MS_THUE), New CoreLib.DbParameter("@ID_DT", ID_DT)})) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            MsgBox([App].Message_Error & ex.Message)
        End Try
        Return False
    End Function

    ' Kiểm tra xem đối tượng được chọn để xoá có đối tượng con trực thuộc nó hay không?
    Function ExistChild(Optional ByVal ID_DT As Int32 = 0) As Boolean
        ' Counts rows whose ID_DT_ME points at the given ID_DT, or at the object's own ID_DT when
        ' the argument is 0.
        Dim strSQL As String = "SELECT Count(*) FROM [bit1DoiTuong] WHERE ID_DT_ME = @ID_DT"
        Try
            ' IIf picks the key as in Load: ExistChild(0) on an object with ID_DT 15 checks
            ' children of 15.
            If CInt(Db.ExecuteScalar(strSQL, New CoreLib.DbParameter() {New CoreLib.DbParameter("@ID_DT", IIf(ID_DT <> 0, ID_DT, Me.ID_DT))})) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            MsgBox([App].Message_Error & ex.Message)
        End Try
        Return False
    End Function

    ' Cập nhật lại mã đối tượng cuối cùng
    Sub UpdateLastCode()
        ' MAX on a text column follows string ordering, not numeric: with codes KH9 and KH10,
        ' MAX(MA_DT) is KH9. Only the bit9AutoCodes row whose VarName is MA_DT is changed; if
        ' bit1DoiTuong is empty, MAX gives NULL.
        Dim strSQL As String = "Update bit9AutoCodes SET DefaultValue=(SELECT MAX(MA_DT) FROM bit1DoiTuong) WHERE VarName=N'MA_DT'"
        Try
            Db.Execute(strSQL)
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao([App].Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike ExportToDR, this writes seven columns without checking that they exist, so the row's
    ''' table must have ID_DT, MA_DT, TEN_DT, TEN_DT_TMP, ID_DT_ME, DIA_CHI and MS_THUE or the
    ''' assignment throws.
    ''' </summary>
    Public Sub ToDataRow(ByRef dr As DataRow)
        dr.Item("ID_DT") = Me.ID_DT
        dr.Item("MA_DT") = Me.MA_DT
        dr.Item("TEN_DT") = Me.TEN_DT
        dr.Item("TEN_DT_TMP") = Me.TEN_DT_TMP
        dr.Item("ID_DT_ME") = Me.ID_DT_ME
        dr.Item("DIA_CHI") = Me.DIA_CHI
        dr.Item("MS_THUE") = Me.MS_THUE
    End Sub

    ''' <summary>
    ''' Attaches a shared cell style named TELDARA_StyleNhomDoiTuong to the grid column _ColName,
    ''' with a lookup map built from bit1NhomDoiTuong. The method has no Try, so a failing query or
    ''' unknown column throws to the caller.
    ''' </summary>
    Public Function setStyleNhomDoiTuong(_DataGrid As C1.Win.C1FlexGrid.C1FlexGrid, _ColName As String, _DisplayFiled As String) As C1.Win.C1FlexGrid.CellStyle
        Dim styleNhomDoiTuong As C1.Win.C1FlexGrid.CellStyle
        ' Looking the style up by name first lets repeated calls reuse one style instead of adding
        ' a new one each time.
        styleNhomDoiTuong = _DataGrid.Styles("TELDARA_StyleNhomDoiTuong")
        If styleNhomDoiTuong Is Nothing Then
            styleNhomDoiTuong = _DataGrid.Styles.Add("TELDARA_StyleNhomDoiTuong")
        End If
        ' The map is built whenever the style's UserData is Nothing; this method itself does not
        ' assign UserData.
        If styleNhomDoiTuong.UserData Is Nothing Then
            Dim dt As DataTable = Db.LoadTable("SELECT ID_NHOM_DT,MA_NHOM_DT,TEN_NHOM_DT FROM bit1NhomDoiTuong ORDER BY MA_NHOM_DT")
            Dim displayColumns() As String = {"MA_NHOM_DT", "TEN_NHOM_DT"}
            Dim index As Integer
            ' Chooses which of the two display columns is shown: "MA_NHOM_DT" gives 0,
            ' "TEN_NHOM_DT" gives 1, and any other text, such as "ID_NHOM_DT", falls back to 0.
            index = Array.IndexOf(displayColumns, _DisplayFiled)

            If index < 0 Then
                index = 0
            End If
            ' _ColName is the key column inside dt, and the query returns only ID_NHOM_DT,
            ' MA_NHOM_DT and TEN_NHOM_DT, so it must name one of these, normally ID_NHOM_DT.
            styleNhomDoiTuong.DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(dt, _ColName, displayColumns, index)
        End If
        ' Cols(_ColName) also requires the grid to have a column of that name.
        _DataGrid.Cols(_ColName).Style = styleNhomDoiTuong
        Return styleNhomDoiTuong
    End Function

    ''' <summary>
    ''' Adds the ID_YTP column to bit1DoiTuong when INFORMATION_SCHEMA.COLUMNS shows it is absent,
    ''' then sets NULL values in it to 0, and shows App.Message_UpgradeComplete when no exception
    ''' occurs.
    ''' </summary>
    Sub ModiStruc()
        Try
            Dim sqlStatement As String = ""

            ' In SQL Server, a nullable column added with a DEFAULT leaves existing rows NULL
            ' unless WITH VALUES is used, which is why the UPDATE follows. GO separates the ALTER
            ' from the UPDATE, since a statement compiled in the same batch as the ALTER cannot
            ' refer to the new column.
            sqlStatement &= "IF NOT EXISTS ( SELECT  * FROM    INFORMATION_SCHEMA.COLUMNS WHERE " & _
                            "  TABLE_NAME = 'bit1DoiTuong'" & _
                            " AND COLUMN_NAME = 'ID_YTP' ) " & _
                            "  ALTER TABLE bit1DoiTuong ADD ID_YTP" & vbTab & "int " & _
                            " default 0 " & vbCrLf & _
                            " GO " & vbCrLf & _
                            "UPDATE bit1DoiTuong SET ID_YTP" & vbTab & "= 0" & _
                            " WHERE ID_YTP Is NULL"

            ' The batch text, the class name and 50 are passed to Db.ExecuteBatchCommands.
            Db.ExecuteBatchCommands(sqlStatement, Me.GetType.Name, 50)
            Fx.ThongBao([App].Message_UpgradeComplete)
        Catch ex As Exception
            LogManager.LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the localized column of sourceTable through a single mapping config named TableName
    ''' &amp; "_Localized" (bit1DoiTuong_Localized by default), keyed on "Id" and sourceColumn.
    ''' </summary>
    Public Sub LocalizedData(sourceTable As DataTable, sourceColumn As String, transformMappings As String, languageMode As Integer)
        ' The check reads App.LanguageMode, not the languageMode argument, so in Vietnamese mode
        ' nothing happens whatever value is passed.
        If [App].LanguageMode = eLanguage.Vietnamese Then
            Exit Sub
        End If
        ' transformMappings arrives from the loaders as "Name:" plus LocalizedName, for example
        ' "Name:TEN_DT_Localized".
        Dim transactionInfos As New List(Of MappingInfo)() From { _
                Db.CreateLocalizationConfig(String.Format("{0}_Localized", TableName), "Id", sourceColumn, transformMappings) _
            }
        ' sourceTable must already contain the target column; the loaders add it before calling
        ' this method.
        Db.MappingDataTable(sourceTable, transactionInfos, languageMode, False)
    End Sub

End Class
