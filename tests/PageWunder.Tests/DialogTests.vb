Imports Microsoft.Win32

<Collection("Editor")>
Public Class DialogTests
    Implements IDisposable
    Private Shared ReadOnly Stubs As String = FindStubs()
    Private Shared ReadOnly BrowserLog As String = IO.Path.Combine(IO.Path.GetTempPath(), "pagewunder-iexplore.log")

    Private Shared Function FindStubs() As String
        Dim Folder As String = IO.Path.GetDirectoryName(GetType(DialogTests).Assembly.Location)
        Do Until IO.Directory.Exists(IO.Path.Combine(Folder, "stubs"))
            Folder = IO.Path.GetDirectoryName(Folder)
        Loop
        Return IO.Path.Combine(Folder, "stubs")
    End Function

    Public Sub New()
        ' The browser stand-in in stubs/ takes the place of iexplore.exe, as the README starts it.
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(Stubs) Then
            Environment.SetEnvironmentVariable("PATH", Stubs & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        Environment.SetEnvironmentVariable("IEXPLORE_LOG", BrowserLog)
        IO.File.Delete(BrowserLog)
    End Sub

    Private Shared Sub ForgetTheInstall()
        Registry.LocalMachine.DeleteSubKeyTree("software\Contoso Labs", False)
    End Sub

    Private Shared Function Press(Of T As Form)(ByVal Which As Func(Of T, Button)) As Action
        Return Sub() Which(CType(WaitForForm(Function(f) TypeOf f Is T), T)).PerformClick()
    End Function

    Private Shared Sub Start(ByVal ParamArray Steps() As Action)
        Dim Shown As New Splash
        WhileRunning(Sub() Shown.Show(), Steps)
        Shown.Close()
    End Sub

    <Fact>
    Public Sub AFirstStartAsksForTheLicenceAndTheThemeThenASecondStartDoesNot()
        ForgetTheInstall()
        Dim Seen As New List(Of String)
        Try
            Start(Press(Of LicenseAgreement)(Function(f) f.AgreeButton), Press(Of SelectTheme)(Function(f) f.WhiteButton),
                  Reply(DialogResult.OK, Seen), Reply(DialogResult.No, Seen))
            Assert.Equal("Agreed", GetSetting("LA"))
            Assert.Equal("White", GetSetting("Theme"))
            Assert.Equal(Date.Today, CDate(GetSetting("InstDate")))
            Assert.Equal("""" & Application.ExecutablePath & """ ""%l"" ", Registry.ClassesRoot.OpenSubKey("Page Wunder\shell\open\command").GetValue(""))
            Assert.Contains("This is day 1 of Your 30 day trial period", Seen(0))
            Assert.Contains("Do you have a registration key", Seen(1))
            Seen.Clear()
            ' During the trial, Cancel in the key dialog goes on to the editor.
            SetSetting("InstDate", Date.Today.AddDays(-3))
            Start(Reply(DialogResult.OK, Seen), Reply(DialogResult.Yes, Seen), Press(Of RegKey)(Function(f) f.CloseButton))
            Assert.Contains("This is day 4", Seen(0))
            Assert.Equal(2, Seen.Count)
        Finally
            SetSetting("Theme", "Black")
        End Try
    End Sub

    <Fact>
    Public Sub AnEmptyKeyIsRejectedBeforeAnyRequest()
        ForgetTheInstall()
        Dim Seen As New List(Of String)
        Dim Dialog As New RegKey
        WhileRunning(Sub() Dialog.ShowDialog(), Press(Of RegKey)(Function(f) f.ActivateButton), Reply(DialogResult.OK, Seen), Press(Of RegKey)(Function(f) f.CloseButton))
        Assert.Contains("Please enter your registration key", Seen.Single())
        Assert.Null(GetSetting("ACT"))
    End Sub

    <Fact>
    Public Sub AKeyIsRefusedWhenTheLicenceServerDoesNotAccept()
        ForgetTheInstall()
        Dim Seen As New List(Of String)
        Dim Dialog As New RegKey
        Dialog.KeyBox.Text = "ABCD-1234-EFGH"
        WhileRunning(Sub() Dialog.ShowDialog(), Press(Of RegKey)(Function(f) f.ActivateButton), Reply(DialogResult.OK, Seen), Press(Of RegKey)(Function(f) f.CloseButton))
        Assert.Contains("could not be activated", Seen.Single())
        Assert.Null(GetSetting("ACT"))
    End Sub

    Private ReadOnly Started As New List(Of Process)

    ''' <summary>A program that a failed test left running would take the next tests' pointer.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Program As Process In Started
            If Not Program.HasExited Then Program.Kill()
            Program.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Starts the program as a user does, with a registry of its own holding the given settings.
    ''' </summary>
    Private Function StartProgram(ByVal Settings As String) As Process
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "pagewunder-child-registry")
        If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
        Dim Key As String = IO.Path.Combine(Folder, "LocalMachine/software/contoso labs/page wunder")
        IO.Directory.CreateDirectory(Key)
        IO.File.WriteAllText(IO.Path.Combine(Key, "values.xml"), "<values>" & Settings & "</values>")
        Dim Info As New ProcessStartInfo("mono", """" & GetType(Splash).Assembly.Location & """") With {.UseShellExecute = False}
        Info.EnvironmentVariables("MONO_REGISTRY_PATH") = Folder
        Info.EnvironmentVariables("PATH") = Environment.GetEnvironmentVariable("PATH")
        Info.EnvironmentVariables("IEXPLORE_LOG") = BrowserLog
        Started.Add(Process.Start(Info))
        Return Started.Last()
    End Function

    ''' <summary>
    ''' Acts with xdotool on the program started apart, at a user's pace; this host takes no part.
    ''' </summary>
    Private Shared Sub Drive(ByVal Arguments As String)
        Process.Start(New ProcessStartInfo("timeout", "20 xdotool " & Arguments) With {.UseShellExecute = False}).WaitForExit()
        Threading.Thread.Sleep(300)
    End Sub

    Private Shared Function Setting(ByVal Name As String, ByVal Value As String) As String
        Return "<value name=""" & Name & """ type=""string"">" & Value & "</value>"
    End Function

    <Fact>
    Public Sub DeclineEndsTheProgram()
        Dim Program As Process = StartProgram("")
        Drive("search --sync --onlyvisible --name ""Page Wunder Licence Agreement"" mousemove --window %1 430 282 click 1")
        Assert.True(Program.WaitForExit(15000))
    End Sub

    Private Shared ReadOnly TrialOver As String = Setting("LA", "Agreed") & Setting("Theme", "Black") & Setting("InstDate", CStr(Date.Today.AddDays(-31)))

    <Fact>
    Public Sub AfterTheTrialAKeyThatIsRefusedThenCancelEndsTheProgram()
        Dim Program As Process = StartProgram(TrialOver)
        Dim KeyDialog As String = "search --sync --onlyvisible --name ""Enter Registration Key"" "
        Drive("search --sync --onlyvisible --name ""Trial Period Expired"" windowfocus --sync sleep 0.5 key Return")
        Drive("search --sync --onlyvisible --name ""Go Retail!"" windowfocus --sync sleep 0.5 key Return")
        Drive(KeyDialog & "windowfocus --sync type ABCD-1234")
        Drive(KeyDialog & "mousemove --window %1 157 82 click 1")
        Drive("search --sync --onlyvisible --name ""^Registration$"" mousemove --window %1 156 78 click 1")
        Assert.False(Program.HasExited)
        Drive(KeyDialog & "mousemove --window %1 242 82 click 1")
        Assert.True(Program.WaitForExit(15000))
        Assert.Contains("http://www.site-builder.example", IO.File.ReadAllText(BrowserLog))
    End Sub

    <Fact>
    Public Sub NoKeyAfterTheTrialEndsTheProgram()
        Dim Program As Process = StartProgram(TrialOver)
        Drive("search --sync --onlyvisible --name ""Trial Period Expired"" windowfocus --sync key Tab space")
        Drive("search --sync --onlyvisible --name ""Go Retail!"" windowfocus --sync key Tab space")
        Assert.True(Program.WaitForExit(15000))
    End Sub

    <Fact>
    Public Sub TheHelpLinkOpensTheHelpSite()
        Run(MainEditor, "Link_Help_LinkClicked", MainEditor.Link_Help, Nothing)
        Pump(500)
        Assert.Contains("http://www.help-site.example/help", IO.File.ReadAllText(BrowserLog))
    End Sub
End Class
