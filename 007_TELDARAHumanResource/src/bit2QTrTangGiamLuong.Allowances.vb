Partial Public Class bit2QTrTangGiamLuong

#Region "Field"
#End Region

#Region "Propertie"
    ''' <summary>
    ''' Properties are plain pass-throughs with no validation. Negative amounts, rates outside any
    ''' range and fractional dependent counts are stored as given.
    ''' </summary>
    Public Property PC_THAM_NIEN As Decimal
        Get
            ' Reads the backing field directly, so the value is whatever was last assigned, with
            ' no rounding or recalculation.
            Return _PC_THAM_NIEN
        End Get
        Set(value As Decimal)
            ' Assigning overwrites the field at once. The setter raises no change notification, so
            ' any view showing the value must be refreshed by its caller.
            _PC_THAM_NIEN = value
        End Set
    End Property
    Public Property PC_DAC_THU As Decimal
        Get
            Return _PC_DAC_THU
        End Get
        Set(value As Decimal)
            _PC_DAC_THU = value
        End Set
    End Property
    Public Property PC_CTP As Decimal
        Get
            Return _PC_CTP
        End Get
        Set(value As Decimal)
            _PC_CTP = value
        End Set
    End Property
    Public Property PC_UU_DAI As Decimal
        Get
            Return _PC_UU_DAI
        End Get
        Set(value As Decimal)
            _PC_UU_DAI = value
        End Set
    End Property
    Public Property PC_CHUYEN_CAN As Decimal
        Get
            Return _PC_CHUYEN_CAN
        End Get
        Set(value As Decimal)
            _PC_CHUYEN_CAN = value
        End Set
    End Property
    Public Property PC_DIEU_CHINH As Decimal
        Get
            Return _PC_DIEU_CHINH
        End Get
        Set(value As Decimal)
            _PC_DIEU_CHINH = value
        End Set
    End Property
    Public Property PC_NGOAI_GIO As Decimal
        Get
            Return _PC_NGOAI_GIO
        End Get
        Set(value As Decimal)
            _PC_NGOAI_GIO = value
        End Set
    End Property
    ''' <summary>
    ''' PC_CA1, PC_CA2 and PC_CA3 each have their own field, so setting one shift amount leaves the
    ''' other two unchanged.
    ''' </summary>
    Public Property PC_CA1 As Decimal
        Get
            Return _PC_CA1
        End Get
        Set(value As Decimal)
            _PC_CA1 = value
        End Set
    End Property
    Public Property PC_CA2 As Decimal
        Get
            Return _PC_CA2
        End Get
        Set(value As Decimal)
            _PC_CA2 = value
        End Set
    End Property
    Public Property PC_CA3 As Decimal
        Get
            Return _PC_CA3
        End Get
        Set(value As Decimal)
            _PC_CA3 = value
        End Set
    End Property
    Public Property PC_KHAC As Decimal
        Get
            Return _PC_KHAC
        End Get
        Set(value As Decimal)
            _PC_KHAC = value
        End Set
    End Property
    ''' <summary>
    ''' PHU_CAP1 through PHU_CAP9 are nine independent slots with identical pass-through behaviour.
    ''' Only the field each one writes tells them apart.
    ''' </summary>
    Public Property PHU_CAP1 As Decimal
        Get
            Return _PHU_CAP1
        End Get
        Set(value As Decimal)
            _PHU_CAP1 = value
        End Set
    End Property
    Public Property PHU_CAP2 As Decimal
        Get
            Return _PHU_CAP2
        End Get
        Set(value As Decimal)
            _PHU_CAP2 = value
        End Set
    End Property
    Public Property PHU_CAP3 As Decimal
        Get
            Return _PHU_CAP3
        End Get
        Set(value As Decimal)
            _PHU_CAP3 = value
        End Set
    End Property
    Public Property PHU_CAP4 As Decimal
        Get
            Return _PHU_CAP4
        End Get
        Set(value As Decimal)
            _PHU_CAP4 = value
        End Set
    End Property
    Public Property PHU_CAP5 As Decimal
        Get
            Return _PHU_CAP5
        End Get
        Set(value As Decimal)
            _PHU_CAP5 = value
        End Set
    End Property
    Public Property PHU_CAP6 As Decimal
        Get
            Return _PHU_CAP6
        End Get
        Set(value As Decimal)
            _PHU_CAP6 = value
        End Set
    End Property
    Public Property PHU_CAP7 As Decimal
        Get
            Return _PHU_CAP7
        End Get
        Set(value As Decimal)
            _PHU_CAP7 = value
        End Set
    End Property
    Public Property PHU_CAP8 As Decimal
        Get
            Return _PHU_CAP8
        End Get
        Set(value As Decimal)
            _PHU_CAP8 = value
        End Set
    End Property
    Public Property PHU_CAP9 As Decimal
        Get
            Return _PHU_CAP9
        End Get
        Set(value As Decimal)
            _PHU_CAP9 = value
        End Set
    End Property
    Public Property TIEN_HO_TRO As Decimal
        Get
            Return _TIEN_HO_TRO
        End Get
        Set(value As Decimal)
            _TIEN_HO_TRO = value
        End Set
    End Property
    ''' <summary>
    ''' The flag and its rate in PTR_BHXH are kept in separate fields. Setting the flag to False
    ''' does not clear the rate, and a rate can be stored while the flag is False.
    ''' </summary>
    Public Property CO_BHXH As Boolean
        Get
            Return _CO_BHXH
        End Get
        Set(value As Boolean)
            _CO_BHXH = value
        End Set
    End Property
    Public Property PTR_BHXH As Decimal
        Get
            Return _PTR_BHXH
        End Get
        Set(value As Decimal)
            _PTR_BHXH = value
        End Set
    End Property
    ''' <summary>
    ''' Same pairing as CO_BHXH: this flag and PTR_BHYT are set independently of each other.
    ''' </summary>
    Public Property CO_BHYT As Boolean
        Get
            Return _CO_BHYT
        End Get
        Set(value As Boolean)
            _CO_BHYT = value
        End Set
    End Property
    Public Property PTR_BHYT As Decimal
        Get
            Return _PTR_BHYT
        End Get
        Set(value As Decimal)
            _PTR_BHYT = value
        End Set
    End Property
    ''' <summary>
    ''' Same pairing as CO_BHXH: this flag and PTR_BHTN are set independently of each other.
    ''' </summary>
    Public Property CO_BHTN As Boolean
        Get
            Return _CO_BHTN
        End Get
        Set(value As Boolean)
            _CO_BHTN = value
        End Set
    End Property
    Public Property PTR_BHTN As Decimal
        Get
            Return _PTR_BHTN
        End Get
        Set(value As Decimal)
            _PTR_BHTN = value
        End Set
    End Property
    ''' <summary>
    ''' Same pairing as CO_BHXH: this flag and PTR_KPCD are set independently of each other.
    ''' </summary>
    Public Property CO_KPCD As Boolean
        Get
            Return _CO_KPCD
        End Get
        Set(value As Boolean)
            _CO_KPCD = value
        End Set
    End Property
    Public Property PTR_KPCD As Decimal
        Get
            Return _PTR_KPCD
        End Get
        Set(value As Decimal)
            _PTR_KPCD = value
        End Set
    End Property
    ''' <summary>
    ''' Same pairing as CO_BHXH: this flag and PTR_THUE_TN are set independently of each other.
    ''' </summary>
    Public Property CO_THUE_TN As Boolean
        Get
            Return _CO_THUE_TN
        End Get
        Set(value As Boolean)
            _CO_THUE_TN = value
        End Set
    End Property
    Public Property PTR_THUE_TN As Decimal
        Get
            Return _PTR_THUE_TN
        End Get
        Set(value As Decimal)
            _PTR_THUE_TN = value
        End Set
    End Property
    Public Property THUETN_GIAM_TRU_BAN_THAN As Decimal
        Get
            Return _THUETN_GIAM_TRU_BAN_THAN
        End Get
        Set(value As Decimal)
            _THUETN_GIAM_TRU_BAN_THAN = value
        End Set
    End Property
    ''' <summary>
    ''' The dependent count is stored apart from the per-dependent deduction. No product of
    ''' THUETN_SO_NGUOI_PHU_THUOC and THUETN_GIAM_TRU_PHU_THUOC is computed or cached in these
    ''' members, so changing the count does not update any total.
    ''' </summary>
    Public Property THUETN_SO_NGUOI_PHU_THUOC As Decimal
        Get
            Return _THUETN_SO_NGUOI_PHU_THUOC
        End Get
        Set(value As Decimal)
            _THUETN_SO_NGUOI_PHU_THUOC = value
        End Set
    End Property
    Public Property THUETN_GIAM_TRU_PHU_THUOC As Decimal
        Get
            Return _THUETN_GIAM_TRU_PHU_THUOC
        End Get
        Set(value As Decimal)
            _THUETN_GIAM_TRU_PHU_THUOC = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the numeric properties, this one can hold Nothing as well as an empty string. The
    ''' setter passes either one through unchanged.
    ''' </summary>
    Public Property GHI_CHU As String
        Get
            Return _GHI_CHU
        End Get
        Set(value As String)
            _GHI_CHU = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' Loads one record by ID into this instance. A positive argument is used as the key. Zero, a
    ''' negative value or no argument falls back to the ID_QTTGL property, so calling Load() with no
    ''' argument reloads the current record.
    ''' </summary>
    Public Sub Load(Optional _ID_QTTGL As Integer = 0)
        ' This is the name of the database command that loads one record. It is paired with the
        ' single ID_QTTGL parameter built below.
        Dim TSQL As String = "bit2QTrTangGiamLuong_Load"
        Try
            ' For example, Load(5) sends 5 as ID_QTTGL, while Load(0) or Load(-3) on an instance
            ' whose ID_QTTGL is 12 sends 12.
            Dim lstParam As New List(Of CoreLib.DbParameter)
            ' IIf evaluates both branches and returns Object, so the parameter value is boxed.
            ' Both operands are plain Integer reads, so evaluating both has no side effects.
            lstParam.Add(New CoreLib.DbParameter("ID_QTTGL", IIf(_ID_QTTGL > 0, _ID_QTTGL, ID_QTTGL), False))
            ' The query runs before any field is touched. If it throws, neither ImportFromDR nor
            ' ResetValue runs, and the instance keeps its previous values.
            Dim dt As DataTable = CoreLib.Db.LoadTable(TSQL, lstParam, False)
            ' Only the first row is imported. Any further rows the procedure returns are ignored.
            If dt.Rows.Count > 0 Then
                Me.ImportFromDR(dt.Rows(0))
            Else
                ' If no row matches, ResetValue is called rather than leaving the old field values
                ' in place.
                Me.ResetValue()
            End If
        Catch ex As Exception
            ' Logging happens before the dialog, so the log entry is written without waiting for
            ' the user to close the message box.
            CoreLib.Ex.LogError(CoreLib.LogManager.GetCurrentClassName(), ex)
            ' The dialog is modal, and the exception is not rethrown afterwards. Callers therefore
            ' get no signal of failure. A failed call differs from a no-match call only in that
            ' the old values are kept instead of being reset.
            System.Windows.Forms.MessageBox.Show(CoreLib.Ex.ToString(ex))
        End Try
    End Sub
    ''' <summary>
    ''' Returns every record from the list procedure. On any error this returns Nothing, because dt
    ''' starts as Nothing and is only assigned on success, so callers must check for Nothing before
    ''' using Rows.
    ''' </summary>
    Function LoadTable() As DataTable
        ' This is the command name for the list query. It takes no key, so the overload without a
        ' parameter list is used below.
        Dim TSQL As String
        Dim dt As DataTable = Nothing
        TSQL = "bit2QTrTangGiamLuong_LoadTable"
        Try
            ' dt is assigned only if this call returns normally. An exception leaves dt as
            ' Nothing.
            dt = CoreLib.Db.LoadTable(TSQL, False)
        Catch ex As Exception
            CoreLib.Ex.LogError(CoreLib.LogManager.GetCurrentClassName(), ex)
            ' Like Load, this shows a modal dialog and does not rethrow. Execution then reaches
            ' the Return with dt still Nothing.
            System.Windows.Forms.MessageBox.Show(CoreLib.Ex.ToString(ex))
        End Try

        ' A successful call that finds no records returns a table with zero rows rather than
        ' Nothing, so callers must check for both.
        Return dt
    End Function
#End Region

End Class
