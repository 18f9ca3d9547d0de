Imports System.Reflection

''' <summary>
''' The menu icons and the info icon's menu, and the Info panel.
''' </summary>
Public Class MenuTests

    Private Shared Function ShownPanels(Form As FrmHaupt) As Boolean()
        ' The flags come in this order: Home, Settings, PCDLRN, InfoAbout. Tests compare the whole
        ' array, so exactly one panel must be visible.
        Return {Form.PanHome.Visible, Form.PanSettings.Visible, Form.PanPCDLRN.Visible, Form.PanInfoAbout.Visible}
    End Function

    Private Shared Function InfoMenu(Form As FrmHaupt) As ToolStripItemCollection
        ' A left mouse-down on the info icon rebuilds taskmenu. Entry 0 is the manual and entry 1
        ' opens the Info panel.
        Raise(Form.PicInfoAbout, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Return Form.taskmenu.Items
    End Function

    <Fact>
    Public Sub EachIconShowsItsPanelAndLeavingSettingsSavesAndChecksTheSensors()
        Using Start As New Behind
            ' The file holds a single sensor row, so AppSettings.Sensors.Single() later returns
            ' exactly the row edited in the grid.
            Start.WriteSensors("-1 -1 89")
            Dim Form As FrmHaupt = Start.Start()

            Raise(Form.PicSettings, "OnClick")
            Assert.Equal({False, True, False, False}, ShownPanels(Form))
            Form.DGVPortsSettings.Rows(0).Cells("Index").Value = "3"
            ' The settings file is removed before the panel is left. Leaving still stores the
            ' edited index and produces exactly one message, menu string 1.
            File.Delete(SettingsFilePath())
            ' MessagesWhile collects the texts of the messages raised during the click, so the
            ' test can count and compare them.
            Dim Messages As List(Of String) = MessagesWhile(Sub() Raise(Form.PicPCDLRN, "OnClick"))
            Assert.Equal({False, False, True, False}, ShownPanels(Form))
            Assert.Equal("3", AppSettings.Sensors.Single().Index)
            Assert.Equal(Language_Strings_For_Menu(1), Messages.Single())

            Raise(Form.PicHome, "OnClick")
            Assert.Equal({True, False, False, False}, ShownPanels(Form))

            Dim Menu As ToolStripItemCollection = InfoMenu(Form)
            ' The info menu has exactly two entries: menu string 91 and the fixed product entry
            ' text.
            Assert.Equal({Language_Strings_For_Menu(91), "LanreFen HybridMeasurement"}, Menu.Cast(Of ToolStripItem).Select(Function(Item) Item.Text))
            Menu(1).PerformClick()
            Assert.Equal({False, False, False, True}, ShownPanels(Form))

            Raise(Form.PicInfoAbout, "OnMouseHover")
            ' ToolTip offers no public property for the text it shows, so the private field
            ' "tooltip_window" is read by reflection. If the ToolTip implementation in use has no
            ' such field, GetField returns Nothing and GetValue throws.
            Dim Tip As Object = GetType(ToolTip).GetField("tooltip_window", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Form.myToolTip)
            Assert.Equal(Language_Strings_For_Menu(92), CType(Tip, Control).Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheManualEntryOpensTheManualOfTheLanguage()
        ' A GUID in "N" format (32 hex digits, no hyphens) gives each run its own folder.
        Dim Viewer As String = Path.Combine(Path.GetTempPath(), "BelveTia.Tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Viewer)
        ' The shell script replaces xdg-open and appends its first argument to the file "opened".
        ' Each open of the manual therefore adds one line.
        File.WriteAllText(Path.Combine(Viewer, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & Viewer & "/opened""" & vbLf)
        ' The script must be executable before the first click, so the test waits for chmod to
        ' exit.
        Process.Start("chmod", "+x """ & Path.Combine(Viewer, "xdg-open") & """").WaitForExit()
        Dim SearchPath As String = Environment.GetEnvironmentVariable("PATH")
        ' The folder is put first on PATH, with the Unix ":" separator, so the script is found
        ' before any system xdg-open. The Finally block restores PATH even when an assertion
        ' fails.
        Environment.SetEnvironmentVariable("PATH", Viewer & ":" & SearchPath)
        Try
            ' Language "10" is run first, then "9". The expected file names keep this order.
            For Each Language In {"10", "9"}
                Using Start As New Behind
                    Settings.LanguageName = Language
                    Dim Form As FrmHaupt = Start.Start()
                    InfoMenu(Form)(0).PerformClick()
                End Using
            Next
            ' The script may write after PerformClick returns, so the test polls until both lines
            ' are present.
            Assert.True(WaitFor(Function() File.Exists(Viewer & "/opened") AndAlso File.ReadAllLines(Viewer & "/opened").Length = 2))
            ' Backslashes are turned into slashes so that Path.GetFileName on Unix also splits a
            ' Windows-style path, for example "a\b\User Manual.pdf" gives "User Manual.pdf".
            Assert.Equal({"User Manual.pdf", "Bedienerhandbuch.pdf"}, File.ReadAllLines(Viewer & "/opened").Select(Function(Opened) Path.GetFileName(Opened.Replace("\", "/"))))
        Finally
            Environment.SetEnvironmentVariable("PATH", SearchPath)
        End Try
    End Sub

    <Fact>
    Public Sub TheInfoPanelShowsTheLicenceAndTheProduct()
        Using Start As New Behind
            With Start.Licence
                .CustomerName = "Customer Ltd"
                .Plant = "Plant 2"
                ' The assertions below expect "Unbegrenzt" to be shown as "Unlimited", Volume 2 as
                ' "Department" and Type 1 as "Full licence".
                .ExpiryDate = "Unbegrenzt"
                .DongleID = "D-1234"
                .OrderNumber = "4711"
                .Version = "1"
                .Volume = 2
                .Type = 1
            End With
            Dim Form As FrmHaupt = Start.Start()
            InfoMenu(Form)(1).PerformClick()

            Assert.Equal({"Customer Ltd", "Plant 2", "Unlimited", "D-1234", "4711", "1", "Department", "Full licence"},
                         {Form.ValueCustomer.Text, Form.ValuePlant.Text, Form.ValueELicenseExpireDate.Text, Form.ValueDongleOrEID.Text, Form.ValueOrderNumber.Text, Form.ValueLicenseVersion.Text, Form.ValueLicenseScope.Text, Form.ValueLicenseType.Text})
            Dim Info = Global.BelveTia.My.MyProject.Application.Info
            Assert.Equal({Info.ProductName, Info.CompanyName, Info.Copyright}, {Form.LabelProductName.Text, Form.LabelCompanyName.Text, Form.LabelCopyright.Text})
            ' The version label must begin with the version text, three spaces, and the
            ' executable's last write time in UTC formatted "MMMM dd yyyy". Only the start of the
            ' label is checked.
            Assert.StartsWith(MainFormVersion(True) & "   " & File.GetLastWriteTimeUtc(AppSettings.StartUpPath & Info.AssemblyName & ".exe").ToString("MMMM dd yyyy"), Form.LabelVersion.Text)
            Assert.StartsWith("BelveTia reads measured values from sensors on serial ports" & vbCrLf, Form.LabelInfosAbout.Text)
            Assert.EndsWith(vbCrLf & vbCrLf & "Contoso" & vbCrLf & "Support and licences from your supplier." & vbCrLf & "All rights reserved." & vbCrLf, Form.LabelInfosAbout.Text)

            Form.ValueDongleOrEID.Text = "changed"
            ' Leaving the field puts the licence value back, so an edit in the box is not kept.
            Raise(Form.ValueDongleOrEID, "OnMouseLeave")
            Assert.Equal("D-1234", Form.ValueDongleOrEID.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ALicenceRequestIsWrittenIntoTheSettingsFolder()
        Using Start As New Behind
            Dim Form As FrmHaupt = Start.Start()
            InfoMenu(Form)(1).PerformClick()

            Raise(Form.PicNewLicenseRequest, "OnClick")

            ' Start.Folder is joined to the file name without a separator, so it must already end
            ' with one.
            Dim Request As String = File.ReadAllText(Start.Folder & "BelveTia_license_request.txt")
            Assert.Contains("SoftwareCodeKey=202209", Request)
            Assert.Contains("Version=" & FileVersionInfo.GetVersionInfo(Application.ExecutablePath).FileMajorPart, Request)
            ' Writing the request leaves the main form visible.
            Assert.True(Form.Visible)
        End Using
    End Sub

End Class
