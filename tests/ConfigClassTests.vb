
''' <summary>
''' Checks that a setting is written to the registry in a form that does not show its text, and that
''' it reads back unchanged. It also checks that unreadable or never-written values come back as
''' Nothing.
''' </summary>
Public Class ConfigClassTests
    Shared Sub New()
        TestEnvironment.Prepare()
    End Sub

    <Fact>
    Public Sub StoresASettingEncryptedAndReadsItBack()
        Dim Cfg As New ValmeRa.ConfigClass
        Dim Settings As New Hashtable
        Settings.Add("TextBoxMOSSServer", "http://localhost")
        Assert.True(Cfg.SetAppSetting("Settings", Settings))
        Dim Raw As Byte() = Cfg.GetRegBranch("Software\TortaNix\FileSync\AppSettings").GetValue("Settings")
        Assert.DoesNotContain("localhost", System.Text.Encoding.ASCII.GetString(Raw))
        Assert.Equal("http://localhost", CType(Cfg.GetAppSetting("Settings"), Hashtable)("TextBoxMOSSServer"))
    End Sub

    <Fact>
    Public Sub AValueThatCannotBeReadComesBackAsNothing()
        Dim Cfg As New ValmeRa.ConfigClass
        ' Three raw bytes written around the class cannot be decoded as a setting, so reading them
        ' must yield Nothing rather than an error.
        Cfg.GetRegBranch("Software\TortaNix\FileSync\AppSettings").SetValue("Broken", New Byte() {1, 2, 3}, Microsoft.Win32.RegistryValueKind.Binary)
        Assert.Null(Cfg.GetAppSetting("Broken"))
        Assert.Null(Cfg.GetAppSetting("NeverWritten"))
    End Sub
End Class
