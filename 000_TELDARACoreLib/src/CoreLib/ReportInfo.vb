Imports System.Text.RegularExpressions

Namespace CoreLib

    ''' <summary>Whether a report source is a stored procedure or SQL text.</summary>
    Public Enum eDataSourceType As Integer
        Text = 0
        StoredProcedure = 1
    End Enum

    ''' <summary>
    ''' What a report is: its names and definition file, its source (SQL text or a procedure and
    ''' its parameters) and sub-source, the columns it shows and totals, and the opening, running
    ''' and closing balances of ledger reports. 003's ReportsClass inherits it and fills it.
    ''' </summary>
    Public Class ReportInfo

        Private Shared ReadOnly ProcName As New Regex("^\s*(\[?dbo\]?\.)?\[?[A-Za-z_][A-Za-z0-9_]*\]?\s*$")

        Public Property Name As String = ""
        Public Overridable Property Title As String = ""
        Public Property Description As String = ""
        Public Property DisplayName As String = ""
        Public Property Subject As String = ""
        Public Property Author As String = ""
        Public Property Creator As String = ""
        Public Property DefinitionFile As String = ""
        Public Property ReportUI As String = ""
        Public Property Loaded As Boolean
        Public Property UsingLocalSetting As Boolean
        Public Property Errors As New List(Of String)

        Public Property ReportSource As String = ""
        Public Property ReportSourceParameters As String = ""
        Public Property ReportSourceSort As String = ""
        Public Property ReportSourceSub As String = ""
        Public Property ReportSourceSubSort As String = ""
        Public Overridable Property ReportSourceParameterList As New List(Of DbParameter)
        Public Property ReportSourceSubParameterList As New List(Of DbParameter)
        Public Overridable Property ReportSourceSet As Object
        Public Overridable Property ReportSourceSetSub As Object

        ''' <summary>StoredProcedure when the source is a bare procedure name ("dbo.spSoChiTietTaiKhoan"), else Text.</summary>
        Public ReadOnly Property ReportSourceType As eDataSourceType
            Get
                Return TypeOf_(ReportSource)
            End Get
        End Property

        Public ReadOnly Property ReportSourceSubType As eDataSourceType
            Get
                Return TypeOf_(ReportSourceSub)
            End Get
        End Property

        Private Shared Function TypeOf_(ByVal source As String) As eDataSourceType
            Return If(Not String.IsNullOrEmpty(source) AndAlso ProcName.IsMatch(source), eDataSourceType.StoredProcedure, eDataSourceType.Text)
        End Function

        Public Overridable Property ColumnInfo As List(Of DataField)
        Public Overridable Property SignatureList As List(Of DataField)

        ''' <summary>
        ''' Both lists start empty in their own fields: an initializer would run an overriding
        ''' setter (ReportsClass's), whose default list from the "Common" settings would then never load.
        ''' </summary>
        Public Sub New()
            _ColumnInfo = New List(Of DataField)
            _SignatureList = New List(Of DataField)
        End Sub
        Public Property SignatureDate As String = ""
        Public Property GroupOnColumns As String = ""
        Public Property TotalOnColumns As String = ""
        Public Property SummaryDescriptionColumn As String = ""
        Public Property GrandTotalDescription As String = ""
        ''' <summary>Flags of the transactions the report covers (32: stock).</summary>
        Public Property TransactionType As Integer

        Public Property Accumulated As Boolean
        Public Property HasOpeningValue As Boolean
        Public Property HasGrandTotal As Boolean
        Public Property ShowSummaryInDetail As Boolean
        Public Property AccumulatedColumn As String = ""
        Public Property AccumulatedColumn0 As String = ""
        Public Property AccumulatedColumn2 As String = ""

        Public Property LeftColumn As String = ""
        Public Property LeftColumn0 As String = ""
        Public Property LeftColumn2 As String = ""
        Public Property RightColumn As String = ""
        Public Property RightColumn0 As String = ""
        Public Property RightColumn2 As String = ""
        Public Property LeftColumnDescription As String = ""
        Public Property LeftColumn0Description As String = ""
        Public Property LeftColumn2Description As String = ""
        Public Property RightColumnDescription As String = ""
        Public Property RightColumn0Description As String = ""
        Public Property RightColumn2Description As String = ""
        Public Property LeftColumnSummaryValue As Decimal
        Public Property LeftColumn0SummaryValue As Decimal
        Public Property LeftColumn2SummaryValue As Decimal
        Public Property RightColumnSummaryValue As Decimal
        Public Property RightColumn0SummaryValue As Decimal
        Public Property RightColumn2SummaryValue As Decimal

        Public Property OpeningValue As Decimal
        Public Property OpeningValue0 As Decimal
        Public Property OpeningValue2 As Decimal
        Public Property ClosingValue As Decimal
        Public Property ClosingValue0 As Decimal
        Public Property ClosingValue2 As Decimal
        Public Property OpeningValueDescription As String = ""
        Public Property OpeningValue0Description As String = ""
        Public Property OpeningValue2Description As String = ""
        Public Property ClosingValueDescription As String = ""
        Public Property ClosingValue0Description As String = ""
        Public Property ClosingValue2Description As String = ""
        Public Property ValueDescription As String = ""
        Public Property Value0Description As String = ""
        Public Property Value2Description As String = ""

        ' The program's fonts and formats, read unqualified by the report classes.
        Protected Shared ReadOnly Property FontNormal As Font
            Get
                Return App.FontNormal
            End Get
        End Property
        Protected Shared ReadOnly Property FontHeading1 As Font
            Get
                Return App.FontHeading1
            End Get
        End Property
        Protected Shared ReadOnly Property FontHeading4 As Font
            Get
                Return App.FontHeading4
            End Get
        End Property
        Protected Shared ReadOnly Property NumericFormat As String
            Get
                Return App.NumericFormat
            End Get
        End Property
        Protected Shared ReadOnly Property CultureInfo As Globalization.CultureInfo
            Get
                Return App.CultureInfo
            End Get
        End Property

        ''' <summary>
        ''' Copies into this report the readable properties of source that TBase declares (and
        ''' this object can write); with skipEmpty, empty source values leave this object's values.
        ''' </summary>
        Public Sub CopyInfo(Of T As ReportInfo, TBase)(ByVal source As TBase, Optional ByVal skipEmpty As Boolean = False)
            TELDARA.Extensions.Extensions.CopyInfo(Me, source, skipEmpty, GetType(TBase))
        End Sub

        Public Sub CopyInfo(ByVal source As ReportInfo, Optional ByVal skipEmpty As Boolean = False)
            TELDARA.Extensions.Extensions.CopyInfo(Me, source, skipEmpty, GetType(ReportInfo))
        End Sub

    End Class

End Namespace
