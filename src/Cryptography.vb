Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.Compression

Public Class Cryptography
  ''' <summary>
  ''' One TripleDES provider is shared. Each encrypt or decrypt call builds its transform from the
  ''' current desKey and desIV.
  ''' </summary>
  Dim DES As New TripleDESCryptoServiceProvider
  Const keyLength As Short = 15 'TripleDES encryption => 16 bytes key Length
  ''' <summary>
  ''' Both arrays hold keyLength + 1 = 16 bytes, which the property setters fill from a 16-byte MD5
  ''' digest.
  ''' </summary>
  Dim desKey(keyLength) As Byte
  Dim desIV(keyLength) As Byte
  Dim m_passPhraseKey As String
  Dim m_passPhrase As String
  Public Sub New(ByVal p1 As String, ByVal p2 As String)
    passPhrase = p1
    passPhraseKey = p2
  End Sub
  Public Property passPhrase() As String
    Get
      Return m_passPhrase
    End Get
    Set(ByVal Value As String)
      ' Setting the pass phrase rebuilds the key: the MD5 of its UTF-8 bytes is copied byte for
      ' byte into desKey. Data encrypted under an earlier pass phrase no longer decrypts with this
      ' instance.
      m_passPhrase = Value
      Dim tmpkey As Byte() = GetMD5(Value)
      Dim i As Integer = 0
      Do While i <= keyLength
        desKey(i) = tmpkey.GetValue(i)
        i += 1
      Loop
    End Set
  End Property
  Public Property passPhraseKey() As String
    Get
      Return m_passPhraseKey
    End Get
    Set(ByVal Value As String)
      ' MD5 yields 16 bytes, which is more than keyLength, so the IV becomes the full digest of
      ' this value.
      m_passPhraseKey = Value
      If GetMD5(Value).Length > keyLength Then
        Dim tmpkey As Byte() = GetMD5(Value)
        Dim i As Integer = 0
        Do While i <= keyLength
          desIV(i) = tmpkey.GetValue(i)
          i += 1
        Loop
      End If
    End Set
  End Property
  Public Function GetMD5(ByVal srcStr As String) As Byte()
    Dim MD5 As New MD5CryptoServiceProvider
    Dim encoding As New UTF8Encoding
    Return MD5.ComputeHash(encoding.GetBytes(srcStr))
  End Function
  Public Function Compress(ByVal InBytes() As Byte) As Byte()
    Dim memStream As New MemoryStream
    ' MemoryStream.ToArray still works after the gzip stream closes the memory stream, so
    ' leaveOpen False is fine here.
    Dim GZStream As New GZipStream(memStream, CompressionMode.Compress, False)
    GZStream.Write(InBytes, 0, InBytes.Length)
    GZStream.Flush()
    ' Closing writes the gzip footer, so ToArray must come after this call.
    GZStream.Close()
    Return memStream.ToArray()
  End Function
  Public Function DeCompress(ByVal InBytes() As Byte) As Byte()
    Dim GZStream As New GZipStream(New MemoryStream(InBytes), CompressionMode.Decompress)
    Dim memStream As New MemoryStream
    ' Reads in blocks until Read returns 0. The last pass writes zero bytes, which leaves
    ' memStream unchanged, and Do While size treats any nonzero count as True.
    Dim tmpBuffer(4096) As Byte
    Dim size As Integer = 1
    Do While size
      size = GZStream.Read(tmpBuffer, 0, tmpBuffer.Length)
      memStream.Write(tmpBuffer, 0, size)
    Loop
    GZStream.Dispose()
    Return memStream.ToArray()
  End Function
  ''' <summary>
  ''' Data is gzipped first and then encrypted. deCryptBytes undoes these steps in reverse order, so
  ''' both ends need the same key and IV.
  ''' </summary>
  Public Function enCryptBytes(ByVal myInBytes() As Byte) As Byte()
    Dim cryStream As CryptoStream
    Dim inBytes As Byte() = Me.Compress(myInBytes)
    Dim outStream As New MemoryStream
    cryStream = New CryptoStream(outStream, DES.CreateEncryptor(desKey, desIV), CryptoStreamMode.Write)
    cryStream.Write(inBytes, 0, inBytes.Length)
    ' FlushFinalBlock writes the padded last block. Without it, outStream would lack its final
    ' bytes.
    cryStream.FlushFinalBlock()
    Return outStream.ToArray
  End Function
  Public Function deCryptBytes(ByVal myBytes() As Byte) As Byte()
    Dim cryStream As CryptoStream
    Dim inStream As New MemoryStream
    'Write the CryptStream to inStream
    cryStream = New CryptoStream(inStream, DES.CreateDecryptor(desKey, desIV), CryptoStreamMode.Write)
    ' Decrypted bytes pass straight into inStream, so inStream ends up holding the gzip data that
    ' DeCompress expects.
    cryStream.Write(myBytes, 0, myBytes.Length)
    cryStream.FlushFinalBlock()

    cryStream.Close()
    ' ToArray on the next line still works on this closed MemoryStream.
    inStream.Close()
    'return deCompressed bytes
    Return DeCompress(inStream.ToArray())
  End Function

  ''' <summary>
  ''' asciiEnc selects ASCII, which turns non-ASCII characters into '?'. decryptString always
  ''' decodes as UTF-8, which reads ASCII bytes the same way.
  ''' </summary>
  Public Function encryptString(ByVal myStr As String, ByVal asciiEnc As Boolean) As Byte()
    Dim inBytes As Byte()
    If asciiEnc Then
      inBytes = New ASCIIEncoding().GetBytes(myStr)
    Else
      inBytes = New UTF8Encoding().GetBytes(myStr)
    End If
    Return enCryptBytes(inBytes)
  End Function

  Public Function decryptString(ByVal myBytes() As Byte) As String
    Dim inBytes As Byte() = deCryptBytes(myBytes)
    Return New UTF8Encoding().GetString(inBytes)
  End Function

  ''' <summary>
  ''' Returns the file's MD5 as 32 uppercase hex characters; a hash byte of 10, for example, becomes
  ''' "0A".
  ''' </summary>
  Public Function computeFileHash(ByVal md5File As String) As String
    Dim MD5Stream As New System.IO.MemoryStream
    Dim MD5Array() As Byte
    Dim crypt As CryptoStream = Nothing
    Dim MD5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider
    Dim fi As New IO.FileInfo(md5File)
    Dim s As IO.FileStream = fi.OpenRead
    Try
      ReDim MD5Array(1024)
      ' read up to the length of the file in 1K byte blocks
      While s.Position <> s.Length
        Dim n As Integer = s.Read(MD5Array, 0, 1024)
        ' Each block of up to 1024 bytes goes through a new CryptoStream over the same MD5 object.
        ' The MD5 object keeps its state between blocks, so the final hash covers the whole file.
        crypt = New CryptoStream(MD5Stream, MD5, CryptoStreamMode.Write)
        ' write the part of the file that has been read to the crypto stream
        crypt.Write(MD5Array, 0, n)
      End While
      ' an empty file is hashed through a stream that got no data
      If crypt Is Nothing Then crypt = New CryptoStream(MD5Stream, MD5, CryptoStreamMode.Write)
      ' flush the buffer thru the crypto stream
      crypt.FlushFinalBlock()
    Finally
      ' The file handle is released even if reading or hashing throws.
      s.Close()
    End Try
    Dim b As String = ""
    ' MD5.Hash holds the digest only once FlushFinalBlock has completed the transform.
    For i As Integer = LBound(MD5.Hash) To UBound(MD5.Hash)
      b = b & MD5.Hash(i).ToString("X2")
    Next
    Return b
  End Function
End Class
