Imports MeasurementProgram

''' <summary>
''' Started by the measuring program as an external command, with FEATURE:MODE:SENSOR. The
''' rules of UpdateValues are tested here; the argument mode itself ends the process, so it runs in a
''' child process with the argument as its command line.
''' </summary>
Public Class ArgumentModeTests

    ''' <summary>
    ''' Opens a part program and writes into it, through the program, the feature E_X_1 with the
    ''' nominal 10 on X.
    ''' </summary>
    Private Shared Function FeatureE_X_1(Start As Behind, Units As UNITTYPE) As Command
        ' Each call opens a new part program and puts its commands into the shared PCD.Cmds, where
        ' the feature is then found by name, so every loop turn gets a fresh feature.
        PCD.Cmds = Start.App.PartPrograms.Open("Part", Units).Commands
        Settings.LastAxis = "53"
        Settings.LastNominalValue = "10"
        Global.BelveTia.My.MyProject.Forms.FrmHaupt.CreateGENERICFeature("E_X_1")
        Return PCD.Cmds.Item("E_X_1")
    End Function

    Private Shared Function Arguments(Argument As String) As Args_
        ' Splits at each colon: "E_X_1:A:2" gives feature E_X_1, mode A and sensor 2; fewer than
        ' three parts would throw here, so such arguments are tried only in the child process.
        Dim Part As String() = Argument.Split(":"c)
        Return New Args_ With {.FeatureID = Part(0), .DataReadingType = Part(1), .Sensor = Part(2)}
    End Function

    <Fact>
    Public Sub AReadingIsAddedToTheNominalForValueType89AndReplacesTheMeasuredValueFor90()
        Using Start As New Behind
            Start.WriteSensors("-1 -1 89", "-1 -1 90")
            Start.Start()
            Dim Feature As Command = FeatureE_X_1(Start, UNITTYPE.MM)

            ' Sensor 1 has value type 89, so the reading is added to the nominal: 10 + 0.05 =
            ' 10.05; sensor 2, type 90, then writes 0.05 itself.
            Assert.True(UpdateValues(Arguments("E_X_1:A:1"), "0.05"))
            Assert.Equal("10.05", Feature.GetText(ENUM_FIELD_TYPES.MEAS_X, 0))
            Assert.True(UpdateValues(Arguments("E_X_1:A:2"), "0.05"))
            Assert.Equal("0.05", Feature.GetText(ENUM_FIELD_TYPES.MEAS_X, 0))
        End Using
    End Sub

    <Fact>
    Public Sub AReadingIsConvertedBetweenMillimetresAndInches()
        Using Start As New Behind
            Start.WriteSensors("-1 -1 90")
            Start.Start()
            ' Tuples are (Unit setting, part program units, reading, expected MEAS_X): 25.4 under
            ' 72 into inches gives 1, 2 under 73 into millimetres gives 50.8 = 2 × 25.4, and 72
            ' into millimetres keeps 2; value type 90 leaves the nominal out.
            For Each Conversion In {(72, UNITTYPE.INCH, "25.4", "1"), (73, UNITTYPE.MM, "2", "50.8"), (72, UNITTYPE.MM, "2", "2")}
                Settings.Unit = Conversion.Item1
                Dim Feature As Command = FeatureE_X_1(Start, Conversion.Item2)

                UpdateValues(Arguments("E_X_1:A:1"), Conversion.Item3)

                Assert.Equal(Conversion.Item4, Feature.GetText(ENUM_FIELD_TYPES.MEAS_X, 0))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NothingIsWrittenIntoAMissingFeatureOrFromAnAnswerThatIsNoNumberAndBothAreNamed()
        Using Start As New Behind
            Start.WriteSensors("-1 -1 90")
            Start.Start()
            Dim Feature As Command = FeatureE_X_1(Start, UNITTYPE.MM)

            Dim Messages As List(Of String) = MessagesWhile(Sub()
                                                                Assert.False(UpdateValues(Arguments("E_Y_1:A:1"), "0.05"))
                                                                ' An answer equal to StringIfNoValuesRecived gives
                                                                ' the same message 70 with the feature's name as a
                                                                ' missing feature does.
                                                                Assert.False(UpdateValues(Arguments("E_X_1:A:1"), AppSettings.StringIfNoValuesRecived))
                                                                Assert.False(UpdateValues(Arguments("E_X_1:A:1"), "ERR"))
                                                            End Sub)

            ' A message is a menu string, a CR and a name in angle brackets; MessagesWhile closed
            ' the boxes and kept their texts in the order shown.
            Assert.Equal({Language_Strings_For_Menu(70) & vbCr & "<E_Y_1>", Language_Strings_For_Menu(70) & vbCr & "<E_X_1>", Language_Strings_For_Menu(79) & vbCr & Language_Strings_For_Menu(32) & " <ERR>"}, Messages)
            Assert.Equal("10", Feature.GetText(ENUM_FIELD_TYPES.MEAS_X, 0))
        End Using
    End Sub

    Private Shared Function RunAsExternalCommand(Argument As String, TwinTo20 As Device, Optional PressButton As Boolean = False) As String
        ' The argument becomes the child's command line and the port travels in
        ' BELVETIA_TEST_PORT; with PressButton, input 2 is pressed each second until the child
        ' ends.
        Return RunScenario("ArgumentModeTests.ExternalCommand", Argument, OnPort(TwinTo20.Port),
                           Sub(Running) If PressButton Then TwinTo20.PressUntilEnded(Running, 2)).Output
    End Function

    <Fact>
    Public Sub ModeAReadsTheSensorAtOnceWritesTheFeatureAndCloses()
        Using TwinTo20 As New Device("0.5", "0.25")
            ' Sensor 2 is input 02, reading 0.25, value type 89, so MEAS_X = 10 + 0.25; mode A
            ' queries at once, and the report shows the second row checked and the grid disabled.
            Assert.Contains("ENDED MEAS_X=10.25 Checked=False;True Grid=False Messages=" & vbLf, RunAsExternalCommand("E_X_1:A:2", TwinTo20))
        End Using
    End Sub

    <Fact>
    Public Sub ModeMWaitsForTheMechanicalButton()
        Using TwinTo20 As New Device("0.5", "0.25")
            ' Mode M sends no query: the value comes only when a press makes the device send
            ' "02=0.25" unasked.
            Assert.Contains("ENDED MEAS_X=10.25 Checked=False;True Grid=False Messages=" & vbLf, RunAsExternalCommand("E_X_1:M:2", TwinTo20, PressButton:=True))
        End Using
    End Sub

    <Fact>
    Public Sub AMistakeInTheArgumentIsNamedAndTheWindowCloses()
        Using TwinTo20 As New Device("0.5", "0.25")
            ' Pairs of argument and expected message index: no sensor part, empty mode, a sensor
            ' that is no number, sensor 3 of two, unknown feature; MEAS_X keeps 10 each time.
            For Each Mistake In {("E_X_1:A", 65), ("E_X_1::2", 87), ("E_X_1:A:two", 87), ("E_X_1:A:3", 86), ("E_Z_1:A:1", 70)}
                Dim Output As String = RunAsExternalCommand(Mistake.Item1, TwinTo20)
                Assert.Contains("MEAS_X=10 ", Output)
                Assert.Contains("Messages=" & Mistake.Item2 & vbLf, Output)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The program as the measuring program runs it, with both sensors on the device; reports the
    ''' feature, the grid and the message numbers when the process ends.
    ''' </summary>
    Friend Shared Sub ExternalCommand()
        Dim Port As String = DevicePort()
        Dim Start As New Behind
        Start.WriteSensors(Port & " 1 89", Port & " 2 89")
        Dim Feature As Command = FeatureE_X_1(Start, UNITTYPE.MM)
        Dim Form As FrmHaupt = Global.BelveTia.My.MyProject.Forms.FrmHaupt
        ' Registered before Start, since the argument mode ends the process and the report comes
        ' only from ProcessExit; a message counts as the index of the first menu string longer
        ' than one character that it starts with.
        AtExit(Function() "ENDED MEAS_X=" & Feature.GetText(ENUM_FIELD_TYPES.MEAS_X, 0) &
                          " Checked=" & String.Join(";", Form.DGVMeasurementData.Rows.Cast(Of DataGridViewRow).Select(Function(Row) Row.Cells("Checked").Value)) &
                          " Grid=" & Form.DGVMeasurementData.Enabled &
                          " Messages=" & String.Join(";", Start.Messages.Select(Function(Message) Language_Strings_For_Menu.FindIndex(Function(Entry) Entry.Length > 1 AndAlso Message.StartsWith(Entry)))))
        Start.Start()
        ' A message loop without a form keeps the process alive until the argument mode ends it.
        System.Windows.Forms.Application.Run()
    End Sub

End Class
