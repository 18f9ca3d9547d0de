' Handles the main form's shutdown, its right-hand menu and info context menu, the
' measurement-data panel actions, and the building of external commands. Closing releases the held
' COM references on the form's thread, saves settings and then ends the process. The get* helpers
' turn stored numeric settings into serial-port enums, and the get*Index helpers map enum names
' back to the same numbers, so a value round-trips between them. Menu clicks route to the Show*
' panel methods, and the context-menu entries are matched by their display text.
' CreateCallExternamCommand picks a free command name in PCD.Cmds and adds a command whose command
' string runs this executable with that name.
Imports Engine
Imports System.IO
Imports System.IO.Ports
Imports System.Threading

Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

#Region "PCDLRNEvents"

    'WithEvents

#End Region

#Region "MainForm"

    Private Sub frmHaupt_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try

            ' Any exception from here on is passed to DebugdateiSchreibenUndSchliessen, and then
            ' neither the settings save nor End is reached.
            Dim ComObjects As List(Of Object) = Nothing
            ' Cleared first, so code that checks this flag treats the form as no longer loaded
            ' while shutdown runs.
            AppSettings.FormIsLoded = False

            ' Every PCD reference and PCD_Events go into one list so they can be released in a
            ' single call.
            ComObjects = New List(Of Object) From {
                                                   PCD.App,
                                                   PCD.Part,
                                                   PCD.Parts,
                                                   PCD.Cmds,
                                                   PCD.Cmd,
                                                   PCD.Probes,
                                                   PCD.Probe,
                                                   PCD.Tips,
                                                   PCD.Tip,
                                                   PCD.Cmd,
                                                   PCD_Events
                                                  }


            ' The COM references are released before the settings are saved and before End ends
            ' the process.
            Dim Releaser As New ReleaseComObjects


            ' The COM objects are released on the thread that owns the form.
            If InvokeRequired Then
                Invoke(Sub() Releaser.ReleaseComObjects(ComObjects, ""))
            Else
                Releaser.ReleaseComObjects(ComObjects, "")
            End If

            ' Only "Home" is stored as the last active panel, whatever panel is open at closing.
            My.Settings.LastActivPanel = "Home"
            My.Settings.Save()

            SavedSensorSettings()

            End
        Catch ex As Exception
            ' End terminates the application at once, so nothing placed after it in this handler
            ' runs.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The string is compared with integer cases, so "2" gives RequestToSend. Another number falls
    ''' to XOnXOff, and text that cannot convert throws, is logged, and gives RequestToSend.
    ''' </summary>
    Private Function getHandshake(HandshakeNumber As String) As Handshake
        Try
            Select Case HandshakeNumber
                Case 0
                    Return Handshake.None
                Case 1
                    Return Handshake.XOnXOff
                Case 2
                    Return Handshake.RequestToSend
                Case 3
                    Return Handshake.RequestToSendXOnXOff
                Case Else
                    Return Handshake.XOnXOff
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Handshake.RequestToSend
    End Function

    ''' <summary>
    ''' Numeric text maps 0..3 to None, One, Two and OnePointFive, and any other number gives Two.
    ''' Text that cannot convert to a number is logged and also gives Two.
    ''' </summary>
    Private Function getStopBits(StopBitNumber As String) As StopBits
        Try
            Select Case StopBitNumber
                Case 0
                    Return StopBits.None
                Case 1
                    Return StopBits.One
                Case 2
                    Return StopBits.Two
                Case 3
                    Return StopBits.OnePointFive
                Case Else
                    Return StopBits.Two
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return StopBits.Two
    End Function

    ''' <summary>
    ''' Maps 0..4 to None, Odd, Even, Mark and Space, with Even for any other number. If the
    ''' string-to-number comparison throws, Even is returned after the exception is logged.
    ''' </summary>
    Private Function getParity(ParityNumber As String) As Parity
        Try
            Select Case ParityNumber
                Case 0
                    Return Parity.None
                Case 1
                    Return Parity.Odd
                Case 2
                    Return Parity.Even
                Case 3
                    Return Parity.Mark
                Case 4
                    Return Parity.Space
                Case Else
                    Return Parity.Even
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Parity.Even
    End Function

    ''' <summary>
    ''' The inverse of getStopBits, which matches the enum name text. For example, "Two" gives 2 and
    ''' getStopBits(2) gives StopBits.Two again, and unknown names also give 2.
    ''' </summary>
    Private Function getStopBitsIndex(StopBit As String) As Integer
        Try
            Select Case StopBit
                Case StopBits.None.ToString
                    Return 0
                Case StopBits.One.ToString
                    Return 1
                Case StopBits.Two.ToString
                    Return 2
                Case StopBits.OnePointFive.ToString
                    Return 3
                Case Else
                    Return 2
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return 2
    End Function
    ''' <summary>
    ''' Matches Parity enum names to the same indexes that getParity accepts, so "Mark" gives 3. An
    ''' unrecognised name gives 2, which is Even.
    ''' </summary>
    Private Function getParityIndex(Parity As String) As Integer
        Try
            Select Case Parity
                Case System.IO.Ports.Parity.None.ToString
                    Return 0
                Case System.IO.Ports.Parity.Odd.ToString
                    Return 1
                Case System.IO.Ports.Parity.Even.ToString
                    Return 2
                Case System.IO.Ports.Parity.Mark.ToString
                    Return 3
                Case System.IO.Ports.Parity.Space.ToString
                    Return 4
                Case Else
                    Return 2
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return 2
    End Function
    ''' <summary>
    ''' Unknown names give 1, which getHandshake maps to XOnXOff. The fallback after a caught
    ''' exception is 2, which is RequestToSend.
    ''' </summary>
    Private Function getHandshakeIndex(Handshake As String) As Integer
        Try
            Select Case Handshake
                Case System.IO.Ports.Handshake.None.ToString
                    Return 0
                Case System.IO.Ports.Handshake.XOnXOff.ToString
                    Return 1
                Case System.IO.Ports.Handshake.RequestToSend.ToString
                    Return 2
                Case System.IO.Ports.Handshake.RequestToSendXOnXOff.ToString
                    Return 3
                Case Else
                    Return 1
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return 2
    End Function

#End Region

#Region "RightMenue"

#Region "HomeMenue"
    Private Sub PicHome_Click(sender As Object, e As EventArgs) Handles PicHome.Click
        Try
            ShowHome()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "SettingsMenue"
    Private Sub PicSettings_Click(sender As Object, e As EventArgs) Handles PicSettings.Click
        Try
            ShowSettings()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "PCDLRNMenue"
    Private Sub PicPCDLRN_Click(sender As Object, e As EventArgs) Handles PicPCDLRN.Click
        Try
            ShowPCDLRN()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "InfoUeberMenue"
    ''' <summary>
    ''' Shows the info panel through ShowInfoUeberMen. Unlike the picture-box handlers, it has no
    ''' Handles clause.
    ''' </summary>
    Private Sub InfoUeberMenu_Click(sender As Object, e As EventArgs)
        Try
            ShowInfoUeberMen()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "ContextMenue"
    Private Sub PicInfoAbout_MouseDown(sender As Object, e As MouseEventArgs) Handles PicInfoAbout.MouseDown
        Try
            Dim MenuEntry As ToolStripMenuItem
            ' The left button rebuilds the menu from scratch. Other buttons show taskmenu with
            ' whatever entries the last left click left in it.
            With PicInfoAbout
                Select Case e.Button
                    Case System.Windows.Forms.MouseButtons.Left
                        taskmenu.Items.Clear()
                        ' Entry 91 of Language_Strings_For_Menu is the localised manual entry.
                        ' ContextMenueEintraege_Click later finds it by comparing its text.
                        MenuEntry = New ToolStripMenuItem(Language_Strings_For_Menu(91))
                        With MenuEntry
                            .Image = My.Resources.UserManual
                            .BackColor = Color.FromArgb(0, 151, 186)
                            .ForeColor = Color.White
                            ' Each rebuild adds a fresh handler to brand-new items. The items
                            ' removed by Items.Clear are the only ones that carried the earlier
                            ' handlers.
                            AddHandler .Click, AddressOf ContextMenueEintraege_Click
                        End With
                        taskmenu.Items.Add(MenuEntry)

                        MenuEntry = New ToolStripMenuItem("LanreFen HybridMeasurement")
                        With MenuEntry
                            .Image = My.Resources.LanreFen_HybridMeasurement
                            .BackColor = Color.FromArgb(0, 151, 186)
                            .ForeColor = Color.White
                            AddHandler .Click, AddressOf ContextMenueEintraege_Click
                        End With
                        taskmenu.Items.Add(MenuEntry)
                End Select
                ' The menu opens at the click point relative to PicInfoAbout.
                taskmenu.Show(PicInfoAbout, e.Location)
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ContextMenueEintraege_Click(sender As Object, e As EventArgs)
        Try
            My.Application.ChangeCulture("en-US")
            ' A ToolStripMenuItem's ToString returns its Text, so the entries are told apart by
            ' their visible captions.
            Select Case sender.ToString
                Case Language_Strings_For_Menu(91)
                    Dim filename As String = String.Empty
                    With mdlVariablen.AppSettings
                        ' Only "Deutsch (de)" selects the German manual, and every other language
                        ' gets the English one.
                        Select Case .LanguageName
                            Case "Deutsch (de)"
                                filename = "Bedienerhandbuch.pdf"
                            Case Else
                                filename = "User Manual.pdf"
                        End Select

                        ' .Path is joined directly to the file name, so it must end with a
                        ' directory separator. Running PDF viewers are killed before the manual is
                        ' opened.
                        AlleGeoeffnetenPDFDateienSchliessen(.Path & filename)
                        If File.Exists(.Path & filename) Then
                            ' Process.Start opens the file with its associated program. If the
                            ' file does not exist, nothing happens.
                            System.Diagnostics.Process.Start(.Path & filename)
                        End If
                    End With
                Case "LanreFen HybridMeasurement"
                    ' The second entry hides the other three panels and shows only PanInfoAbout.
                    PanHome.Visible = False
                    PanSettings.Visible = False
                    PanPCDLRN.Visible = False
                    PanInfoAbout.Visible = True
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True both when a viewer was killed and when none was found, and returns False only
    ''' if the outer block throws.
    ''' </summary>
    Public Function AlleGeoeffnetenPDFDateienSchliessen(ByRef ProgramDataAppFolder As String) As Boolean
        Try
            My.Application.ChangeCulture("en-US")

            Dim listProcess() As System.Diagnostics.Process = Process.GetProcesses
            For Each currentelement As Process In listProcess
                With currentelement
                    If currentelement.MainWindowTitle <> "" Then
                        Try
                            ' Path.GetExtension takes everything from the last dot of the window
                            ' title. A title like "a.pdf - Viewer" gives ".pdf - Viewer", which
                            ' contains ".PDF" after ToUpper.
                            If Path.GetExtension(.MainWindowTitle).ToUpper.Contains(".PDF") Then
                                ' Every process sharing the matching process's name is killed,
                                ' including instances that have no PDF window.
                                Dim PDFViewerProcesses() As Process = Process.GetProcessesByName(.ProcessName)
                                For i As Integer = PDFViewerProcesses.Length - 1 To 0 Step -1
                                    Try
                                        ' Kill failures such as access denial or an already-exited
                                        ' process are ignored so that the rest are still
                                        ' attempted.
                                        PDFViewerProcesses(i).Kill()
                                    Catch ex As Exception
                                    End Try
                                Next i
                                ' The 500 ms wait gives the killed processes time to exit before
                                ' the caller reopens a file. The Return means only the first
                                ' matching viewer name is handled.
                                Thread.Sleep(500)
                                Return True
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End With
            Next currentelement
            Return True

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

#End Region

#End Region

#Region "PanelMeasurementData"

    ''' <summary>
    ''' Entry 33 of Language_Strings_For_Menu clears the Value cell of one row per configured
    ''' sensor. The grid must have at least AppSettings.Sensors.Count rows.
    ''' </summary>
    Private Sub ContextMenuMesswerte_Click(sender As Object, e As EventArgs)
        Try
            Select Case sender.ToString
                Case Language_Strings_For_Menu(33)
                    With DGVMeasurementData
                        For i As Integer = 0 To AppSettings.Sensors.Count - 1 Step 1
                            .Rows(i).Cells("Value").Value = String.Empty
                        Next i
                    End With
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub PicReadForMeasurementData_Click(sender As Object, e As EventArgs) Handles PicReadForMeasurementData.Click
        Try
            ' Focus moves to the picture box before ReadMeasurementData runs, so whichever control
            ' had focus loses it first.
            PicReadForMeasurementData.Select()
            ReadMeasurementData()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "Functions"

    Public Function CreateCallExternamCommand() As String
        Try


            Dim Index As Integer = 1
            Dim axis As String = String.Empty
            Dim findcommand As String


            ' If LastAxis matches none of the listed axis types, axis stays empty and the name
            ' becomes "FEATURE__1".
            Select Case My.Settings.LastAxis
                Case AxisType.X
                    axis = "X"
                Case AxisType.Y
                    axis = "Y"
                Case AxisType.Z
                    axis = "Z"
                Case AxisType.Diam
                    axis = "D"
                Case AxisType.R
                    axis = "R"
                Case AxisType.L
                    axis = "L"
                Case AxisType.A
                    axis = "A"
            End Select


            ' The name has the form feature_axis_index. With FeatureName "cir1", axis X and
            ' CIR1_X_1 already present, the loop stops at CIR1_X_2.
            findcommand = My.Settings.FeatureName.ToUpper & "_" & axis & "_" & Index.ToString

            ' The loop relies on Cmds.Item returning Nothing for an unknown name. Any other
            ' outcome for an unknown name ends in the Catch and an empty result.
            While Not IsNothing(PCD.Cmds.Item(findcommand))
                Index = Index + 1
                findcommand = My.Settings.FeatureName.ToUpper & "_" & axis & "_" & Index.ToString
            End While


            ' The new command is stored in PCD.Cmd, replacing the reference that was held there
            ' before.
            PCD.Cmd = PCD.Cmds.Add(MeasurementProgram.OBTYPE.EXTERNAL_COMMAND, True)
            PCD.Cmd.Marked = True

            PCD.Cmd.SetToggleString(1, MeasurementProgram.ENUM_FIELD_TYPES.DISPLAY_TRACE, 0)
            PCD.Cmd.SetToggleString(2, MeasurementProgram.ENUM_FIELD_TYPES.TRACE_NAME, 0)


            ' DataReadingType 0 puts ":M:" into the argument, and any other value puts ":A:". For
            ' example, the command string could be "<StartUpPath><AssemblyName>.exe
            ' CIR1_X_2:M:<ValueFromSensor>", quoted as a whole.
            Select Case My.Settings.DataReadingType
                Case 0
                    PCD.Cmd.SetExpression("""" & mdlVariablen.AppSettings.StartUpPath & My.Application.Info.AssemblyName & ".exe " & findcommand & ":M:" & My.Settings.ValueFromSensor & """", MeasurementProgram.ENUM_FIELD_TYPES.COMMAND_STRING, 0)
                Case 1
                    PCD.Cmd.SetExpression("""" & mdlVariablen.AppSettings.StartUpPath & My.Application.Info.AssemblyName & ".exe " & findcommand & ":A:" & My.Settings.ValueFromSensor & """", MeasurementProgram.ENUM_FIELD_TYPES.COMMAND_STRING, 0)
                Case Else
                    PCD.Cmd.SetExpression("""" & mdlVariablen.AppSettings.StartUpPath & My.Application.Info.AssemblyName & ".exe " & findcommand & ":A:" & My.Settings.ValueFromSensor & """", MeasurementProgram.ENUM_FIELD_TYPES.COMMAND_STRING, 0)
            End Select

            ' The caller gets the chosen name. An empty string means an exception occurred and was
            ' logged.
            Return findcommand

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return String.Empty
    End Function

#End Region


End Class
