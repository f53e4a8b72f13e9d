Imports System.IO
Imports System.IO.Compression

Public Class Compress

  Public Sub New()

  End Sub

  ''' <summary>
  ''' Gzips the whole array into a new buffer. The gzip stream is opened with leaveOpen True, so
  ''' output stays usable after the gzip stream is closed.
  ''' </summary>
  Public Function Compress(ByVal data() As Byte) As Byte()
    Dim output As New MemoryStream
    Dim zipStream As New GZipStream(output, CompressionMode.Compress, True)
    zipStream.Write(data, 0, data.Length)

    ' Close the stream.
    zipStream.Close()
    ' ToArray is taken only after Close, because closing writes the final gzip block and footer.
    Return output.ToArray()

  End Function

  ''' <summary>
  ''' Copies the input into a seekable stream rewound to position 0. It then reads decompressed
  ''' bytes 64 at a time until Read returns 0.
  ''' </summary>
  Public Function Decompress(ByVal data() As Byte) As Byte()
    Dim bufferSize As Integer
    Dim outputstream, stream As IO.Stream
    stream = New MemoryStream
    stream.Write(data, 0, data.Length)
    stream.Position = 0
    outputstream = New GZipStream(stream, CompressionMode.Decompress, True)
    Dim mstream = New MemoryStream
    bufferSize = 64
    Dim ReadBuffer(bufferSize - 1) As Byte
    Dim count As Integer = -1
    count = outputstream.Read(ReadBuffer, 0, ReadBuffer.Length)

    Do While (count > 0)
      mstream.Write(ReadBuffer, 0, count)
      count = outputstream.Read(ReadBuffer, 0, ReadBuffer.Length)
    Loop

    outputstream.Close()

    Return mstream.ToArray()

  End Function

End Class
