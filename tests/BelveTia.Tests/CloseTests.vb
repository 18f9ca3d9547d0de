''' <summary>
''' Closing the window, and the error path; both end the process, so they run in a child
''' process.
''' </summary>
Public Class CloseTests

    ''' <summary>
    ''' Hands the child a settings folder, so the parent can read what the child wrote there after
    ''' it ended.
    ''' </summary>
    Private Shared Function InFolder(Folder As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"BELVETIA_TEST_FOLDER", Folder}}
    End Function

    <Fact>
    Public Sub ClosingWritesTheSensorFileSavesHomeAsLastPanelAndEnds()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "BelveTia.Tests", Guid.NewGuid().ToString("N")) & "/"

        Dim Run = RunScenario("CloseTests.CloseTheWindow", "", InFolder(Folder))

        Assert.Equal(0, Run.ExitCode)
        Assert.Contains("ENDED Home", Run.Output)
        Dim Written As New Xml.XmlDocument
        ' The sensor file was deleted before closing, so the one XML file here was written by the
        ' close and holds the edited index 4; Single fails on none or several.
        Written.Load(Directory.GetFiles(Folder, "*.xml").Single())
        Assert.Equal("4", Written.SelectSingleNode("//Sensor0/Index").InnerText)
    End Sub

    Friend Shared Sub CloseTheWindow()
        Dim Start As New Behind(Environment.GetEnvironmentVariable("BELVETIA_TEST_FOLDER"))
        Start.WriteSensors("-1 -1 89")
        ' Stored as last panel so that the "ENDED Home" report shows that closing overwrote it.
        Settings.LastActivPanel = "Settings"
        Settings.Save()
        Dim Form As FrmHaupt = Start.Start()
        Form.DGVPortsSettings.Rows(0).Cells("Index").Value = "4"
        ' Deleted so that only the close can bring the sensor file back.
        File.Delete(SettingsFilePath())
        AtExit(Function()
                   ' Reload reads what was stored, not the values held in memory.
                   Settings.Reload()
                   Return "ENDED " & Settings.LastActivPanel
               End Function)
        Form.Close()
    End Sub

    <Fact>
    Public Sub ClosingSavesTheSettingsThatAFreshUserLeftUnchangedWithTheirValues()
        Dim Run = RunScenario("CloseTests.CloseAsAFreshUser")

        ' Language, axis and feature name are read back from the store, which held none before the
        ' close.
        Assert.Contains("ENDED 10 53 E", Run.Output)
    End Sub

    Friend Shared Sub CloseAsAFreshUser()
        Dim Start As New Behind
        Start.WriteSensors("-1 -1 89")
        ' Mono keeps the settings in <local application data>/<company>/<exe>_Url_<hash>/user.config.
        Settings.Save()
        ' Removing every stored user.config and then reloading leaves no stored value, as for a
        ' fresh user.
        For Each Stored As String In Directory.GetFiles(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "BelveTia.Tests"), "user.config", SearchOption.AllDirectories)
            File.Delete(Stored)
        Next
        Settings.Reload()
        Dim Form As FrmHaupt = Start.Start()
        AtExit(Function()
                   Settings.Reload()
                   Return "ENDED " & Settings.LanguageName & " " & Settings.LastAxis & " " & Settings.FeatureName
               End Function)
        Form.Close()
    End Sub

    <Fact>
    Public Sub AnErrorIsShownAndLoggedWhileTheMeasuringProgramRunsAndTheProgramEndsInEveryCase()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "BelveTia.Tests", Guid.NewGuid().ToString("N")) & "/"
        Dim Silent = RunScenario("CloseTests.FailInTheProgram", "", InFolder(Folder))
        ' Without a measuring program running, the error ends the program silently: exit code 0,
        ' no Debug.txt, and the scenario never reaches CONTINUED.
        Assert.Equal({0, 0}, {Silent.ExitCode, Directory.GetFiles(Folder, "Debug.txt").Length})
        Assert.DoesNotContain("CONTINUED", Silent.Output)

        Dim MeasuringProgram As String = Path.Combine(Path.GetTempPath(), "BelveTia.Tests", "PCDLRN")
        ' A copy of sleep named PCDLRN, run for 120 seconds, gives a process of that name, so the
        ' measuring program counts as running.
        File.Copy("/bin/sleep", MeasuringProgram, True)
        Using Running As Process = Process.Start(MeasuringProgram, "120")
            Try
                Dim Shown = RunScenario("CloseTests.FailInTheProgram", "", InFolder(Folder))

                ' Now the error box is shown once, and the form is hidden when the process ends.
                Assert.Contains("ENDED Hidden Messages=1", Shown.Output)
                Dim Log As String() = File.ReadAllLines(Folder & "Debug.txt")
                ' The log's first line holds date, time, a text and a four-part version; the stack
                ' trace follows.
                Assert.Matches("^\d\d\.\d\d\.\d{4}    \d\d:\d\d:\d\d          .+          Version \d+\.\d+\.\d+\.\d+$", Log(0))
                Assert.Contains("at BelveTia.mdlSprache.SetMenuLanguageStrings", String.Join(vbLf, Log.Skip(1)))
            Finally
                ' Killed even when an assertion fails, so sleep does not outlive the test.
                Running.Kill()
            End Try
        End Using
    End Sub

    Friend Shared Sub FailInTheProgram()
        Dim Start As New Behind(Environment.GetEnvironmentVariable("BELVETIA_TEST_FOLDER"))
        Dim Form As FrmHaupt = Start.Start()
        Dim Messages As New List(Of String)
        AtExit(Function() "ENDED " & If(Form.Visible, "Shown", "Hidden") & " Messages=" & Messages.Count)
        ' An unknown language name makes SetMenuLanguageStrings fail, which the log's stack trace
        ' then names.
        Settings.LanguageName = "none"
        MessagesWhile(AddressOf SetMenuLanguageStrings, Messages)
        ' The silent run asserts this line absent, so there the error ends the process before it.
        Console.WriteLine("CONTINUED")
    End Sub

End Class
