''' <summary>
''' Reading the sensors on the Home panel, from the TwinTo20 device stand-in. With every
''' sensor connected the load goes on to the argument mode, which reads Command(): so these run in a
''' child process, whose command line is the program's.
''' </summary>
Public Class HomePanelTests

    ''' <summary>
    ''' Three sensors on the device: inputs 1 and 2, and index -1 (asked with "?").
    ''' </summary>
    Private Shared Function StartWithThreeSensors() As FrmHaupt
        ' Each sensor line holds a port, an input index and a value-type code, and all three lines
        ' name the same device port. The rows therefore differ only by index: 1, 2 and -1.
        Dim Port As String = DevicePort()
        Dim Start As New Behind
        Start.WriteSensors(Port & " 1 89", Port & " 2 89", Port & " -1 90")
        ' The option is set before Start so that the wait icon is shown. WaitForTheButton clicks
        ' that icon.
        Settings.WithMechanicalButton = True
        Return Start.Start()
    End Function

    Private Shared Function Values(Form As FrmHaupt) As String
        ' Every row's "Value" cell is joined with ";", so a row that was never read gives an empty
        ' field. For example, three rows with only the first two read give "12.345;02=OVER;".
        Return String.Join(";", Form.DGVMeasurementData.Rows.Cast(Of DataGridViewRow).Select(Function(Row) Row.Cells("Value").Value))
    End Function

    <Fact>
    Public Sub TickedSensorsAreReadAndTheValuesCanBeCleared()
        Using TwinTo20 As New Device("12.345", "OVER")
            ' Each assertion matches a whole console line of the child, so every expected string
            ' ends with vbLf.
            Dim Run = RunScenario("HomePanelTests.ReadTickedSensors", "", OnPort(TwinTo20.Port))

            Assert.Contains("READ 12.345;02=OVER;" & vbLf, Run.Output)
            ' The second read adds the third row and leaves the first two values as they were.
            Assert.Contains("READ 12.345;02=OVER;12.345" & vbLf, Run.Output)
            ' Clearing empties all three rows, ticked or not. Three empty values joined give ";;".
            Assert.Contains("CLEARED ;;" & vbLf, Run.Output)
        End Using
    End Sub

    Friend Shared Sub ReadTickedSensors()
        Dim Form As FrmHaupt = StartWithThreeSensors()
        Form.DGVMeasurementData.Rows(0).Cells("Checked").Value = True
        Form.DGVMeasurementData.Rows(1).Cells("Checked").Value = True
        Raise(Form.PicReadForMeasurementData, "OnClick")
        Console.WriteLine("READ " & Values(Form))
        Form.DGVMeasurementData.Rows(2).Cells("Checked").Value = True
        Raise(Form.PicReadForMeasurementData, "OnClick")
        Console.WriteLine("READ " & Values(Form))
        ' A right mouse-down on the grid fills taskmenu. Single makes the test fail if menu string
        ' 33 is missing or appears twice.
        Raise(Form.DGVMeasurementData, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        Form.taskmenu.Items.Cast(Of ToolStripItem).Single(Function(Item) Item.Text = Language_Strings_For_Menu(33)).PerformClick()
        Console.WriteLine("CLEARED " & Values(Form))
    End Sub

    <Fact>
    Public Sub TheMechanicalButtonMakesTheTickedSensorsRead()
        Using TwinTo20 As New Device("12.345", "0.5")
            ' The device presses its button from the parent side while the scenario waits in the
            ' child.
            Dim Run = RunScenario("HomePanelTests.WaitForTheButton", "", OnPort(TwinTo20.Port), Sub(Running) TwinTo20.PressUntilEnded(Running, 2))

            ' While the wait runs, both the read icon and the wait icon are disabled. After the
            ' read both are enabled again. Row 0 was not ticked, so its value stays empty and the
            ' line starts with ";".
            Assert.Contains("WAITING False False" & vbLf, Run.Output)
            Assert.Contains("READ ;0.5;12.345 True True" & vbLf, Run.Output)
        End Using
    End Sub

    Friend Shared Sub WaitForTheButton()
        Dim Form As FrmHaupt = StartWithThreeSensors()
        Form.DGVMeasurementData.Rows(1).Cells("Checked").Value = True
        Form.DGVMeasurementData.Rows(2).Cells("Checked").Value = True
        Raise(Form.PicWaitForMeasurementData, "OnClick")
        Console.WriteLine("WAITING " & Form.PicReadForMeasurementData.Enabled & " " & Form.PicWaitForMeasurementData.Enabled)
        ' WaitFor polls until the wait icon is enabled again. The scenario takes that as the end
        ' of the button-triggered read.
        WaitFor(Function() Form.PicWaitForMeasurementData.Enabled, 60)
        Console.WriteLine("READ " & Values(Form) & " " & Form.PicReadForMeasurementData.Enabled & " " & Form.PicWaitForMeasurementData.Enabled)
    End Sub

End Class
