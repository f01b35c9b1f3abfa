Imports System.IO
Imports System.IO.Compression
Imports System.Text

''' <summary>
''' Packs and unpacks the text of a .kbl layout: UTF-8 text compressed with GZip.
''' </summary>
Public Class Zip

    Public Shared Function UnZip(ByVal bytZip As Byte()) As String
        Using gz As New GZipStream(New MemoryStream(bytZip), CompressionMode.Decompress)
            Using reader As New StreamReader(gz, Encoding.UTF8)
                Return reader.ReadToEnd()
            End Using
        End Using
    End Function

    Public Shared Function Zip(ByVal strText As String) As Byte()
        Dim ms As New MemoryStream
        Using gz As New GZipStream(ms, CompressionMode.Compress)
            Dim b As Byte() = Encoding.UTF8.GetBytes(strText)
            gz.Write(b, 0, b.Length)
        End Using
        Return ms.ToArray()
    End Function
End Class
