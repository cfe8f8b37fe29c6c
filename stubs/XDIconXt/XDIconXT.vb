' A small working replacement for the XDIconXt library, which can't be had: it reads App-V
' packages (Zip64 ZIP files) from a local path or an http URL, fetching only the byte ranges it
' needs, and offers just the four members that the browser calls.
Namespace XDIconXt

    Public Class XDIconXT
        ' Zip64 end record (56), its locator (20) and the end-of-central-directory record (22).
        Const EndRecordsLength As Integer = 98
        Const LocalHeaderLength As Integer = 30
        Const ChunkLength As Integer = 1460

        ''' <summary>
        ''' One row per central-directory entry: file name, path, size, compressed size, CRC-32 in
        ''' hex and local header offset, numbers as decimal text.
        ''' </summary>
        Public Function getfilelist(source As String) As List(Of List(Of String))
            Dim directory() As Long = CentralDirectory(source)
            Dim cd() As Byte = ReadRange(source, directory(0), CInt(directory(1)))
            Dim rows As New List(Of List(Of String))
            Dim p As Integer = 0
            Do While p + 46 <= cd.Length AndAlso BitConverter.ToUInt32(cd, p) = &H2014B50UI
                Dim nameLength As Integer = BitConverter.ToUInt16(cd, p + 28)
                Dim extraLength As Integer = BitConverter.ToUInt16(cd, p + 30)
                Dim commentLength As Integer = BitConverter.ToUInt16(cd, p + 32)
                Dim name As String = Encoding.UTF8.GetString(cd, p + 46, nameLength)
                ' Size, compressed size and offset; FFFFFFFF means the value is in the Zip64 extra field.
                Dim values() As Long = {BitConverter.ToUInt32(cd, p + 24), BitConverter.ToUInt32(cd, p + 20), BitConverter.ToUInt32(cd, p + 42)}
                Dim extra As Integer = p + 46 + nameLength
                Do While extra + 4 <= p + 46 + nameLength + extraLength
                    If BitConverter.ToUInt16(cd, extra) = 1 Then
                        Dim field As Integer = extra + 4
                        For i As Integer = 0 To 2
                            If values(i) = &HFFFFFFFFL Then
                                values(i) = BitConverter.ToInt64(cd, field)
                                field += 8
                            End If
                        Next
                    End If
                    extra += 4 + BitConverter.ToUInt16(cd, extra + 2)
                Loop
                rows.Add(New List(Of String) From {name.Substring(name.LastIndexOf("/"c) + 1), name,
                    values(0).ToString, values(1).ToString, BitConverter.ToUInt32(cd, p + 16).ToString("X8"), values(2).ToString})
                p += 46 + nameLength + extraLength + commentLength
            Loop
            Return rows
        End Function

        ''' <summary>
        ''' Where the central directory ends: for a package, its length less the 98 bytes of end records.
        ''' </summary>
        Public Function getsrcfilesize(source As String) As Long
            Dim directory() As Long = CentralDirectory(source)
            Return directory(0) + directory(1)
        End Function

        Public Function xtractfileoffset(source As String, filename As String, offset As Long, compressedsize As Long, extractdir As String) As String
            Return Extract(source, filename, offset, compressedsize, extractdir, compressedsize)
        End Function

        ''' <summary>
        ''' As xtractfileoffset, with the data requested in chunks of 1460 bytes.
        ''' </summary>
        Public Function GetFile1460(source As String, filename As String, offset As Long, compressedsize As Long, extractdir As String) As String
            Return Extract(source, filename, offset, compressedsize, extractdir, ChunkLength)
        End Function

        ''' <summary>
        ''' Reads the entry whose local header is at offset, inflates it (method 8) or copies it
        ''' (method 0), and writes it as filename in extractdir. Returns "True" once it is written.
        ''' </summary>
        Private Function Extract(source As String, filename As String, offset As Long, compressedsize As Long, extractdir As String, chunk As Long) As String
            Dim header() As Byte = ReadRange(source, offset, LocalHeaderLength)
            If BitConverter.ToUInt32(header, 0) <> &H4034B50UI Then Return "False"
            Dim method As Integer = BitConverter.ToUInt16(header, 8)
            If method <> 0 AndAlso method <> 8 Then Return "False"
            Dim start As Long = offset + LocalHeaderLength + BitConverter.ToUInt16(header, 26) + BitConverter.ToUInt16(header, 28)
            Dim packed As New MemoryStream
            Do While packed.Length < compressedsize
                Dim part() As Byte = ReadRange(source, start + packed.Length, CInt(Math.Min(chunk, compressedsize - packed.Length)))
                packed.Write(part, 0, part.Length)
            Loop
            packed.Position = 0
            Dim data As Stream = packed
            If method = 8 Then data = New DeflateStream(packed, CompressionMode.Decompress)
            Using output As New FileStream(Path.Combine(extractdir, filename), FileMode.Create)
                data.CopyTo(output)
            End Using
            Return "True"
        End Function

        ''' <summary>
        ''' The central directory's offset and size, from the Zip64 end record that opens the last 98 bytes.
        ''' </summary>
        Private Function CentralDirectory(source As String) As Long()
            Dim length As Long
            If IsUrl(source) Then
                Dim request As WebRequest = WebRequest.Create(source)
                request.Method = "HEAD"
                Using response As WebResponse = request.GetResponse()
                    length = response.ContentLength
                End Using
            Else
                length = New FileInfo(source).Length
            End If
            Dim records() As Byte = ReadRange(source, length - EndRecordsLength, EndRecordsLength)
            If BitConverter.ToUInt32(records, 0) <> &H6064B50UI Then Throw New InvalidDataException("No Zip64 end record: " & source)
            Return {BitConverter.ToInt64(records, 48), BitConverter.ToInt64(records, 40)}
        End Function

        Private Function IsUrl(source As String) As Boolean
            Return source.StartsWith("http", StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>
        ''' count bytes from offset, read from the file or fetched from the URL with an HTTP Range request.
        ''' </summary>
        Private Function ReadRange(source As String, offset As Long, count As Integer) As Byte()
            Dim data(count - 1) As Byte
            Dim stream As Stream
            Dim response As WebResponse = Nothing
            If IsUrl(source) Then
                Dim request As HttpWebRequest = WebRequest.Create(source)
                request.AddRange(offset, offset + count - 1)
                response = request.GetResponse()
                stream = response.GetResponseStream()
            Else
                stream = New FileStream(source, FileMode.Open, FileAccess.Read)
                stream.Seek(offset, SeekOrigin.Begin)
            End If
            Using stream
                Dim done As Integer = 0
                Do While done < count
                    Dim n As Integer = stream.Read(data, done, count - done)
                    If n = 0 Then Throw New EndOfStreamException(source)
                    done += n
                Loop
            End Using
            If response IsNot Nothing Then response.Close()
            Return data
        End Function
    End Class

End Namespace
