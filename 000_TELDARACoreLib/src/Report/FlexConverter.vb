Imports System.IO
Imports System.IO.Compression
Imports System.Text

Namespace Report.Converter

    ''' <summary>The lines the converter writes while it works.</summary>
    Public Class StringAppender
        Private ReadOnly m_Text As New StringBuilder()

        Public ReadOnly Property Text As String
            Get
                Return m_Text.ToString()
            End Get
        End Property

        Public Sub AppendLine(ByVal line As String)
            m_Text.AppendLine(line)
        End Sub
    End Class

    ''' <summary>
    ''' Converts report definition files of a folder from an older extension to a newer one. The
    ''' definitions are the report designer's XML; a zipped kind (the extensions ending in "x":
    ''' App.ReportExtension, App.ReportExtensionX) holds it as the first entry of a zip archive,
    ''' opened with Password. Each conversion reads the XML (from the zip when the source is one) and
    ''' writes it in the destination's kind under the destination extension.
    ''' </summary>
    Public Class FlexConverter

        ''' <summary>The password of the zipped definitions this converter writes and the report classes open ("" = none).</summary>
        Public Property Password As String = ""
        Public Property DeleteAfterConvert As Boolean
        Public Property BackupBeforeConvert As Boolean
        Public Property Overwrite As Boolean
        Public ReadOnly Property StringAppender As New StringAppender()

        Private Shared Function IsZipped(ByVal ext As String) As Boolean
            Return ext IsNot Nothing AndAlso ext.EndsWith("x", StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Converts every srcDir\*srcExt into dstDir\*dstExt; returns the number converted.</summary>
        Public Function ConvertDirectory(ByVal srcDir As String, ByVal srcExt As String, ByVal dstDir As String, ByVal dstExt As String) As Integer
            Dim count As Integer = 0
            If Not Directory.Exists(srcDir) Then
                StringAppender.AppendLine("Không có thư mục: " & srcDir)
                Return 0
            End If
            Directory.CreateDirectory(dstDir)
            For Each src As String In Directory.GetFiles(srcDir, "*" & srcExt)
                If Not String.Equals(Path.GetExtension(src), srcExt, StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim dst As String = Path.Combine(dstDir, Path.GetFileNameWithoutExtension(src) & dstExt)
                Try
                    If File.Exists(dst) AndAlso Not Overwrite Then
                        StringAppender.AppendLine("Bỏ qua (đã có): " & dst)
                        Continue For
                    End If
                    Dim xml As Byte() = ReadDefinition(src, srcExt)
                    If BackupBeforeConvert Then
                        Dim backupDir As String = Path.Combine(srcDir, "Backup")
                        Directory.CreateDirectory(backupDir)
                        File.Copy(src, Path.Combine(backupDir, Path.GetFileName(src)), True)
                    End If
                    WriteDefinition(dst, dstExt, Path.GetFileNameWithoutExtension(src), xml)
                    If DeleteAfterConvert AndAlso Not String.Equals(Path.GetFullPath(src), Path.GetFullPath(dst), StringComparison.OrdinalIgnoreCase) Then File.Delete(src)
                    StringAppender.AppendLine(src & " -> " & dst)
                    count += 1
                Catch ex As Exception
                    StringAppender.AppendLine("Lỗi " & src & ": " & ex.Message)
                End Try
            Next
            Return count
        End Function

        Private Function ReadDefinition(ByVal file As String, ByVal ext As String) As Byte()
            If Not IsZipped(ext) Then Return IO.File.ReadAllBytes(file)
            Dim zip As New C1.C1Zip.C1ZipFile()
            zip.Open(file)
            zip.Password = Password
            Using s As Stream = zip.Entries(0).OpenReader(), ms As New MemoryStream()
                s.CopyTo(ms)
                zip.Close()
                Return ms.ToArray()
            End Using
        End Function

        Private Sub WriteDefinition(ByVal file As String, ByVal ext As String, ByVal name As String, ByVal xml As Byte())
            If Not IsZipped(ext) Then
                IO.File.WriteAllBytes(file, xml)
                Return
            End If
            If IO.File.Exists(file) Then IO.File.Delete(file)
            Using fs As FileStream = IO.File.Create(file), zip As New ZipArchive(fs, ZipArchiveMode.Create)
                Using es As Stream = zip.CreateEntry(name & ".xml").Open()
                    es.Write(xml, 0, xml.Length)
                End Using
            End Using
        End Sub

        ''' <summary>Deletes dir\*ext; returns the number deleted.</summary>
        Public Function DeleteFiles(ByVal dir As String, ByVal ext As String) As Integer
            If Not Directory.Exists(dir) Then Return 0
            Dim count As Integer = 0
            For Each f As String In Directory.GetFiles(dir, "*" & ext)
                If Not String.Equals(Path.GetExtension(f), ext, StringComparison.OrdinalIgnoreCase) Then Continue For
                File.Delete(f)
                StringAppender.AppendLine("Xóa: " & f)
                count += 1
            Next
            Return count
        End Function

    End Class

End Namespace
