' Adds summary-balance support to the report and keeps the id, code and name of several filter
' entities in step. SetupSummaryBalance records the description, left, right and accumulated
' columns for the main section. CalculateAccumulatedValue writes a running balance into each row
' for up to three left/right column pairs. SetSummaryInDetail inserts opening, movement and
' closing rows at the top of the source table. Both methods work on ReportSourceSet, whether it is
' a DataTable or the table behind a DataView, and add the exception message to Errors instead of
' throwing. The var* properties fill any missing id, code or name from one database row the first
' time they are read.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Cryptography
Imports TELDARA.LogManager
Imports TELDARA.Extensions
Imports System.ComponentModel
Imports TELDARA.Report.Converter
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing

Partial Public Class ReportsClass
    Inherits ReportInfo

#Region "Fields"
#End Region
#Region "Methods"
    ''' <summary>
    ''' Computes running balances in place on the source table. It handles three independent
    ''' sections (suffix 0, none and 2), and each runs only when Accumulated is set, both its left
    ''' and right columns exist and an accumulated column name is given.
    ''' </summary>
    Private Sub CalculateAccumulatedValue()
        Try
            If ReportSourceSet Is Nothing Then Exit Sub
            Dim odt As DataTable = Nothing
            ' The types are compared exactly, so a class derived from DataTable or DataView falls
            ' to Exit Sub and nothing changes. For a DataView the whole underlying table is used,
            ' so rows its filter hides are still accumulated.
            If ((ReportSourceSet.GetType Is GetType(DataTable))) Then
                odt = CType(MyBase.ReportSourceSet, DataTable)
            ElseIf ((ReportSourceSet.GetType Is GetType(DataView))) Then
                odt = (CType(MyBase.ReportSourceSet, DataView)).Table
            Else
                Exit Sub
            End If
            'first section
            Dim LeftColIndex0 = odt.Columns.IndexOf(Me.LeftColumn0)
            Dim RightColIndex0 = odt.Columns.IndexOf(Me.RightColumn0)
            ' Section 0 never looks at LoaiPhatSinh and always adds left minus right to
            ' OpeningValue0.
            If Accumulated And LeftColIndex0 >= 0 And RightColIndex0 >= 0 And Not AccumulatedColumn0.IsEmpty Then
                Dim AccumulatedColIndex0 = odt.Columns.IndexOf(AccumulatedColumn0)
                If AccumulatedColIndex0 < 0 Then
                    ' A missing accumulated column is created as Decimal with default 0. Add
                    ' appends it, so its index is Count - 1.
                    Dim Column As New DataColumn(AccumulatedColumn0, GetType(Decimal)) With {.DefaultValue = 0}
                    odt.Columns.Add(Column)
                    AccumulatedColIndex0 = odt.Columns.Count - 1
                End If
                Dim Value As Decimal = OpeningValue0
                For i As Integer = 0 To odt.Rows.Count - 1
                    ' Each cell is read with 0D as the fallback. Example: OpeningValue0 = 100 and
                    ' rows with (left, right) of (50, 20) and (0, 40) give 130, then 90.
                    Value = Value + (Db.GetValue(odt.Rows(i)(LeftColIndex0), 0D) - Db.GetValue(odt.Rows(i)(RightColIndex0), 0D))
                    odt.Rows(i)(AccumulatedColIndex0) = Value
                Next
            End If
            ' The main section starts from OpeningValue and uses AccumulatedColumn, the values
            ' SetupSummaryBalance configures.
            Dim LeftColIndex = odt.Columns.IndexOf(Me.LeftColumn)
            Dim RightColIndex = odt.Columns.IndexOf(Me.RightColumn)
            If Accumulated And LeftColIndex >= 0 And RightColIndex >= 0 And Not AccumulatedColumn.IsEmpty Then
                Dim AccumulatedColIndex = odt.Columns.IndexOf(AccumulatedColumn)
                If AccumulatedColIndex < 0 Then
                    Dim Column As New DataColumn(AccumulatedColumn, GetType(Decimal)) With {.DefaultValue = 0}
                    odt.Columns.Add(Column)
                    AccumulatedColIndex = odt.Columns.Count - 1
                End If
                Dim Value As Decimal = OpeningValue
                ' When LoaiPhatSinh is negative, the opening is negated and right minus left is
                ' added. With the same numbers as above, this gives -100 + (20 - 50) = -130, then
                ' -130 + 40 = -90. That is the positive-branch balance with its sign flipped.
                If LoaiPhatSinh < 0 Then
                    Value = Value * -1
                    For i As Integer = 0 To odt.Rows.Count - 1
                        Value = Value + (Db.GetValue(odt.Rows(i)(RightColIndex), 0D) - Db.GetValue(odt.Rows(i)(LeftColIndex), 0D))
                        odt.Rows(i)(AccumulatedColIndex) = Value
                    Next
                Else
                    For i As Integer = 0 To odt.Rows.Count - 1
                        Value = Value + (Db.GetValue(odt.Rows(i)(LeftColIndex), 0D) - Db.GetValue(odt.Rows(i)(RightColIndex), 0D))
                        odt.Rows(i)(AccumulatedColIndex) = Value
                    Next
                End If
            End If
            'second section
            Dim LeftColIndex2 = odt.Columns.IndexOf(Me.LeftColumn2)
            Dim RightColIndex2 = odt.Columns.IndexOf(Me.RightColumn2)
            ' Same rule as the main section, using OpeningValue2 and the sign of LoaiPhatSinh. The
            ' emptiness test here is String.IsNullOrEmpty.
            If Accumulated And LeftColIndex2 >= 0 And RightColIndex2 >= 0 And (Not String.IsNullOrEmpty(AccumulatedColumn2)) Then
                Dim AccumulatedColIndex2 = odt.Columns.IndexOf(AccumulatedColumn2)
                If AccumulatedColIndex2 < 0 Then
                    Dim Column2 As New DataColumn(AccumulatedColumn2, GetType(Decimal)) With {.DefaultValue = 0}
                    odt.Columns.Add(Column2)
                    AccumulatedColIndex2 = odt.Columns.Count - 1
                End If
                Dim Value2 As Decimal = OpeningValue2
                If LoaiPhatSinh < 0 Then
                    Value2 = Value2 * -1
                    For i As Integer = 0 To odt.Rows.Count - 1
                        Value2 = Value2 + (Db.GetValue(odt.Rows(i)(RightColIndex2), 0D) - Db.GetValue(odt.Rows(i)(LeftColIndex2), 0D))
                        odt.Rows(i)(AccumulatedColIndex2) = Value2
                    Next
                Else
                    For i As Integer = 0 To odt.Rows.Count - 1
                        Value2 = Value2 + (Db.GetValue(odt.Rows(i)(LeftColIndex2), 0D) - Db.GetValue(odt.Rows(i)(RightColIndex2), 0D))
                        odt.Rows(i)(AccumulatedColIndex2) = Value2
                    Next
                End If
            End If
        Catch ex As Exception
            ' Columns already added and balances already written stay in the table when a later
            ' step throws.
            Errors.Add(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Puts three summary rows ahead of the data rows: opening balance, period totals and closing
    ''' balance. Each starts as a copy of a template row, so unit, account, material and date
    ''' columns carry the report's filter values.
    ''' </summary>
    Private Sub SetSummaryInDetail()
        ' Exits when ShowSummaryInDetail is False or LeftColumn is empty. A column missing from
        ' the table is skipped cell by cell through the index checks below.
        If Me.ShowSummaryInDetail = False Or (String.IsNullOrEmpty(LeftColumn) And String.IsNullOrEmpty(Me.LeftColumn)) Then Exit Sub
        Dim dt As DataTable = Nothing
        Try
            If ((ReportSourceSet.GetType Is GetType(DataTable))) Then
                dt = CType(MyBase.ReportSourceSet, DataTable)
            ElseIf ((ReportSourceSet.GetType Is GetType(DataView))) Then
                dt = (CType(MyBase.ReportSourceSet, DataView)).Table
            Else
                Exit Sub
            End If
            ' IndexOf returns -1 for a missing or empty name, and every later assignment is
            ' guarded on these indexes.
            Dim LeftColIndex0 = dt.Columns.IndexOf(Me.LeftColumn0)
            Dim RightColIndex0 = dt.Columns.IndexOf(Me.RightColumn0)
            Dim LeftColIndex = dt.Columns.IndexOf(Me.LeftColumn)
            Dim RightColIndex = dt.Columns.IndexOf(Me.RightColumn)
            Dim LeftColIndex2 = dt.Columns.IndexOf(Me.LeftColumn2)
            Dim RightColIndex2 = dt.Columns.IndexOf(Me.RightColumn2)
            'Add user data column to data
            If dt.Columns.IndexOf(UserDataColumn) < 0 Then
                Dim col As New DataColumn(UserDataColumn, GetType(Integer)) With {.DefaultValue = 0}
                dt.Columns.Add(col)
                m_HasUserDataColumn = True
            End If
            ' The template row is never added to the table; its ItemArray is only copied into the
            ' three real rows.
            Dim sampleRow = dt.NewRow
            sampleRow(UserDataColumn) = 1
            If dt.Columns.IndexOf("ID_DV") >= 0 Then sampleRow("ID_DV") = varIdDonVi
            If dt.Columns.IndexOf("MA_DV") >= 0 Then sampleRow("MA_DV") = varMaDonVi
            If dt.Columns.IndexOf("TEN_DV") >= 0 Then sampleRow("TEN_DV") = varTenDonVi
            If dt.Columns.IndexOf("ID_TK") >= 0 Then sampleRow("ID_TK") = varID_TK
            If dt.Columns.IndexOf("MA_TK") >= 0 Then sampleRow("MA_TK") = varMA_TK
            If dt.Columns.IndexOf("ID_PS") >= 0 Then sampleRow("ID_PS") = 0
            ' The summary rows are dated one day before varTU_NGAY, so they fall before the
            ' period's start date.
            If dt.Columns.IndexOf("NGAY_CT") >= 0 Then sampleRow("NGAY_CT") = varTU_NGAY.AddDays(-1)
            If dt.Columns.IndexOf("ID_NL") >= 0 Then sampleRow("ID_NL") = varID_NL
            If dt.Columns.IndexOf("MA_NL") >= 0 Then sampleRow("MA_NL") = varMA_NL
            'Opening
            Dim row1 = dt.NewRow
            row1.ItemArray = sampleRow.ItemArray
            ' Looks up key "DauKy" with the given default text, and the row takes
            ' OpeningValueDescription. The movement and closing rows follow the same pattern with
            ' their own keys.
            LocaleHelper.TryGetLocalized("DauKy", "Đầu kỳ", Me.OpeningValueDescription)
            row1(Me.SummaryDescriptionColumn) = OpeningValueDescription
            ' When TransactionType has flag 32, signed openings go to the left columns of all
            ' three sections. Otherwise section 0 is left blank, and a negative opening moves to
            ' the right column as its absolute value. For example, OpeningValue = -250 puts 250 in
            ' RightColumn and leaves LeftColumn at its default.
            If TransactionType.HasFlag(32) Then
                If LeftColIndex0 >= 0 Then row1(LeftColumn0) = OpeningValue0
                If LeftColIndex >= 0 Then row1(LeftColumn) = OpeningValue
                If LeftColIndex2 >= 0 Then row1(LeftColumn2) = OpeningValue2
            Else
                If OpeningValue < 0 Then
                    If RightColIndex >= 0 Then row1(RightColumn) = Math.Abs(OpeningValue)
                Else
                    If LeftColIndex >= 0 Then row1(LeftColumn) = OpeningValue
                End If
                If Me.OpeningValue2 < 0 Then
                    If RightColIndex2 >= 0 Then row1(RightColumn2) = Math.Abs(OpeningValue2)
                Else
                    If LeftColIndex2 >= 0 Then row1(LeftColumn2) = OpeningValue2
                End If
            End If
            ' Inserting at 0, 1 and 2 in turn leaves the order opening, totals, closing.
            ' mSummaryBalanceRows grows by one per inserted row, so it rises by three on a full
            ' run and by fewer if an exception stops the method part way.
            dt.Rows.InsertAt(row1, 0)
            mSummaryBalanceRows += 1
            'Left column total
            Dim row2 = dt.NewRow
            row2.ItemArray = sampleRow.ItemArray
            LocaleHelper.TryGetLocalized("PhatSinh", "Phát sinh", Me.LeftColumnDescription)
            row2(Me.SummaryDescriptionColumn) = LeftColumnDescription
            ' The totals row fills both left and right columns of every section present in the
            ' table from the *SummaryValue properties, with no sign handling.
            If LeftColIndex0 >= 0 Then row2(LeftColumn0) = Me.LeftColumn0SummaryValue
            If RightColIndex0 >= 0 Then row2(RightColumn0) = Me.RightColumn0SummaryValue
            If LeftColIndex >= 0 Then row2(LeftColumn) = Me.LeftColumnSummaryValue
            If RightColIndex >= 0 Then row2(RightColumn) = Me.RightColumnSummaryValue
            If LeftColIndex2 >= 0 Then row2(LeftColumn2) = Me.LeftColumn2SummaryValue
            If RightColIndex2 >= 0 Then row2(RightColumn2) = Me.RightColumn2SummaryValue
            dt.Rows.InsertAt(row2, 1)
            mSummaryBalanceRows += 1
            'Closing
            Dim row3 = dt.NewRow
            row3.ItemArray = sampleRow.ItemArray
            LocaleHelper.TryGetLocalized("CuoiKy", "Cuối kỳ", Me.ClosingValueDescription)
            row3(Me.SummaryDescriptionColumn) = ClosingValueDescription
            ' The closing row uses the same flag-32 and sign rules as the opening row, applied to
            ' the Closing values.
            If TransactionType.HasFlag(32) Then
                If LeftColIndex0 >= 0 Then row3(LeftColumn0) = ClosingValue0
                If LeftColIndex >= 0 Then row3(LeftColumn) = ClosingValue
                If LeftColIndex2 >= 0 Then row3(LeftColumn2) = ClosingValue2
            Else
                If ClosingValue < 0 Then
                    If RightColIndex >= 0 Then row3(RightColumn) = Math.Abs(ClosingValue)
                Else
                    If LeftColIndex >= 0 Then row3(LeftColumn) = ClosingValue
                End If
                If ClosingValue2 < 0 Then
                    If RightColIndex2 >= 0 Then row3(RightColumn2) = Math.Abs(ClosingValue2)
                Else
                    If LeftColIndex2 >= 0 Then row3(LeftColumn2) = ClosingValue2
                End If
            End If
            dt.Rows.InsertAt(row3, 2)
            mSummaryBalanceRows += 1
        Catch ex As Exception
            Errors.Add(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Configures only the main section's columns. It always sets HasOpeningValue to True; the
    ''' section 0 and section 2 column names are not touched here.
    ''' </summary>
    Public Sub SetupSummaryBalance(ByVal _SummaryBalanceDescriptionColumn As String, ByVal _LeftColumn As String, ByVal _RightColumn As String, _Accumulated As Boolean, ByVal _AccumulatedColumn As String, ByVal _ShowValue2 As Boolean, ByVal _ShowInDetail As Boolean)
        Me.SummaryDescriptionColumn = _SummaryBalanceDescriptionColumn
        Me.LeftColumn = _LeftColumn
        Me.RightColumn = _RightColumn
        Me.AccumulatedColumn = _AccumulatedColumn
        Me.ShowValue2 = _ShowValue2
        Me.HasOpeningValue = True
        Me.Accumulated = _Accumulated
        Me.ShowSummaryInDetail = _ShowInDetail
    End Sub
#End Region

#Region "VarCodes"
    ''' <summary>
    ''' The getter fills the id lazily: when AccountId is 0 and a code is present, it reads one
    ''' bit1TaiKhoan row by MA_TK and caches its id and name.
    ''' </summary>
    Public Property varID_TK() As Integer
        Get
            If (AccountId = 0) AndAlso AccountCode.Trim <> "" Then
                Dim row = Db.GetRowInfo("bit1TaiKhoan", "MA_TK", AccountCode, "ID_TK,MA_TK,TEN_TK", Nothing)
                If row IsNot Nothing Then
                    AccountId = DataHelper.GetValue(row("ID_TK"), 0)
                    AccountName = row("TEN_TK").ToString
                End If
            End If
            Return AccountId
        End Get
        Set(ByVal value As Integer)
            ' Assigning a different id clears the code and resets m_LoaiPhatSinh to 0, so both are
            ' looked up again from the new id on the next read.
            If (Not AccountId = value) Then
                AccountCode = ""
                m_LoaiPhatSinh = 0
            End If
            AccountId = value
        End Set
    End Property
    Public Property varMA_TK() As String
        Get
            ' The code is looked up by id only when it is empty and an id is known.
            If (AccountCode = "") AndAlso AccountId <> 0 Then
                Dim row = Db.GetRowInfo("bit1TaiKhoan", "ID_TK", AccountId, "ID_TK,MA_TK,TEN_TK", Nothing)
                If row IsNot Nothing Then
                    AccountCode = row("MA_TK").ToString
                    AccountName = row("TEN_TK").ToString
                End If
            End If
            Return AccountCode
        End Get
        Set(ByVal value As String)
            If (Not AccountCode = value) Then
                AccountId = 0
            End If
            AccountCode = value
            ' Every assignment recomputes m_LoaiPhatSinh from the new code, even when the code is
            ' unchanged.
            m_LoaiPhatSinh = m_TaiKhoan.GetLoaiPhatSinh(AccountCode)
        End Set
    End Property
    ''' <summary>
    ''' Zero marks the value as not yet computed, so a code for which GetLoaiPhatSinh returns 0 is
    ''' looked up again on every read. Reading varMA_TK here can itself trigger a database lookup by
    ''' id. The sign of this value chooses the balance direction in CalculateAccumulatedValue.
    ''' </summary>
    Public ReadOnly Property LoaiPhatSinh() As Integer
        Get
            If m_LoaiPhatSinh = 0 Then
                m_LoaiPhatSinh = m_TaiKhoan.GetLoaiPhatSinh(varMA_TK)
            End If
            Return m_LoaiPhatSinh
        End Get
    End Property
    Public Property varTEN_TK() As String
        Get
            ' The name lookup prefers the id and falls back to the code. A found row overwrites
            ' all three cached values. When neither id nor code is set, the empty name is returned
            ' and the query is retried on the next read.
            If (AccountName = "") Then
                Dim row As DataRow = Nothing
                If AccountId <> 0 Then
                    row = Db.GetRowInfo("bit1TaiKhoan", "ID_TK", AccountId, "ID_TK,MA_TK,TEN_TK", Nothing)
                ElseIf (AccountCode.Trim <> "") Then
                    row = Db.GetRowInfo("bit1TaiKhoan", "MA_TK", AccountCode, "ID_TK,MA_TK,TEN_TK", Nothing)
                End If
                If row IsNot Nothing Then
                    AccountId = DataHelper.GetValue(row("ID_TK"), 0)
                    AccountCode = row("MA_TK").ToString
                    AccountName = row("TEN_TK").ToString
                End If
            End If
            Return AccountName
        End Get
        Set(ByVal value As String)
            AccountName = value
        End Set
    End Property

    ''' <summary>
    ''' This property and varMA_DT/varTEN_DT follow the account pattern on bit1DoiTuong: changing
    ''' the id clears the code, and changing the code zeroes the id, but the cached name is left as
    ''' it was.
    ''' </summary>
    Public Property varID_DT() As Integer
        Get
            If (ObjectId = 0) AndAlso ObjectCode.Trim <> "" Then
                Dim row = Db.GetRowInfo("bit1DoiTuong", "MA_DT", ObjectCode, "ID_DT,MA_DT,TEN_DT", Nothing)
                If row IsNot Nothing Then
                    ObjectId = DataHelper.GetValue(row("ID_DT"), 0)
                    ObjectName = row("TEN_DT").ToString
                End If
            End If
            Return ObjectId
        End Get
        Set(ByVal value As Integer)
            If (Not ObjectId = value) Then
                ObjectCode = ""
            End If
            ObjectId = value
        End Set
    End Property
    Public Property varMA_DT() As String
        Get
            If ObjectCode = "" AndAlso ObjectId <> 0 Then
                Dim row = Db.GetRowInfo("bit1DoiTuong", "ID_DT", ObjectId, "ID_DT,MA_DT,TEN_DT", Nothing)
                If row IsNot Nothing Then
                    ObjectCode = row("MA_DT").ToString
                    ObjectName = row("TEN_DT").ToString
                End If
            End If
            Return ObjectCode
        End Get
        Set(ByVal value As String)
            If (Not ObjectCode = value) Then
                ObjectId = 0
            End If
            ObjectCode = value
        End Set
    End Property
    Public Property varTEN_DT() As String
        Get
            If (ObjectName = "") Then
                Dim row As DataRow = Nothing
                If ObjectId <> 0 Then
                    row = Db.GetRowInfo("bit1DoiTuong", "ID_DT", ObjectId, "ID_DT,MA_DT,TEN_DT", Nothing)
                ElseIf (ObjectCode.Trim <> "") Then
                    row = Db.GetRowInfo("bit1DoiTuong", "MA_DT", ObjectCode, "ID_DT,MA_DT,TEN_DT", Nothing)
                End If
                If row IsNot Nothing Then
                    ObjectId = DataHelper.GetValue(row("ID_DT"), 0)
                    ObjectCode = row("MA_DT").ToString
                    ObjectName = row("TEN_DT").ToString
                End If
            End If
            Return ObjectName
        End Get
        Set(ByVal value As String)
            ObjectName = value
        End Set
    End Property
    Public Property varID_HDONG() As Integer
    Public Property varID_KHO() As Integer
        Get
            ' The warehouse properties apply the same lazy id/code/name lookups to bit1Kho.
            If (WarehouseId = 0) AndAlso Me.WarehouseCode.Trim <> "" Then
                Dim row = Db.GetRowInfo("bit1Kho", "MA_KHO", WarehouseCode, "ID_KHO,MA_KHO,TEN_KHO", Nothing)
                If row IsNot Nothing Then
                    WarehouseId = DataHelper.GetValue(row("ID_KHO"), 0)
                    WarehouseName = row("TEN_KHO").ToString
                End If
            End If
            Return WarehouseId
        End Get
        Set(ByVal value As Integer)
            If (Not WarehouseId = value) Then
                WarehouseCode = ""
            End If
            WarehouseId = value
        End Set
    End Property
    Public Property varMA_KHO() As String
        Get
            If WarehouseCode = "" AndAlso WarehouseId <> 0 Then
                Dim row = Db.GetRowInfo("bit1Kho", "ID_KHO", WarehouseId, "ID_KHO,MA_KHO,TEN_KHO", Nothing)
                If row IsNot Nothing Then
                    WarehouseCode = row("MA_KHO").ToString
                    WarehouseName = row("TEN_KHO").ToString
                End If
            End If
            Return WarehouseCode
        End Get
        Set(ByVal value As String)
            If (Not WarehouseCode = value) Then
                WarehouseId = 0
            End If
            WarehouseCode = value
        End Set
    End Property
    Public Property varTEN_KHO() As String
        Get
            If (WarehouseName = "") Then
                Dim row As DataRow = Nothing
                If WarehouseId <> 0 Then
                    row = Db.GetRowInfo("bit1Kho", "ID_KHO", WarehouseId, "ID_KHO,MA_KHO,TEN_KHO", Nothing)
                ElseIf (WarehouseCode.Trim <> "") Then
                    row = Db.GetRowInfo("bit1Kho", "MA_KHO", WarehouseCode, "ID_KHO,MA_KHO,TEN_KHO", Nothing)
                End If
                If row IsNot Nothing Then
                    WarehouseId = DataHelper.GetValue(row("ID_KHO"), 0)
                    WarehouseCode = row("MA_KHO").ToString
                    WarehouseName = row("TEN_KHO").ToString
                End If
            End If
            Return WarehouseName
        End Get
        Set(ByVal value As String)
            WarehouseName = value
        End Set
    End Property
    Public Property varID_LO() As Integer
    Public Property varSO_LO() As String
    Public Property varSO_SERI() As String
    Public Property varID_NL() As Integer
        Get
            ' The material properties apply the same lazy id/code/name lookups to bit1NguonLuc.
            If (MaterialId = 0) AndAlso MaterialCode.Trim <> "" Then
                Dim row = Db.GetRowInfo("bit1NguonLuc", "MA_NL", MaterialCode, "ID_NL,MA_NL,TEN_NL", Nothing)
                If row IsNot Nothing Then
                    MaterialId = DataHelper.GetValue(row("ID_NL"), 0)
                    MaterialName = row("TEN_NL").ToString
                End If
            End If
            Return MaterialId
        End Get
        Set(ByVal value As Integer)
            If (Not MaterialId = value) Then
                MaterialCode = ""
            End If
            MaterialId = value
        End Set
    End Property
    Public Property varMA_NL() As String
        Get
            If MaterialCode = "" AndAlso MaterialId <> 0 Then
                Dim row = Db.GetRowInfo("bit1NguonLuc", "ID_NL", MaterialId, "ID_NL,MA_NL,TEN_NL", Nothing)
                If row IsNot Nothing Then
                    MaterialCode = row("MA_NL").ToString
                    MaterialName = row("TEN_NL").ToString
                End If
            End If
            Return Me.MaterialCode
        End Get
        Set(ByVal value As String)
            If (Not MaterialCode = value) Then
                MaterialId = 0
            End If
            MaterialCode = value
        End Set
    End Property
    Public Property varTEN_NL() As String
        Get
            If (MaterialName = "") Then
                Dim row As DataRow = Nothing
                If MaterialId <> 0 Then
                    row = Db.GetRowInfo("bit1NguonLuc", "ID_NL", MaterialId, "ID_NL,MA_NL,TEN_NL", Nothing)
                ElseIf (MaterialCode.Trim <> "") Then
                    row = Db.GetRowInfo("bit1NguonLuc", "MA_NL", MaterialCode, "ID_NL,MA_NL,TEN_NL", Nothing)
                End If
                If row IsNot Nothing Then
                    MaterialId = DataHelper.GetValue(row("ID_NL"), 0)
                    MaterialCode = row("MA_NL").ToString
                    MaterialName = row("TEN_NL").ToString
                End If
            End If
            Return MaterialName
        End Get
        Set(ByVal value As String)
            MaterialName = value
        End Set
    End Property
    Public Property varID_SP() As Integer
        Get
            If ProductId = 0 AndAlso Me.ProductCode.Trim <> "" Then
                ' Products are resolved from the same bit1NguonLuc table and ID_NL/MA_NL/TEN_NL
                ' columns as materials. They are cached separately in the Product fields, so a
                ' product and a material can hold different selections.
                Dim row = Db.GetRowInfo("bit1NguonLuc", "MA_NL", ProductCode, "ID_NL,MA_NL,TEN_NL", Nothing)
                If row IsNot Nothing Then
                    ProductId = DataHelper.GetValue(row("ID_NL"), 0)
                    ProductName = row("TEN_NL").ToString
                End If
            End If
            Return ProductId
        End Get
        Set(ByVal value As Integer)
            If (Not ProductId = value) Then
                ProductCode = ""
            End If
            ProductId = value
        End Set
    End Property
    Public Property varMA_SP() As String
        Get
            If (ProductCode = "") AndAlso Me.ProductId <> 0 Then
                Dim row = Db.GetRowInfo("bit1NguonLuc", "ID_NL", ProductId, "ID_NL,MA_NL,TEN_NL", Nothing)
                If row IsNot Nothing Then
                    ProductCode = row("MA_NL").ToString
                    ProductName = row("TEN_NL").ToString
                End If
            End If
            Return ProductCode
        End Get
        Set(ByVal value As String)
            If Not (ProductCode = value) Then
                ProductId = 0
            End If
            ProductCode = value
        End Set
    End Property
    Public Property varTEN_SP() As String
        Get
            If (ProductName = "") Then
                Dim row As DataRow = Nothing
                If ProductId <> 0 Then
                    row = Db.GetRowInfo("bit1NguonLuc", "ID_NL", ProductId, "ID_NL,MA_NL,TEN_NL", Nothing)
                ElseIf (ProductCode.Trim <> "") Then
                    row = Db.GetRowInfo("bit1NguonLuc", "MA_NL", ProductCode, "ID_NL,MA_NL,TEN_NL", Nothing)
                End If
                If row IsNot Nothing Then
                    ProductId = DataHelper.GetValue(row("ID_NL"), 0)
                    ProductCode = row("MA_NL").ToString
                    ProductName = row("TEN_NL").ToString
                End If
            End If
            Return ProductName
        End Get
        Set(ByVal value As String)
            ProductName = value
        End Set
    End Property
    Public Property varID_KM() As Integer
        Get
            ' This follows the same lazy pattern on bit1KhoanMuc, filling PromotionId and
            ' PromotionName from a non-blank code when the id is 0. Changing the id clears the
            ' code.
            If (PromotionId = 0 AndAlso PromotionCode.Trim <> "") Then
                Dim row = Db.GetRowInfo("bit1KhoanMuc", "MA_KM", PromotionCode, "ID_KM,MA_KM,TEN_KM", Nothing)
                If row IsNot Nothing Then
                    PromotionId = DataHelper.GetValue(row("ID_KM"), 0)
                    PromotionName = row("TEN_KM").ToString
                End If
            End If
            Return PromotionId
        End Get
        Set(ByVal value As Integer)
            If (PromotionId <> value) Then
                PromotionCode = ""
            End If
            PromotionId = value
        End Set
    End Property
    Private _ShowValue2 As Boolean
#End Region
End Class
