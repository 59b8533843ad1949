' Stand-in for the document and export-filter types of the report engine (C1.Win.C1Document), which no
' registry serves. The filters write a rendered C1FlexReport: PdfFilter as a PDF, HtmlFilter as an HTML
' table (ReportOutput.vb), to Stream when set, else to FileName.
Imports System.IO

Namespace C1.Win.C1Document

    Public Enum DashStyle
        None
        Solid
        Dash
        Dot
        DashDot
        DashDotDot
    End Enum

    Public Class ExportCompletedEventArgs
        Inherits EventArgs
    End Class

End Namespace

Namespace C1.Win.C1Document.Export

    Public MustInherit Class ExportFilter
        ''' <summary>Show an options dialog before exporting (the stand-in has none).</summary>
        Public Property ShowOptions As Boolean = True
        Public Property FileName As String = ""
        ''' <summary>When set, the output goes here instead of FileName.</summary>
        Public Property Stream As Stream

        Friend MustOverride Sub WriteTo(report As C1.Win.FlexReport.C1FlexReport, output As Stream)

        Friend Sub Write(report As C1.Win.FlexReport.C1FlexReport)
            If Stream IsNot Nothing Then
                WriteTo(report, Stream)
                Stream.Flush()
            Else
                If String.IsNullOrEmpty(FileName) Then Throw New InvalidOperationException("The export filter has no FileName or Stream.")
                Dim dir As String = Path.GetDirectoryName(Path.GetFullPath(FileName))
                If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
                Using fs As New FileStream(FileName, FileMode.Create, FileAccess.Write)
                    WriteTo(report, fs)
                End Using
            End If
        End Sub
    End Class

    Public Class PdfFilter
        Inherits ExportFilter

        Friend Overrides Sub WriteTo(report As C1.Win.FlexReport.C1FlexReport, output As Stream)
            C1.Win.FlexReport.PdfWriter.Write(report, output)
        End Sub
    End Class

    Public Class HtmlFilter
        Inherits ExportFilter

        Friend Overrides Sub WriteTo(report As C1.Win.FlexReport.C1FlexReport, output As Stream)
            C1.Win.FlexReport.HtmlWriter.Write(report, output)
        End Sub
    End Class

End Namespace
