Imports System.IO

Namespace Extensions

    ''' <summary>File names the program writes to.</summary>
    Public NotInheritable Class FileHelper

        ''' <summary>
        ''' The path with characters a file name cannot hold replaced by "_", its folder created;
        ''' when the file exists and cannot be written (open in another program), a free name
        ''' "name (1).ext", "name (2).ext" … beside it.
        ''' </summary>
        Public Shared Function GetSafePath(ByVal filePath As String) As String
            If String.IsNullOrEmpty(filePath) Then Return filePath
            Dim dir As String = Path.GetDirectoryName(filePath)
            Dim name As String = Path.GetFileName(filePath)
            For Each ch As Char In Path.GetInvalidFileNameChars()
                name = name.Replace(ch, "_"c)
            Next
            If Not String.IsNullOrEmpty(dir) Then Directory.CreateDirectory(dir)
            Dim result As String = If(String.IsNullOrEmpty(dir), name, Path.Combine(dir, name))
            Dim n As Integer = 0
            While File.Exists(result) AndAlso Not CanWrite(result)
                n += 1
                result = Path.Combine(dir, Path.GetFileNameWithoutExtension(name) & " (" & n & ")" & Path.GetExtension(name))
            End While
            Return result
        End Function

        Private Shared Function CanWrite(ByVal file As String) As Boolean
            Try
                Using New FileStream(file, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                End Using
                Return True
            Catch ex As IOException
                Return False
            End Try
        End Function

    End Class

End Namespace
