' Stand-in for Microsoft.Office.Interop.Excel (Excel's automation interface; Excel itself is a host
' program not available here). The program drives it to build a workbook: sheets, cell values,
' fonts, alignment, borders, fills, merges, number formats, column widths, then shows it or asks
' where to save it. The workbook is built through NPOI (an .xlsx workbook). "Showing" it
' (Visible = True) writes it to a file in the temporary folder once the program is idle again and
' opens that file with the system's viewer; the Save As dialog writes it where the user chooses.
Imports System.IO
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>Excel: its open workbooks, the active sheet, visibility and built-in dialogs.</summary>
    <ProgId("Excel.Application"), ComVisible(True)>
    Public Class Application

        Private m_Visible As Boolean
        Private m_ShowPending As Boolean

        Public Sub New()
            Workbooks = New Workbooks(Me)
            ActiveWindow = New Window(Me)
            Dialogs = New Dialogs(Me)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
        Public ReadOnly Property ActiveWindow As Window
        Public ReadOnly Property Dialogs As Dialogs
        Public Property ActiveWorkbook As Workbook

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return If(ActiveWorkbook Is Nothing, Nothing, ActiveWorkbook.ActiveSheet)
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return RequireBook().Worksheets
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return RequireSheet().Cells
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return RequireSheet().Columns
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return RequireSheet().Rows
            End Get
        End Property

        Public Function Range(ByVal cell1 As Object, Optional ByVal cell2 As Object = Nothing) As Range
            Return RequireSheet().Range(cell1, cell2)
        End Function

        Private Function RequireBook() As Workbook
            If ActiveWorkbook Is Nothing Then Throw New InvalidOperationException("Excel has no open workbook.")
            Return ActiveWorkbook
        End Function

        Private Function RequireSheet() As Worksheet
            Return RequireBook().ActiveSheet
        End Function

        ''' <summary>True shows the active workbook: once the program is idle, it is written to the temporary folder and opened.</summary>
        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value
                If value AndAlso Not m_ShowPending Then
                    m_ShowPending = True
                    AddHandler System.Windows.Forms.Application.Idle, AddressOf ShowWhenIdle
                End If
            End Set
        End Property

        Private Sub ShowWhenIdle(sender As Object, e As EventArgs)
            RemoveHandler System.Windows.Forms.Application.Idle, AddressOf ShowWhenIdle
            m_ShowPending = False
            If ActiveWorkbook Is Nothing Then Return
            Dim file As String = Path.Combine(Path.GetTempPath(), "Book" & Workbooks.IndexOf(ActiveWorkbook) & "_" & DateTime.Now.ToString("yyyyMMddHHmmss") & ".xlsx")
            ActiveWorkbook.WriteTo(file)
            Try
                Process.Start(New ProcessStartInfo(file) With {.UseShellExecute = True})
            Catch ex As Exception
                ' No viewer for .xlsx on this machine: the file stays in the temporary folder.
            End Try
        End Sub

        Public Sub Quit()
            Workbooks.Clear()
        End Sub

    End Class

    ''' <summary>The open workbooks.</summary>
    Public Class Workbooks
        Implements IEnumerable

        Private ReadOnly m_App As Application
        Private ReadOnly m_List As New List(Of Workbook)

        Friend Sub New(app As Application)
            m_App = app
        End Sub

        ''' <summary>A new workbook with one sheet, made the active one.</summary>
        Public Function Add() As Workbook
            Dim wb As New Workbook(m_App, New XSSFWorkbook())
            wb.Worksheets.Add()
            m_List.Add(wb)
            m_App.ActiveWorkbook = wb
            Return wb
        End Function

        Public Function Open(ByVal fileName As String) As Workbook
            Dim book As IWorkbook
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                book = WorkbookFactory.Create(fs)
            End Using
            Dim wb As New Workbook(m_App, book) With {.FullName = fileName}
            m_List.Add(wb)
            m_App.ActiveWorkbook = wb
            Return wb
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        ''' <summary>The workbook at the 1-based index.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Workbook
            Get
                Return m_List(index - 1)
            End Get
        End Property

        Friend Function IndexOf(wb As Workbook) As Integer
            Return m_List.IndexOf(wb) + 1
        End Function

        Friend Sub Clear()
            m_List.Clear()
            m_App.ActiveWorkbook = Nothing
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_List.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>A workbook: its sheets (the active one and the selected ones) over an NPOI workbook.</summary>
    Public Class Workbook

        Friend ReadOnly Book As IWorkbook
        Friend ReadOnly StyleCache As New Dictionary(Of String, ICellStyle)
        Friend ReadOnly FontCache As New Dictionary(Of String, IFont)
        Friend ReadOnly Selected As New List(Of ISheet)
        Private m_Active As ISheet

        Friend Sub New(app As Application, book As IWorkbook)
            Me.Application = app
            Me.Book = book
            Worksheets = New Sheets(Me, False)
        End Sub

        Public ReadOnly Property Application As Application
        Public ReadOnly Property Worksheets As Sheets
        Public Property FullName As String = ""

        Public ReadOnly Property Sheets As Sheets
            Get
                Return Worksheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                If m_Active Is Nothing OrElse Book.GetSheetIndex(m_Active) < 0 Then
                    m_Active = If(Book.NumberOfSheets > 0, Book.GetSheetAt(0), Nothing)
                End If
                Return If(m_Active Is Nothing, Nothing, New Worksheet(Me, m_Active))
            End Get
        End Property

        Friend Sub Activate(sheet As ISheet)
            m_Active = sheet
            Application.ActiveWorkbook = Me
        End Sub

        ''' <summary>Writes the workbook as .xlsx (another extension is changed to .xlsx).</summary>
        Public Sub SaveAs(ByVal fileName As Object)
            Dim file As String = CStr(fileName)
            If Not String.Equals(Path.GetExtension(file), ".xlsx", StringComparison.OrdinalIgnoreCase) Then file = Path.ChangeExtension(file, ".xlsx")
            WriteTo(file)
            FullName = file
        End Sub

        Public Sub Save()
            If String.IsNullOrEmpty(FullName) Then Throw New InvalidOperationException("The workbook has no file name yet: use SaveAs.")
            WriteTo(FullName)
        End Sub

        Friend Sub WriteTo(file As String)
            Dim dir As String = Path.GetDirectoryName(Path.GetFullPath(file))
            Directory.CreateDirectory(dir)
            ' NPOI closes the stream it writes to; the bytes go through memory first.
            Using ms As New MemoryStream()
                Book.Write(ms, True)
                System.IO.File.WriteAllBytes(file, ms.ToArray())
            End Using
        End Sub

        Public Sub Close(Optional ByVal saveChanges As Object = Nothing, Optional ByVal fileName As Object = Nothing)
            If saveChanges IsNot Nothing AndAlso CBool(saveChanges) Then
                If fileName IsNot Nothing Then SaveAs(fileName) Else Save()
            End If
            Application.Workbooks.Clear()
        End Sub
    End Class

    ''' <summary>The sheets of a workbook (or the selected ones).</summary>
    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly m_Book As Workbook
        Private ReadOnly m_SelectedOnly As Boolean

        Friend Sub New(book As Workbook, selectedOnly As Boolean)
            m_Book = book
            m_SelectedOnly = selectedOnly
        End Sub

        Private Function List() As List(Of ISheet)
            If m_SelectedOnly Then Return m_Book.Selected.Where(Function(s) m_Book.Book.GetSheetIndex(s) >= 0).ToList()
            Dim l As New List(Of ISheet)
            For i As Integer = 0 To m_Book.Book.NumberOfSheets - 1
                l.Add(m_Book.Book.GetSheetAt(i))
            Next
            Return l
        End Function

        ''' <summary>A new sheet ("SheetN") before the active one, made active and selected.</summary>
        Public Function Add(Optional ByVal before As Object = Nothing, Optional ByVal after As Object = Nothing, Optional ByVal count As Object = Nothing, Optional ByVal type As Object = Nothing) As Worksheet
            Dim b As IWorkbook = m_Book.Book
            Dim n As Integer = b.NumberOfSheets + 1
            While b.GetSheet("Sheet" & n) IsNot Nothing
                n += 1
            End While
            Dim pos As Integer = If(b.NumberOfSheets = 0, 0, b.GetSheetIndex(m_Book.ActiveSheet.Sheet))
            Dim sheet As ISheet = b.CreateSheet("Sheet" & n)
            b.SetSheetOrder(sheet.SheetName, pos)
            m_Book.Activate(sheet)
            m_Book.Selected.Clear()
            m_Book.Selected.Add(sheet)
            Return New Worksheet(m_Book, sheet)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property

        ''' <summary>The sheet by 1-based position or by name.</summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As Worksheet
            Get
                Dim l As List(Of ISheet) = List()
                Dim s As ISheet
                If TypeOf index Is String Then
                    s = l.FirstOrDefault(Function(x) String.Equals(x.SheetName, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If s Is Nothing Then Throw New ArgumentException("No sheet named " & CStr(index) & ".")
                Else
                    s = l(CInt(index) - 1)
                End If
                Return New Worksheet(m_Book, s)
            End Get
        End Property

        ''' <summary>Deletes these sheets; a workbook must keep at least one.</summary>
        Public Sub Delete()
            For Each s As ISheet In List()
                Call New Worksheet(m_Book, s).Delete()
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().Select(Function(s) New Worksheet(m_Book, s)).ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>A sheet of a workbook.</summary>
    Public Class Worksheet

        Friend ReadOnly Book As Workbook
        Friend ReadOnly Sheet As ISheet

        Friend Sub New(book As Workbook, sheet As ISheet)
            Me.Book = book
            Me.Sheet = sheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.SheetName
            End Get
            Set(value As String)
                ' Excel's rules: 1 to 31 characters, none of : \ / ? * [ ].
                If String.IsNullOrEmpty(value) OrElse value.Length > 31 OrElse value.IndexOfAny(":\/?*[]".ToCharArray()) >= 0 Then
                    Throw New ArgumentException("Invalid sheet name: """ & value & """.")
                End If
                Book.Book.SetSheetName(Book.Book.GetSheetIndex(Sheet), value)
            End Set
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, Excel.Range.MaxRows, Excel.Range.MaxCols, RangeKind.Cells)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 1, 1, Excel.Range.MaxRows, Excel.Range.MaxCols, RangeKind.Columns)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, 1, 1, Excel.Range.MaxRows, Excel.Range.MaxCols, RangeKind.Rows)
            End Get
        End Property

        ''' <summary>The range between two cells (Range objects or "A1" addresses), or of one address ("A1", "A1:C3").</summary>
        Public Function Range(ByVal cell1 As Object, Optional ByVal cell2 As Object = Nothing) As Range
            Dim a As Range = ToRange(cell1)
            Dim b As Range = If(cell2 Is Nothing, a, ToRange(cell2))
            Return New Range(Me, Math.Min(a.Row1, b.Row1), Math.Min(a.Col1, b.Col1), Math.Max(a.Row2, b.Row2), Math.Max(a.Col2, b.Col2), RangeKind.Normal)
        End Function

        Private Function ToRange(ByVal cell As Object) As Range
            If TypeOf cell Is Range Then Return DirectCast(cell, Range)
            Dim addr As CellRangeAddress = CellRangeAddress.ValueOf(CStr(cell).Replace("$", ""))
            Return New Range(Me, addr.FirstRow + 1, addr.FirstColumn + 1, addr.LastRow + 1, addr.LastColumn + 1, RangeKind.Normal)
        End Function

        ''' <summary>Makes this the active sheet and the only selected one.</summary>
        Public Sub [Select](Optional ByVal replace As Object = Nothing)
            Book.Activate(Sheet)
            If replace Is Nothing OrElse CBool(replace) Then Book.Selected.Clear()
            If Not Book.Selected.Contains(Sheet) Then Book.Selected.Add(Sheet)
        End Sub

        Public Sub Activate()
            Book.Activate(Sheet)
        End Sub

        Public Sub Delete()
            Dim i As Integer = Book.Book.GetSheetIndex(Sheet)
            If i < 0 Then Return
            If Book.Book.NumberOfSheets = 1 Then Throw New InvalidOperationException("A workbook must contain at least one visible worksheet.")
            Book.Selected.Remove(Sheet)
            Book.Book.RemoveSheetAt(i)
        End Sub
    End Class

    ''' <summary>The window of the active workbook: its selected sheets.</summary>
    Public Class Window
        Private ReadOnly m_App As Application

        Friend Sub New(app As Application)
            m_App = app
        End Sub

        Public ReadOnly Property SelectedSheets As Sheets
            Get
                If m_App.ActiveWorkbook Is Nothing Then Throw New InvalidOperationException("Excel has no open workbook.")
                Return New Sheets(m_App.ActiveWorkbook, True)
            End Get
        End Property
    End Class

    ''' <summary>Excel's built-in dialogs.</summary>
    Public Class Dialogs
        Private ReadOnly m_App As Application

        Friend Sub New(app As Application)
            m_App = app
        End Sub

        Default Public ReadOnly Property Item(ByVal index As XlBuiltInDialog) As Dialog
            Get
                Return New Dialog(m_App, index)
            End Get
        End Property
    End Class

    Public Class Dialog
        Private ReadOnly m_App As Application
        Private ReadOnly m_Kind As XlBuiltInDialog

        Friend Sub New(app As Application, kind As XlBuiltInDialog)
            m_App = app
            m_Kind = kind
        End Sub

        ''' <summary>Save As: asks for a file name and saves the active workbook there; False when cancelled.</summary>
        Public Function Show(ParamArray args() As Object) As Boolean
            If m_Kind <> XlBuiltInDialog.xlDialogSaveAs Then Throw New NotSupportedException("Dialog " & m_Kind.ToString())
            Dim wb As Workbook = m_App.ActiveWorkbook
            If wb Is Nothing Then Return False
            Using dlg As New System.Windows.Forms.SaveFileDialog With {.Filter = "Excel Workbook (*.xlsx)|*.xlsx", .AddExtension = True, .DefaultExt = "xlsx"}
                If args.Length > 0 AndAlso args(0) IsNot Nothing Then dlg.FileName = CStr(args(0))
                If dlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return False
                wb.SaveAs(dlg.FileName)
            End Using
            Return True
        End Function
    End Class

End Namespace
