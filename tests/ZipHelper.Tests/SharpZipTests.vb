Imports System.IO
Imports TELDARA.ZipHelper
Imports Xunit

Public Class SharpZipTests
    Implements IDisposable
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "ziptest_" & Guid.NewGuid().ToString("N"))

    <Fact>
    Public Sub CompressFile_then_Decompress_gives_the_file_back()
        Directory.CreateDirectory(work)
        Dim src = Path.Combine(work, "a.txt")
        File.WriteAllText(src, "xin chao")
        Dim zip = Path.Combine(work, "out", "a.zip")
        SharpZip.CompressFile(src, zip)
        SharpZip.Decompress(zip, Path.Combine(work, "un"))
        Assert.Equal("xin chao", File.ReadAllText(Path.Combine(work, "un", "a.txt")))
    End Sub

    <Fact>
    Public Sub CompressFolder_then_Decompress_keeps_subfolders()
        Dim src = Path.Combine(work, "src")
        Directory.CreateDirectory(Path.Combine(src, "sub", "deep"))
        File.WriteAllText(Path.Combine(src, "top.txt"), "1")
        File.WriteAllText(Path.Combine(src, "sub", "deep", "low.txt"), "2")
        File.WriteAllText(Path.Combine(src, "sub", "skip.log"), "3")
        Dim zip = Path.Combine(work, "f.zip")
        SharpZip.CompressFolder(src, zip, "*.txt")
        Dim dest = Path.Combine(work, "un")
        SharpZip.Decompress(zip, dest)
        Assert.Equal("1", File.ReadAllText(Path.Combine(dest, "top.txt")))
        Assert.Equal("2", File.ReadAllText(Path.Combine(dest, "sub", "deep", "low.txt")))
        Assert.False(File.Exists(Path.Combine(dest, "sub", "skip.log")))
    End Sub

    <Fact>
    Public Sub Decompress_refuses_an_entry_outside_the_target()
        Directory.CreateDirectory(work)
        Dim zip = Path.Combine(work, "bad.zip")
        Using zs As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(File.Create(zip))
            zs.NameTransform = Nothing
            zs.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry("../evil.txt"))
            zs.Write(New Byte() {65}, 0, 1)
        End Using
        Assert.Throws(Of InvalidDataException)(Sub() SharpZip.Decompress(zip, Path.Combine(work, "un")))
        Assert.False(File.Exists(Path.Combine(work, "evil.txt")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(work, True)
    End Sub
End Class
