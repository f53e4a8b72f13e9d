Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Public Class ConfigClass
  ''' <summary>
  ''' Every setting is stored below this path under HKEY_LOCAL_MACHINE, with one subkey per service
  ''' name added by SetRegSetting and GetRegSetting.
  ''' </summary>
  Private Const RegBranch = "Software\TortaNix\FileSync"
  Private RootBranch As RegistryKey = Registry.LocalMachine
  ''' <summary>
  ''' The key and the IV are both derived from the machine name, so a stored value decrypts only
  ''' where the machine name is the same.
  ''' </summary>
  Private C As New Cryptography(Environment.MachineName, Environment.MachineName)
  ''' <summary>
  ''' Opens the subkey for writing and creates it if it is absent. Any exception, such as lacking
  ''' write access, makes this return Nothing.
  ''' </summary>
  Function GetRegBranch(ByVal KeyPath As String) As RegistryKey
    Try
      Dim TempKey As RegistryKey = RootBranch.OpenSubKey(KeyPath, True)
      If IsNothing(TempKey) Then
        TempKey = RootBranch.CreateSubKey(KeyPath)  'Attempt to create on our behalf
      End If
      Return TempKey
    Catch Ex As Exception
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Reverses SetRegKey. A missing branch, a missing value or bytes that fail to decrypt or
  ''' deserialize all end as Nothing.
  ''' </summary>
  Function GetRegKey(ByVal KeyPath As String, ByVal Key As String) As Object
    Try
      Return DeSerializeObject(GetRegBranch(KeyPath).GetValue(Key))
    Catch Ex As Exception
    End Try
    Return Nothing
  End Function
  Sub SetRegKey(ByVal KeyPath As String, ByVal Key As String, ByVal value As Object)
    Try
      Dim TempKey As RegistryKey = GetRegBranch(KeyPath)
      ' Values are stored as binary after SerializeObject has serialized, compressed and encrypted
      ' them.
      TempKey.SetValue(Key, SerializeObject(value), RegistryValueKind.Binary)
    Catch Ex As Exception
    End Try
  End Sub


  ''' <summary>
  ''' Decrypts the bytes, which also decompresses them, then deserializes the result. The input must
  ''' come from SerializeObject on an instance built with the same machine name.
  ''' </summary>
  Function DeSerializeObject(ByVal SrcBytes() As Byte) As Object
    Try
      Dim formatter As New BinaryFormatter
      Dim stream As New MemoryStream(C.deCryptBytes(SrcBytes))
      Return formatter.Deserialize(stream)
    Catch ex As Exception
    End Try
    Return Nothing
  End Function
  Function SerializeObject(ByVal SrcObj As Object) As Byte()
    Try
      Dim formatter As New BinaryFormatter
      Dim stream As New MemoryStream
      formatter.Serialize(stream, SrcObj)
      Return C.enCryptBytes(stream.ToArray)
    Catch ex As Exception
    End Try
    Return Nothing
  End Function


  ''' <summary>
  ''' The value goes under the AppSettings subkey of RegBranch, using key as the value name.
  ''' </summary>
  Function SetAppSetting(ByVal key As String, ByVal value As Object) As Boolean
    Return SetRegSetting("AppSettings", key, value)
  End Function

  Function GetAppSetting(ByVal key As String) As Object
    Return GetRegSetting("AppSettings", key)
  End Function


  ''' <summary>
  ''' SetRegKey catches its own exceptions, so this returns True whether or not the value was
  ''' written.
  ''' </summary>
  Function SetRegSetting(ByVal ServiceName As String, ByVal key As String, ByVal value As Object) As Boolean
    Dim KPath As String = RegBranch & "\" & ServiceName
    Try
      SetRegKey(KPath, key, value)
      Return True
    Catch Ex As Exception
    End Try
    Return False
  End Function
  Function GetRegSetting(ByVal ServiceName As String, ByVal ServiceSetting As String) As Object
    Dim KPath As String = RegBranch & "\" & ServiceName
    Try
      Return GetRegKey(KPath, ServiceSetting)
    Catch Ex As Exception
    End Try
    Return Nothing
  End Function
End Class
