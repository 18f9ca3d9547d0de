''' <summary>
''' The start.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub TheProgramStartedWithoutArgumentsEndsByItselfAtTheLicenceCheck()
        ' The language resource sits at a fixed absolute path. It is deleted so that the run must
        ' write it again, starting with ":[Menu]".
        Dim Language As String = "/Contoso/BelveTia/LanguageFiles/resource.dll"
        If File.Exists(Language) Then File.Delete(Language)

        ' Without arguments the program ends by itself with exit code 0 and prints the licence
        ' text.
        Dim Run = RunProgram("BelveTia.exe", "")

        Assert.Equal(0, Run.ExitCode)
        Assert.Contains("no valid licence", Run.Output)
        Assert.StartsWith(":[Menu]", File.ReadAllText(Language))
    End Sub

    <Fact>
    Public Sub TheStartShowsTheStoredSettings()
        Dim Run = RunScenario("StartTests.StartWithStoredSettings")

        Assert.Contains("9600|8|Odd|One|RequestToSend|True|192|12.5|E2", Run.Output)
    End Sub

    Friend Shared Sub StartWithStoredSettings()
        ' The values are saved to the file so that the form's load reads them from there rather
        ' than from memory.
        DefaultSettings()
        With Settings
            .BaudRate = 9600
            .DataBits = 8
            .Parity = 1
            .StopBits = 1
            .Handshake = 2
            .WithMechanicalButton = True
            .LastNominalValue = "12.5"
            .FeatureName = "E2"
            .Save()
        End With
        Dim Form As FrmHaupt = Global.BelveTia.My.MyProject.Forms.FrmHaupt
        ' The joined values are matched against one "|"-separated line. Parity 1 shows as "Odd"
        ' and the button option puts the read icon at 192.
        AtExit(Function() String.Join("|", Form.TbxBaudRate.Text, Form.TbxDataBits.Text, Form.CbxParity.Text, Form.CbxStopBits.Text, Form.CbxHandshakes.Text,
                                      Form.ChkWithMechanicalButton.Checked, Form.PicReadForMeasurementData.Left, Form.TbxNominal.Text, Form.TbxFeatureName.Text))
        ' Showing the form runs its load, which fills the controls from the saved settings.
        Form.Show()
    End Sub

    <Fact>
    Public Sub BehindTheLicenceTheLoadShowsTheLastPanelInTheChosenLanguage()
        Using TwinTo20 As New Device("1.5")
            Dim Run = RunScenario("StartTests.StartBehindTheLicence", "", OnPort(TwinTo20.Port))

            Assert.Contains("DONE|False|True|False|False|Einstellungen|True", Run.Output)
        End Using
    End Sub

    Friend Shared Sub StartBehindTheLicence()
        Dim Start As New Behind
        Start.WriteSensors(DevicePort() & " 1 89")
        ' The stored last panel "Settings" and language "9" should reopen the Settings panel
        ' titled "Einstellungen". With its one sensor connected, the read icon is enabled.
        Settings.LastActivPanel = "Settings"
        Settings.LanguageName = "9"
        Dim Form As FrmHaupt = Start.Start()
        Console.WriteLine(String.Join("|", "DONE", Form.PanHome.Visible, Form.PanSettings.Visible, Form.PanPCDLRN.Visible, Form.PanInfoAbout.Visible,
                                      Form.LblSettings.Text, Form.PicReadForMeasurementData.Enabled))
    End Sub

End Class
