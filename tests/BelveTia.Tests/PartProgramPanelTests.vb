Imports MeasurementProgram

''' <summary>
''' The command properties and writing the commands into the part program.
''' </summary>
Public Class PartProgramPanelTests

    <Fact>
    Public Sub EachCommandPropertyIsStored()
        Using Start As New Behind
            ' Two sensor rows make "2" available in CbxSensor.
            Start.WriteSensors("-1 -1 89", "-1 -1 90")
            Dim Form As FrmHaupt = Start.Start()
            Raise(Form.PicPCDLRN, "OnClick")

            Form.CbxDataReadingType.SelectedIndex = 1
            Form.CbxSensor.SelectedItem = "2"
            ' Setting SelectedItem does not raise DropDownClosed. The test raises it by hand,
            ' because the stored values change only on that event.
            Raise(Form.CbxSensor, "OnDropDownClosed")
            Form.CbxFeatureType.SelectedItem = "Sphere"
            Raise(Form.CbxFeatureType, "OnDropDownClosed")
            Assert.Equal({"X", "Y", "Z", "Length"}, Form.CbxAxis.Items.Cast(Of String))
            ' After "Sphere" is chosen, the axis list is X, Y, Z, Length. The feature type is
            ' stored as 48 and the axis is reset to "53", shown as "X".
            Assert.Equal({"48", "53", "X"}, {Settings.LastFeatureType.ToString(), Settings.LastAxis, Form.CbxAxis.Text})
            Form.CbxAxis.SelectedItem = "Length"
            Raise(Form.CbxAxis, "OnDropDownClosed")
            ' Each text is committed by MouseLeave. "2,5" is stored as "2.5", "abc" becomes "0"
            ' and "cyl" becomes "CYL". The empty name that follows is not taken, so "CYL" is kept
            ' both in the setting and in the box.
            For Each Entry In {(Form.TbxNominal, "2,5"), (Form.TbxLowerTolerance, "-0.1"), (Form.TbxUpperTolerance, "abc"), (Form.TbxFeatureName, "cyl"), (Form.TbxFeatureName, "")}
                Entry.Item1.Text = Entry.Item2
                Raise(Entry.Item1, "OnMouseLeave")
            Next

            ' Choosing "Length" stores the axis as "58".
            Assert.Equal({"1", "2", "58", "2.5", "-0.1", "0", "CYL"},
                         {Settings.DataReadingType.ToString(), Settings.ValueFromSensor, Settings.LastAxis, Settings.LastNominalValue, Settings.LowerTolerance, Settings.UpperTolerance, Settings.FeatureName})
            Assert.Equal({"0", "CYL"}, {Form.TbxUpperTolerance.Text, Form.TbxFeatureName.Text})
        End Using
    End Sub

    <Fact>
    Public Sub TheCommandsAreAddedAfterTheLastCommandOfTheActivePartProgram()
        Using Start As New Behind
            Dim Form As FrmHaupt = Start.Start()
            ' Opening a part program makes it the one PicWriteCommand writes into. Commands is
            ' read only after both writes.
            Dim Commands As Commands = Start.App.PartPrograms.Open("Part", UNITTYPE.INCH).Commands
            ' The settings are set directly, without the panel. Reading type 1 appears as "A" in
            ' the command string and 0 as "M". Axis "54" gives Y-location dimensions and "E_Y_n"
            ' names.
            With Settings
                .DataReadingType = 1
                .ValueFromSensor = "2"
                .LastFeatureType = 48
                .LastAxis = "54"
                .LastNominalValue = "12.5"
                .UpperTolerance = "0.2"
                .LowerTolerance = "-0.1"
            End With

            Raise(Form.PicWriteCommand, "OnClick")
            Settings.DataReadingType = 0
            Raise(Form.PicWriteCommand, "OnClick")

            Assert.Equal(10, Commands.Count)
            Dim Call1 As Command = Commands.Item(1)
            Assert.Equal(OBTYPE.EXTERNAL_COMMAND, Call1.Type)
            Dim Program As String = """" & AppSettings.StartUpPath & Global.BelveTia.My.MyProject.Application.Info.AssemblyName & ".exe "
            ' The external command runs the program, quoted with its full path, with the argument
            ' "feature:mode:sensor". Here that is E_Y_1, A for reading type 1, and sensor 2.
            Assert.Equal(Program & "E_Y_1:A:2""", Call1.GetText(ENUM_FIELD_TYPES.COMMAND_STRING, 0))
            Dim Feature As Command = Commands.Item("E_Y_1")
            Assert.Same(Commands.Item(2), Feature)
            ' Because the axis is Y, the nominal 12.5 goes into THEO_Y and MEAS_Y2, while X, Z and
            ' the diameter stay "0".
            Assert.Equal({"3", "0", "12.5", "12.5", "0", "0"}, {ENUM_FIELD_TYPES.GEN_FEAT_TYPE, ENUM_FIELD_TYPES.THEO_X, ENUM_FIELD_TYPES.THEO_Y, ENUM_FIELD_TYPES.MEAS_Y2, ENUM_FIELD_TYPES.THEO_Z, ENUM_FIELD_TYPES.THEO_DIAM}.Select(Function(Field) Feature.GetText(Field, 0)))
            Assert.Equal({OBTYPE.DIMENSION_START_LOCATION, OBTYPE.DIMENSION_Y_LOCATION, OBTYPE.DIMENSION_END_LOCATION}, {Commands.Item(3).Type, Commands.Item(4).Type, Commands.Item(5).Type})
            ' The dimension start takes the ID "DIM_" plus the feature name and refers back to
            ' that feature.
            Assert.Equal({"DIM_E_Y_1", "E_Y_1"}, {Commands.Item(3).GetText(ENUM_FIELD_TYPES.ID, 0), Commands.Item(3).GetText(ENUM_FIELD_TYPES.REF_ID, 0)})
            Assert.Equal({"12.5", "0.2", "-0.1", "1"}, {ENUM_FIELD_TYPES.NOMINAL, ENUM_FIELD_TYPES.F_PLUS_TOL, ENUM_FIELD_TYPES.F_MINUS_TOL, ENUM_FIELD_TYPES.UNIT_TYPE}.Select(Function(Field) Commands.Item(4).GetText(Field, 0)))
            ' The second write counts the feature number up to E_Y_2 and uses "M" for reading type
            ' 0. Its commands follow those of the first write.
            Assert.Equal(Program & "E_Y_2:M:2""", Commands.Item(6).GetText(ENUM_FIELD_TYPES.COMMAND_STRING, 0))
            Assert.Equal("E_Y_2", Commands.Item(7).GetText(ENUM_FIELD_TYPES.ID, 0))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutAnActivePartProgramNothingIsWritten()
        Using Start As New Behind
            Dim Form As FrmHaupt = Start.Start()

            Dim Messages As List(Of String) = MessagesWhile(Sub() Raise(Form.PicWriteCommand, "OnClick"))

            ' With no part program open, the click produces exactly one message, menu string 63,
            ' and PCD.Cmds stays Nothing.
            Assert.Equal(Language_Strings_For_Menu(63), Messages.Single())
            Assert.Null(PCD.Cmds)
        End Using
    End Sub

End Class
