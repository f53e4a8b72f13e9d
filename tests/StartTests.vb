Imports System.IO
Imports System.Diagnostics

''' <summary>
''' Start and Exit run in processes of their own, because Exit ends the process (End).
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' The test assembly runs itself under mono as a separate process, with Scenario as its
    ''' argument. MONO_REGISTRY_PATH points that process at the given registry folder. Standard
    ''' output is read to its end before standard error, and the run must exit within 60 seconds.
    ''' </summary>
    Private Function RunProgram(ByVal Registry As String, ByVal Scenario As String) As String
        Dim Info As New ProcessStartInfo("mono", """" & New Uri(GetType(StartTests).Assembly.CodeBase).LocalPath & """ " & Scenario)
        Info.UseShellExecute = False
        Info.RedirectStandardOutput = True
        Info.RedirectStandardError = True
        Info.EnvironmentVariables("MONO_REGISTRY_PATH") = Registry
        Using Child As Process = Process.Start(Info)
            Dim Output As String = Child.StandardOutput.ReadToEnd & Child.StandardError.ReadToEnd
            Assert.True(Child.WaitForExit(60000))
            Return Output
        End Using
    End Function

    <Fact>
    Public Sub StartMakesTheTrialRecordAndExitSavesTheSettingsTheNextStartRestores()
        ' Both runs use this registry folder. That is how the second start can find what the first
        ' exit saved.
        Dim Registry As String = NewFolder("registry")
        Dim First As String = RunProgram(Registry, "start-and-exit")
        Assert.True(First.Contains("trial record: True"), First)
        Assert.Contains("about box: True", First)
        Assert.Contains("local drives: True", First)
        Dim Second As String = RunProgram(Registry, "start-and-exit")
        ' The second run must report the address saved by the first run's exit as restored.
        Assert.Contains("restored: http://saved.example True", Second)
    End Sub
End Class
