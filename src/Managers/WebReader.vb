Namespace Managers
''' <summary>
''' Collects the whole body of a web response into one byte array.
''' </summary>
Friend Class WebReader

    Private myWebResponse As Net.WebResponse
    Public Sub New(ByVal res As Net.WebResponse)
        myWebResponse = res
    End Sub

    Public Function ReadAllBytes() As Byte()

        Dim receiveStream As IO.Stream = myWebResponse.GetResponseStream()
        ' Create a BinaryReader for easy reading
        Dim encode As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-8")
        ' The encoding only matters for character reads, and the byte-array Read below ignores it.
        Dim readStream As New IO.BinaryReader(receiveStream, encode)

        Dim data() As Byte = New [Byte](255) {}

        Dim totalStream As New IO.MemoryStream
        ' Read the contents of the response
        Dim c As Integer = readStream.Read(data, 0, 256)

        ' Read returns 0 at end of stream. A 600-byte body arrives as 256, 256, 88 and then 0.
        While 0 < c
            totalStream.Write(data, 0, c)
            c = readStream.Read(data, 0, 256)
        End While

        ' Close the Stream object.
        readStream.Close()

        ' ToArray returns exactly the bytes written, with no trailing buffer space.
        Return totalStream.ToArray
    End Function

End Class
End Namespace
