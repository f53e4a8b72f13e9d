Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What every test shares: the run's own registry, SharePoint store and PATH (set before the first
''' registry use), one UI thread, and a timer on it that answers the modal windows the program opens.
''' </summary>
Public Module TestEnvironment
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "valmera-tests-" & Guid.NewGuid.ToString("N"))
    Private UiThread As Thread
    Private ReadOnly Work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private Answers As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private AnswerTimer As System.Windows.Forms.Timer
    Public AboutBoxesClosed As Integer
    Public MessagesAnswered As Integer
    ''' <summary>
    ''' The log and progress of the last status window, read as it closed.
    ''' </summary>
    Public StatusLog As String
    Public StatusProgress As Integer

    Sub New()
        Directory.CreateDirectory(Root)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                            Try
                                                                Directory.Delete(Root, True)
                                                            Catch ex As Exception
                                                            End Try
                                                        End Sub
        If Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH") Is Nothing Then
            Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Root, "registry"))
        End If
        Environment.SetEnvironmentVariable("SHAREPOINT_STORE", Path.Combine(Root, "store"))
        Dim Bin As String = Directory.CreateDirectory(Path.Combine(Root, "bin")).FullName
        For Each Program As String In {"explorer", "IExplore"}
            File.WriteAllText(Path.Combine(Bin, Program), "#!/bin/sh" & vbLf & "echo """ & Program & " $*"" >> """ & Path.Combine(Root, "launched.txt") & """" & vbLf)
            Diagnostics.Process.Start("chmod", "+x """ & Path.Combine(Bin, Program) & """").WaitForExit()
        Next
        Environment.SetEnvironmentVariable("PATH", Bin & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>
    ''' Does nothing itself: calling it puts the settings above in place, for a test that touches
    ''' the registry before it uses anything else of this module.
    ''' </summary>
    Public Sub Prepare()
    End Sub

    ''' <summary>
    ''' A new folder of the test's own under the run's folder.
    ''' </summary>
    Public Function NewFolder(ByVal Name As String) As String
        Dim Dir As String = Path.Combine(Root, Name & "-" & Guid.NewGuid.ToString("N").Substring(0, 6))
        Directory.CreateDirectory(Dir)
        Return Dir
    End Function

    ''' <summary>
    ''' Runs Body on the UI thread that every test shares, and rethrows what it throws.
    ''' </summary>
    Public Sub OnUi(ByVal Body As Action)
        If UiThread Is Nothing Then
            UiThread = New Thread(Sub()
                                      AnswerTimer = New System.Windows.Forms.Timer With {.Interval = 100}
                                      AddHandler AnswerTimer.Tick, AddressOf AnswerTick
                                      AnswerTimer.Start()
                                      For Each Item As Action In Work.GetConsumingEnumerable
                                          Item()
                                      Next
                                  End Sub)
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.IsBackground = True
            UiThread.Start()
        End If
        Dim Failure As Exception = Nothing
        Dim Done As New ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         Body()
                     Catch ex As Exception
                         Failure = ex
                     Finally
                         Answers.Clear()
                         Done.Set()
                     End Try
                 End Sub)
        ' A window left open that no answer closes would block the UI thread for good.
        If Not Done.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("The UI thread is blocked, most likely by an open modal window.")
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>
    ''' Answers the next open form that Match picks with Act, once.
    ''' </summary>
    Public Sub Answer(ByVal Match As Func(Of Form, Boolean), ByVal Act As Action(Of Form))
        Answers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Match, Act))
    End Sub

    ''' <summary>
    ''' Answers the next message box whose text contains Text by clicking Button, and counts it in
    ''' MessagesAnswered.
    ''' </summary>
    Public Sub AnswerMessage(ByVal Text As String, ByVal Button As String)
        Answer(Function(f) f.GetType.Name = "MessageBoxForm" AndAlso CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)).Contains(Text),
               Sub(f)
                   MessagesAnswered += 1
                   Click(f, Button)
               End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next input box by typing Value and clicking OK.
    ''' </summary>
    Public Sub AnswerInput(ByVal Value As String)
        Answer(Function(f) f.GetType Is GetType(Form) AndAlso f.Controls.OfType(Of TextBox).Any,
               Sub(f)
                   f.Controls.OfType(Of TextBox).First.Text = Value
                   Click(f, "OK")
               End Sub)
    End Sub

    Private Sub AnswerTick(ByVal sender As Object, ByVal e As EventArgs)
        Dim Open As Form() = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToArray
        For Each f As Form In Open
            Dim Answered As Boolean = False
            For Each Pending In Answers.ToArray
                If Pending.Key.Invoke(f) Then
                    Answers.Remove(Pending)
                    Pending.Value.Invoke(f)
                    Answered = True
                    Exit For
                End If
            Next
            If Answered Then Continue For
            ' The About box opens at start and before every transfer: OK closes it.
            If TypeOf f Is ValmeRa.AboutDemoForm Then
                AboutBoxesClosed += 1
                Click(f, "OK")
            End If
            ' A finished transfer counts down before its status window closes: Cancel closes it now.
            If TypeOf f Is ValmeRa.StatusForm AndAlso CType(f, ValmeRa.StatusForm).ButtonAdvCancel.Text.StartsWith("Closing") Then
                StatusLog = CType(f, ValmeRa.StatusForm).TextBoxExt1.Text
                StatusProgress = CType(f, ValmeRa.StatusForm).ProgressBarAdv1.Value
                CType(f, ValmeRa.StatusForm).ButtonAdvCancel.PerformClick()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The addresses handed to explorer and IExplore since the last call: the test run puts
    ''' programs of those names first on the PATH that write them down.
    ''' </summary>
    Public Function Launched() As String
        Dim Record As String = Path.Combine(Root, "launched.txt")
        WaitFor(Function() File.Exists(Record), 5)
        Thread.Sleep(300)
        Dim Text As String = If(File.Exists(Record), File.ReadAllText(Record), "")
        File.Delete(Record)
        Return Text
    End Function

    ' A file of Size bytes at Folder/Name, last written at Modified when that is given.
    Public Function WriteFile(ByVal Folder As String, ByVal Name As String, Optional ByVal Modified As Date = Nothing, Optional ByVal Size As Integer = 10) As String
        Dim FilePath As String = Path.Combine(Folder, Name)
        Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
        File.WriteAllBytes(FilePath, Enumerable.Repeat(CByte(65), Size).ToArray)
        If Modified <> Nothing Then File.SetLastWriteTime(FilePath, Modified)
        Return FilePath
    End Function

    ''' <summary>
    ''' Clicks the button whose text (without its access key) is Text.
    ''' </summary>
    Public Sub Click(ByVal Parent As Control, ByVal Text As String)
        For Each Child As Control In Parent.Controls
            If TypeOf Child Is Button AndAlso Child.Text.Replace("&", "") = Text Then
                CType(Child, Button).PerformClick()
                Return
            End If
            Click(Child, Text)
        Next
    End Sub

    ''' <summary>
    ''' Pumps messages until Condition holds; False after Seconds.
    ''' </summary>
    Public Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 30) As Boolean
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do Until Condition()
            If Now > Until Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function
End Module
