''' <summary>
''' Points Mono's registry at a folder of the test run's own before the first registry use.
''' </summary>
Public Module TestEnvironment
    Private Prepared As Boolean

    Public Sub Prepare()
        If Prepared Then Return
        Prepared = True
        Dim Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "valmera-tests-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(Dir)
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", IO.Path.Combine(Dir, "registry"))
    End Sub
End Module
