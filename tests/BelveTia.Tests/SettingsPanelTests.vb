Imports System.IO.Ports

''' <summary>
''' The Settings panel.
''' </summary>
Public Class SettingsPanelTests

    <Fact>
    Public Sub ComParametersAreStoredAsWholeNumbersAndIndices()
        Using Start As New Behind
            Dim Form As FrmHaupt = Start.Start()
            Raise(Form.PicSettings, "OnClick")

            ' "9600.4" is stored as the whole number 9600, and the box is rewritten to match.
            Form.TbxBaudRate.Text = "9600.4"
            Raise(Form.TbxBaudRate, "OnMouseLeave")
            Form.TbxDataBits.Text = "8"
            Raise(Form.TbxDataBits, "OnMouseLeave")
            ' "eight" is rejected, so the data bits keep the 8 stored just before.
            Form.TbxDataBits.Text = "eight"
            Raise(Form.TbxDataBits, "OnMouseLeave")
            ' The enum choices are stored as their numeric values: Parity.Odd is 1, StopBits.One
            ' is 1 and Handshake.RequestToSend is 2.
            Form.CbxParity.SelectedItem = Parity.Odd
            Raise(Form.CbxParity, "OnDropDownClosed")
            Form.CbxStopBits.SelectedItem = StopBits.One
            Raise(Form.CbxStopBits, "OnDropDownClosed")
            Form.CbxHandshakes.SelectedItem = Handshake.RequestToSend
            Raise(Form.CbxHandshakes, "OnDropDownClosed")

            Assert.Equal({9600, 8, 1, 1, 2}, {Settings.BaudRate, Settings.DataBits, Settings.Parity, Settings.StopBits, Settings.Handshake})
            Assert.Equal({"9600", "8"}, {Form.TbxBaudRate.Text, Form.TbxDataBits.Text})
        End Using
    End Sub

    <Fact>
    Public Sub TheMechanicalButtonOptionShowsTheWaitIconAndMovesTheReadIcon()
        Using Start As New Behind
            Dim Form As FrmHaupt = Start.Start()
            Raise(Form.PicSettings, "OnClick")

            ' Raising OnClick toggles the check box, so the second raise switches the option off
            ' again.
            Raise(Form.ChkWithMechanicalButton, "OnClick")
            ' Going back Home applies the option. MessagesWhile absorbs any message the sensor
            ' check raises on the way.
            MessagesWhile(Sub() Raise(Form.PicHome, "OnClick"))
            Assert.True(Settings.WithMechanicalButton)
            Assert.True(Form.PicWaitForMeasurementData.Visible)
            ' With the button option the read icon sits at 192, making room for the wait icon.
            Assert.Equal(192, Form.PicReadForMeasurementData.Left)

            Raise(Form.PicSettings, "OnClick")
            Raise(Form.ChkWithMechanicalButton, "OnClick")
            MessagesWhile(Sub() Raise(Form.PicHome, "OnClick"))
            Assert.False(Settings.WithMechanicalButton)
            Assert.False(Form.PicWaitForMeasurementData.Visible)
            ' Without the option the read icon is centred with integer division. For example, a
            ' 400-wide label and a 64-wide icon give 168.
            Assert.Equal((Form.LblHome.Width - Form.PicReadForMeasurementData.Width) \ 2, Form.PicReadForMeasurementData.Left)
        End Using
    End Sub

    <Fact>
    Public Sub AnotherLanguageRelabelsTheWindowAndIsKept()
        Using Start As New Behind
            Dim Form As FrmHaupt = Start.Start()
            Raise(Form.PicSettings, "OnClick")

            Form.CbxLanguage.SelectedItem = "Deutsch (de)"
            ' The choice is stored as language "9" and relabels the window at once, as the German
            ' texts below show.
            Raise(Form.CbxLanguage, "OnDropDownClosed")

            Assert.Equal("9", Settings.LanguageName)
            Assert.Equal({"Einstellungen", "Sprache", "Port", "Werttyp", "Mit mechanischem Taster"},
                         {Form.LblSettings.Text, Form.LblLanguage.Text, Form.DGVPortsSettings.Columns("Port").HeaderText, Form.DGVPortsSettings.Columns("ValueType").HeaderText, Form.ChkWithMechanicalButton.Text})
            Assert.Contains("Kugel", Form.CbxFeatureType.Items.Cast(Of String))
            Assert.Equal(17, Form.CbxLanguage.Items.Count)
            Assert.Equal("Deutsch (de)", Form.CbxLanguage.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheSensorGridIsWrittenToTheFileAndCheckedAtTheNextStart()
        Using TwinTo20 As New Device("1.25", "2.5")
            Dim Folder As String
            Using Start As New Behind
                Folder = Start.Folder
                ' The saved port does not exist, yet the port list keeps it as its last item so
                ' the saved row stays valid.
                Start.WriteSensors("/dev/ttyGone 1 89")
                Dim Form As FrmHaupt = Start.Start()
                Raise(Form.PicSettings, "OnClick")

                Form.CbxSensorsCounter.SelectedItem = "3"
                ' A count of 3 resizes the port grid, the measurement grid and the sensor list
                ' together.
                Raise(Form.CbxSensorsCounter, "OnDropDownClosed")
                Dim Grid As DataGridView = Form.DGVPortsSettings
                Assert.Equal({3, 3, 3}, {Grid.RowCount, Form.DGVMeasurementData.RowCount, Form.CbxSensor.Items.Count})
                Dim Ports = CType(Grid.Rows(0).Cells("Port"), DataGridViewComboBoxCell).Items.Cast(Of String)
                ' The list starts with "---" and continues with SerialPort.GetPortNames() in the
                ' same order.
                Assert.Equal({"---"}.Concat(SerialPort.GetPortNames()), Ports.Take(SerialPort.GetPortNames().Length + 1))
                Assert.Contains(TwinTo20.Port, Ports)
                Assert.Equal("/dev/ttyGone", Ports.Last())

                Grid.Rows(0).Cells("Port").Value = TwinTo20.Port
                Grid.Rows(0).Cells("Index").Value = "1"
                Grid.Rows(1).Cells("Port").Value = TwinTo20.Port
                Grid.Rows(1).Cells("Index").Value = "5"
                Grid.Rows(1).Cells("ValueType").Value = Language_Strings_For_Menu(90)
                ' The file is loaded with no save action in between, so editing the cells must
                ' already have written it.
                Dim Written As New Xml.XmlDocument
                Written.Load(SettingsFilePath())
                Assert.Equal("3", Written.SelectSingleNode("//Counter").InnerText)
                ' "Sensor1" holds grid row 1, the second row, with index 5 and value type 90. The
                ' XML numbering starts at 0.
                Assert.Equal({TwinTo20.Port, "5", "90"}, {"Port", "Index", "ValueType"}.Select(Function(Name) Written.SelectSingleNode("//Sensor1/" & Name).InnerText))
            End Using

            ' The second start reuses the same folder and reads the file written above.
            Using NextStart As New Behind(Folder)
                NextStart.Start()

                ' Only row 0 (the device port, index 1) connects. Index 5 fails and the third row
                ' has no port.
                Assert.Equal({True, False, False}, AppSettings.Sensors.Select(Function(Sensor) Sensor.Connected))
                ' The single message is menu string 1, a CR, then "port/index" of the sensor that
                ' failed.
                Assert.Equal(Language_Strings_For_Menu(1) & vbCr & TwinTo20.Port & "/5", NextStart.Messages.Single())
                Assert.False(NextStart.Form.PicReadForMeasurementData.Enabled)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ChangingTheSensorCountTwiceKeepsTheValueTypesAndDropsASavedSensorBeyondIt()
        Using Start As New Behind
            ' Four sensors are saved, and the selected sensor is the fourth.
            Start.WriteSensors("-1 -1 89", "-1 -1 90", "-1 -1 89", "-1 -1 89")
            Settings.ValueFromSensor = "4"
            Dim Form As FrmHaupt = Start.Start()
            Raise(Form.PicSettings, "OnClick")

            ' The count goes to 3, then 2, so the grid is rebuilt twice.
            For Each Count As String In {"3", "2"}
                Form.CbxSensorsCounter.SelectedItem = Count
                Raise(Form.CbxSensorsCounter, "OnDropDownClosed")
            Next
            ' Row 1 keeps value type 90 through both rebuilds. The selected sensor 4 is now beyond
            ' the count and falls back to "1".
            Assert.Equal(Language_Strings_For_Menu(90), Form.DGVPortsSettings.Rows(1).Cells("ValueType").Value)
            Assert.Equal("1", Form.CbxSensor.Text)
            ' Leaving for Home writes the file, which then holds Counter 2 and the second row's
            ' type 90.
            MessagesWhile(Sub() Raise(Form.PicHome, "OnClick"))

            Dim Written As New Xml.XmlDocument
            Written.Load(SettingsFilePath())
            Assert.Equal({"2", "90"}, {"//Counter", "//Sensor1/ValueType"}.Select(Function(Name) Written.SelectSingleNode(Name).InnerText))
        End Using
    End Sub

End Class
