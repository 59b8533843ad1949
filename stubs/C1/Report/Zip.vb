' Stand-in for the zip library's reader (C1.C1Zip.C1ZipFile), which no registry serves: opens a zip
' file, lists its entries and reads an entry (stored or deflated, and with the classic zip password
' encryption when Password is set). Reading only: that is all the program does with it.
Imports System.IO
Imports System.IO.Compression
Imports System.Text

Namespace C1.C1Zip

    Public Class C1ZipEntry
        Private ReadOnly m_Owner As C1ZipFile
        Friend Method As Integer
        Friend Flags As Integer
        Friend Crc As UInteger
        Friend CompressedSize As Long
        Friend LocalOffset As Long

        Friend Sub New(owner As C1ZipFile)
            m_Owner = owner
        End Sub

        Friend FileName As String = ""
        Friend SizeUncompressed As Long

        ''' <summary>The entry's content.</summary>
        Public Function OpenReader() As Stream
            Return New MemoryStream(m_Owner.ReadEntry(Me), False)
        End Function
    End Class

    Public Class C1ZipFile
        Implements IDisposable

        Private m_Data As Byte()

        Public Property Password As String = ""
        Public ReadOnly Property Entries As New List(Of C1ZipEntry)

        Public Sub Open(fileName As String)
            m_Data = File.ReadAllBytes(fileName)
            Entries.Clear()
            ' End of central directory: the last "PK 5 6" record.
            Dim eocd As Integer = -1
            For i As Integer = m_Data.Length - 22 To Math.Max(0, m_Data.Length - 22 - 65535) Step -1
                If BitConverter.ToUInt32(m_Data, i) = &H6054B50UI Then eocd = i : Exit For
            Next
            If eocd < 0 Then Throw New InvalidDataException("Not a zip file: " & fileName)
            Dim count As Integer = BitConverter.ToUInt16(m_Data, eocd + 10)
            Dim p As Integer = CInt(BitConverter.ToUInt32(m_Data, eocd + 16))
            For n As Integer = 1 To count
                If BitConverter.ToUInt32(m_Data, p) <> &H2014B50UI Then Throw New InvalidDataException("Bad zip directory: " & fileName)
                Dim e As New C1ZipEntry(Me)
                e.Flags = BitConverter.ToUInt16(m_Data, p + 8)
                e.Method = BitConverter.ToUInt16(m_Data, p + 10)
                e.Crc = BitConverter.ToUInt32(m_Data, p + 16)
                e.CompressedSize = BitConverter.ToUInt32(m_Data, p + 20)
                e.SizeUncompressed = BitConverter.ToUInt32(m_Data, p + 24)
                Dim nameLen As Integer = BitConverter.ToUInt16(m_Data, p + 28)
                Dim extraLen As Integer = BitConverter.ToUInt16(m_Data, p + 30)
                Dim commentLen As Integer = BitConverter.ToUInt16(m_Data, p + 32)
                e.LocalOffset = BitConverter.ToUInt32(m_Data, p + 42)
                Dim enc As Encoding = If((e.Flags And &H800) <> 0, Encoding.UTF8, Encoding.GetEncoding(437))
                e.FileName = enc.GetString(m_Data, p + 46, nameLen)
                Entries.Add(e)
                p += 46 + nameLen + extraLen + commentLen
            Next
        End Sub

        Friend Function ReadEntry(e As C1ZipEntry) As Byte()
            If m_Data Is Nothing Then Throw New InvalidOperationException("The zip file is closed.")
            Dim p As Integer = CInt(e.LocalOffset)
            Dim start As Integer = p + 30 + BitConverter.ToUInt16(m_Data, p + 26) + BitConverter.ToUInt16(m_Data, p + 28)
            Dim raw(CInt(e.CompressedSize) - 1) As Byte
            Buffer.BlockCopy(m_Data, start, raw, 0, raw.Length)
            If (e.Flags And 1) <> 0 Then raw = Decrypt(raw, e)
            Select Case e.Method
                Case 0 : Return raw
                Case 8
                    Using ds As New DeflateStream(New MemoryStream(raw), CompressionMode.Decompress), ms As New MemoryStream
                        ds.CopyTo(ms)
                        Return ms.ToArray()
                    End Using
                Case Else
                    Throw New NotSupportedException("Zip compression method " & e.Method)
            End Select
        End Function

#Region "Classic zip encryption"
        Private Shared ReadOnly CrcTable As UInteger() = MakeCrcTable()

        Private Shared Function MakeCrcTable() As UInteger()
            Dim t(255) As UInteger
            For n As UInteger = 0 To 255
                Dim c As UInteger = n
                For k As Integer = 0 To 7
                    c = If((c And 1UI) <> 0, &HEDB88320UI Xor (c >> 1), c >> 1)
                Next
                t(CInt(n)) = c
            Next
            Return t
        End Function

        Private Shared Function Crc32(crc As UInteger, b As Byte) As UInteger
            Return CrcTable(CInt((crc Xor b) And &HFFUI)) Xor (crc >> 8)
        End Function

        Private Function Decrypt(data As Byte(), e As C1ZipEntry) As Byte()
            Dim k0 As UInteger = &H12345678UI, k1 As UInteger = &H23456789UI, k2 As UInteger = &H34567890UI
            Dim update = Sub(b As Byte)
                             k0 = Crc32(k0, b)
                             k1 = CUInt((CULng(k1) + (k0 And &HFFUI)) * 134775813UL + 1UL And &HFFFFFFFFUL)
                             k2 = Crc32(k2, CByte(k1 >> 24))
                         End Sub
            For Each b As Byte In Encoding.GetEncoding(1252).GetBytes(If(Password, ""))
                update(b)
            Next
            Dim result(data.Length - 1) As Byte
            For i As Integer = 0 To data.Length - 1
                Dim temp As UInteger = (k2 Or 2UI) And &HFFFFUI
                Dim c As Byte = CByte(data(i) Xor CByte(((temp * (temp Xor 1UI)) >> 8) And &HFFUI))
                result(i) = c
                update(c)
            Next
            ' The first 12 bytes are the encryption header; its last byte is the CRC's high byte.
            Dim check As Byte = result(11)
            If (e.Flags And 8) = 0 AndAlso check <> CByte(e.Crc >> 24) Then Throw New UnauthorizedAccessException("Wrong zip password.")
            Dim body(result.Length - 13) As Byte
            Buffer.BlockCopy(result, 12, body, 0, body.Length)
            Return body
        End Function
#End Region

        Public Sub Close()
            m_Data = Nothing
            Entries.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

End Namespace
