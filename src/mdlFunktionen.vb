' Reads values from serial measuring sensors and writes them into a feature of the part program
' open in PCD.App, and also holds the program's shared error-log, version, licence-setup,
' grid-styling and panel-switching helpers. CheckSettings reloads the sensor list.
' AllNotConnectedSensors then gathers the sensors that failed to connect, and SetObjectsVisible
' uses that result to enable the main form. When all sensors are connected, SetObjectsVisible also
' parses command-line arguments of the form "FeatureID:DataReadingType:Sensor". It then either
' reads at once through ReadMeasurementData, which builds each request with CreateFunctionString
' and passes the reply to UpdateValues, or leaves waiting to FrmHaupt. Shared state lives in
' AppSettings, My.Settings and the controls of FrmHaupt. Most methods send any exception's stack
' trace to DebugdateiSchreibenUndSchliessen, which always ends the process.
Imports Engine
Imports MeasurementProgram

Module mdlFunktionen
    ''' <summary>
    ''' Entfernt unnötige Pfadnamen aus einem String und zeigt ihn an
    ''' </summary>
    ''' <param name="MessageString">String der bereinigt werden soll</param>
    ''' <returns>True, wenn die bereinigte Meldung angezeigt wurde</returns>
    Private Function RemovePathFromString(ByVal MessageString As String) As Boolean
        Try
            ' Collects one shortened entry per input line; they are joined again below.
            Dim allStrings As New List(Of String)

            Dim strArr As Array = Split(MessageString, vbCrLf)
            Dim strArr2 As Array = Nothing
            Dim strRemoveFrom As String = Nothing

            For i = 0 To strArr.Length - 1
                strArr2 = Split(strArr(i), "\")
                If strArr2.Length > 1 Then
                    Select Case Split(strArr2(0).ToString(), ") ").Length > 1
                        Case True
                            allStrings.Add(Split(strArr2(0).ToString(), ") ")(0) & ") in " & strArr2(strArr2.Length - 1).ToString())
                        Case False
                            allStrings.Add(strArr2(strArr2.Length - 1).ToString())
                    End Select
                Else
                    allStrings.Add(strArr(i).ToString())
                End If
            Next

            ' strRemoveFrom starts as Nothing, so the first entry is appended without a separator
            ' and every later one is preceded by vbCrLf; the result has the same line count as the
            ' input.
            For i = 0 To allStrings.Count - 1
                Select Case IsNothing(strRemoveFrom)
                    Case True
                        strRemoveFrom += allStrings(i).ToString()
                    Case False
                        strRemoveFrom += vbCrLf & allStrings(i).ToString()
                End Select
            Next

            ' The box is system-modal so it stays in front even after FrmHaupt has been hidden by
            ' the caller, and the title carries the running assembly version.
            MsgBox(strRemoveFrom, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Error !                      Version: " & My.Application.Info.Version.ToString())
            Return True
        Catch ex As Exception
            ' A failure here hands the stack trace to the same handler that called this function,
            ' which ends the process.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Terminal error handler: the End statement below runs on every path, so no caller ever gets
    ''' control back. The message box, the Debug.txt entry, the status registry value and the ini
    ''' restore happen only while a process named PCDLRN is running. Otherwise the process ends with
    ''' no message and no log line. Any failure inside also falls through to End.
    ''' </summary>
    Public Sub DebugdateiSchreibenUndSchliessen(ByVal Fehler As String)
        Try
            If ProzesGestartet("PCDLRN") Then
                ' Hiding the main form first leaves only the system-modal error box visible.
                FrmHaupt.Hide()
                RemovePathFromString(Fehler)
                ' File number 99 is used directly instead of FreeFile, so nothing else may hold
                ' number 99 open; OpenMode.Append creates Debug.txt in the all-users settings
                ' folder if it does not exist.
                FileOpen(99, AppSettings.FolderAlleUserSettings & "Debug.txt", OpenMode.Append)
                ' Each entry starts with a header line of date (dd.MM.yyyy), time (HH:mm:ss),
                ' product name and version, followed by the raw error text on the next line.
                PrintLine(99, Format(Today, "dd.MM.yyyy").ToString & "    " & Format(TimeOfDay, "HH:mm:ss").ToString() & "          " & My.Application.Info.ProductName & "          " & "Version " & My.Application.Info.Version.ToString())
                PrintLine(99, Fehler)
                FileClose(99)
                ' SaveSetting stores the value False under key "Ready" of section "Status" for the
                ' given application name in the per-user registry area used by VB's settings
                ' functions.
                SaveSetting("PCDMIS_Preset & Measure Inspection Planer", "Status", "Ready", False)

                ' When a "_Copy" ini exists, it overwrites the main ini and is then deleted, so
                ' the main ini returns to the contents of that copy before the process ends.
                If IO.File.Exists(AppSettings.FolderAlleUserSettings & "PCDMIS_Preset & Measure-Inspection Planer_Copy.ini") Then
                    FileCopy(AppSettings.FolderAlleUserSettings & "PCDMIS_Preset & Measure-Inspection Planer_Copy.ini", AppSettings.FolderAlleUserSettings & "PCDMIS_Preset & Measure-Inspection Planer.ini")
                    Kill(AppSettings.FolderAlleUserSettings & "PCDMIS_Preset & Measure-Inspection Planer_Copy.ini")
                End If
            End If
            End

        Catch ex As Exception
            End
        End Try
    End Sub

    ''' <summary>
    ''' Checks whether at least one running process has the given name; Process.GetProcessesByName
    ''' expects the name without the ".exe" extension.
    ''' </summary>
    Public Function ProzesGestartet(ByVal ProzesID As String) As Boolean
        Try
            Dim proc() As Process = Process.GetProcessesByName(ProzesID)
            ' An empty array means no match; any returned process counts, however many instances
            ' exist.
            If proc.Length > 0 Then Return True Else Return False
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' With AlwaysCopyFile False, the source is copied only when the destination is missing or
    ''' NewInstallationExists is True. With AlwaysCopyFile True, the copy happens whenever the
    ''' source exists. A missing source is skipped without a message, and FileCopy overwrites an
    ''' existing destination. AlwaysCopyFile is passed ByRef but never changed here.
    ''' </summary>
    Public Sub CopyMyFile(ByVal QuellFile As String, ByVal DestFile As String, ByVal NewInstallationExists As Boolean, Optional ByRef AlwaysCopyFile As Boolean = False)
        Try
            Select Case AlwaysCopyFile
                Case False
                    ' Or evaluates both operands; either a missing destination or a new
                    ' installation is enough to allow the copy.
                    If (Not IO.File.Exists(DestFile) Or NewInstallationExists = True) Then
                        If IO.File.Exists(QuellFile) Then
                            FileCopy(QuellFile, DestFile)
                        End If
                    End If
                Case True
                    If IO.File.Exists(QuellFile) Then FileCopy(QuellFile, DestFile)
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies one dark styling to any grid. Only BackgroundColor (the area behind the cells) and
    ''' ForeColor come from the caller. Cell, header and row backgrounds are fixed RGB values, and
    ''' all fonts are Open Sans. Returns True once every property has been set.
    ''' </summary>
    Public Function SetDataGridViewColorsFormats(ByRef MyDGV As DataGridView, ByVal ForeColor As System.Drawing.Color, ByVal BackgroundColor As Drawing.Color, Optional UseAlternativeRowDefaultCellStyle As Boolean = False) As Boolean
        Try
            With MyDGV
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .EnableHeadersVisualStyles = False
                .BorderStyle = BorderStyle.None
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
                .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
                ' DefaultCellStyle and RowsDefaultCellStyle get the same background so rows look
                ' alike regardless of which style level the grid resolves first.
                .DefaultCellStyle.BackColor = Color.FromArgb(31, 56, 63)
                .BackgroundColor = BackgroundColor
                .EnableHeadersVisualStyles = False
                .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(63, 83, 90)
                .RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(63, 83, 90)
                .RowsDefaultCellStyle.BackColor = Color.FromArgb(31, 56, 63)
                .DefaultCellStyle.ForeColor = ForeColor
                .ColumnHeadersDefaultCellStyle.ForeColor = ForeColor
                .RowHeadersDefaultCellStyle.ForeColor = ForeColor
                .RowsDefaultCellStyle.ForeColor = ForeColor

                ' Body cells use 8.25 pt and both header kinds use 9.75 pt; RowTemplate also gets
                ' the body font so rows added later start with it.
                .Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
                .ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
                .DefaultCellStyle.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
                .RowHeadersDefaultCellStyle.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
                .RowsDefaultCellStyle.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
                .RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

                ' Alternating rows get their own darker background only on request; otherwise
                ' every row uses RowsDefaultCellStyle.
                If UseAlternativeRowDefaultCellStyle Then
                    .AlternatingRowsDefaultCellStyle.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
                    .AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(10, 50, 50)
                    .AlternatingRowsDefaultCellStyle.ForeColor = ForeColor
                End If
            End With
            Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' True when the current Windows identity is in the built-in Administrators role; under User
    ''' Account Control an unelevated process gets False even for an administrator account.
    ''' </summary>
    Public Function IsAdmin() As Boolean
        Dim identity = System.Security.Principal.WindowsIdentity.GetCurrent()
        Dim principal As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(identity)
        Return principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
    End Function

    Public Function MainFormVersion(Optional GetBuild As Boolean = False) As String
        Try
            Dim MYVFI = FileVersionInfo.GetVersionInfo(System.Windows.Forms.Application.ExecutablePath)
            Dim MyFileBuildPart As Integer = MYVFI.FilePrivatePart
            Dim IsAdmin As String = String.Empty

            ' The local string IsAdmin hides the function of the same name, so the
            ' module-qualified call is needed to reach the function.
            If mdlFunktionen.IsAdmin Then IsAdmin = " (Administrator)"

            Select Case AppSettings.IsBETAVersion
                Case False
                    Select Case GetBuild ' If you want the Build information or not...
                        Case True
                            Return MYVFI.FileMinorPart & "." & MYVFI.FileBuildPart & " #" & MyFileBuildPart & IsAdmin
                        Case False
                            Return MYVFI.FileMinorPart & "." & MYVFI.FileBuildPart & IsAdmin
                    End Select
                Case True
                    Select Case GetBuild
                        Case True
                            Return MYVFI.FileMinorPart & "." & MYVFI.FileBuildPart & " #" & MyFileBuildPart & " BETA" & IsAdmin
                        Case False
                            Return MYVFI.FileMinorPart & "." & MYVFI.FileBuildPart & " BETA" & IsAdmin
                    End Select
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Asks WMI for every Win32_SerialPort and returns the DeviceID of the first port whose
    ''' Description equals the filter text. The method has no declared return type, so it returns
    ''' Object. When no port matches, it returns the fixed "doesn't connect" text instead of a port
    ''' name.
    ''' </summary>
    Function GetSerial()
        Try
            Dim WMIQuery As String = "Select * from Win32_SerialPort"
            Dim Descriptionfilter As String = "Silicon Labs CP210x USB to UART Bridge"
            Dim boolCorrectDevice As Boolean = False
            Dim strDeviceID As String = ""
            ' The searcher and its result collection are disposed on both exit paths below.
            Dim oMng As New System.Management.ManagementObjectSearcher(WMIQuery)
            Dim oReturn As System.Management.ManagementObjectCollection = oMng.Get()

            For Each obj As System.Management.ManagementObject In oReturn
                Dim myEnumerator As System.Management.PropertyDataCollection.PropertyDataEnumerator
                myEnumerator = obj.Properties.GetEnumerator
                Dim objProperty As System.Management.PropertyData
                ' A match relies on the Description property being enumerated before DeviceID
                ' within the same port object, because the flag set on Description is what lets
                ' the DeviceID branch fire.
                While myEnumerator.MoveNext
                    objProperty = myEnumerator.Current
                    ' A property whose Value is Nothing throws on ToString; the empty catch skips
                    ' that property and keeps walking the rest.
                    Try
                        If objProperty.Name.ToString() = "Description" Then
                            If objProperty.Value.ToString() = Descriptionfilter Then
                                boolCorrectDevice = True
                            Else
                                ' Any other Description clears the flag, so a DeviceID is only
                                ' taken from the port whose own Description matched.
                                boolCorrectDevice = False
                            End If
                        End If

                        If boolCorrectDevice = True And objProperty.Name.ToString() = "DeviceID" Then
                            strDeviceID = objProperty.Value.ToString()
                            ' Resources are released before the early return because the cleanup
                            ' after the loop is not reached from here.
                            oMng.Dispose()
                            oReturn.Dispose()
                            GC.Collect()
                            Return strDeviceID
                        End If

                    Catch ex As Exception

                    End Try
                End While
            Next
            oMng.Dispose()
            oReturn.Dispose()
            GC.Collect()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' Reached when no port description matched the filter.
        Return "TwinTo20 device doesn't connect"
    End Function

    ''' <summary>
    ''' Objekt erstellen, in den alle nötigen Informationen übergeben werden
    ''' </summary>
    ''' <param name="MSGBOXCommentsApplicationInformations">Leeres Objekt</param>
    ''' <returns>Null wenn Objekt leer übergeben wurde, um Fehler zu vermeiden. Ansonsten ein Objekt</returns>
    Public Function AllLicenseInformations(ByRef MSGBOXCommentsApplicationInformations As Engine_PCDLRN.License.MSGBoxComments_ApplicationInformations) As Engine_PCDLRN.License.MSGBoxComments_ApplicationInformations
        ' Fills the caller's object in place, since it is passed ByRef, and returns that same
        ' object. The licence component then has file name, keys, trailing-backslash paths,
        ' message texts, localized strings and logo in one place.
        Try
            MSGBOXCommentsApplicationInformations.LicenseOrLicenseRequestFile = "BelveTia_license.dat"
            MSGBOXCommentsApplicationInformations.CodeKeyForReadLicenseOrLicenseRequest = 100
            MSGBOXCommentsApplicationInformations.ApplicationPath = System.Windows.Forms.Application.StartupPath

            ' Both paths are forced to end in a backslash so that file names can be appended
            ' directly.
            If Not Strings.Right(MSGBOXCommentsApplicationInformations.ApplicationPath, 1) = "\" Then
                MSGBOXCommentsApplicationInformations.ApplicationPath += "\"
            End If

            MSGBOXCommentsApplicationInformations.FolderAlleUserSettings = AppSettings.FolderAlleUserSettings

            If Not Strings.Right(MSGBOXCommentsApplicationInformations.FolderAlleUserSettings, 1) = "\" Then
                MSGBOXCommentsApplicationInformations.FolderAlleUserSettings += "\"
            End If

            MSGBOXCommentsApplicationInformations.SoftwareCodeKey = 202209  'In folgender Schreibweise: YYYYMM, weil dadurch die Sicherheit noch höher ist
            ' The software key is also copied into AppSettings.gintProductCode, so the rest of the
            ' program sees the same value the licence check uses.
            AppSettings.gintProductCode = MSGBOXCommentsApplicationInformations.SoftwareCodeKey
            ' Only the executable's major version is passed on; MainFormVersion never displays
            ' this part.
            MSGBOXCommentsApplicationInformations.ApplicationMajorVersion = FileVersionInfo.GetVersionInfo(System.Windows.Forms.Application.ExecutablePath).FileMajorPart
            MSGBOXCommentsApplicationInformations.CommentApplicationMajorVersionIsHigherThanInLicense = "The license you are using is not matching to the product"
            MSGBOXCommentsApplicationInformations.CommentExpiryDateExceeded = "Expiry Date Exceeded"
            MSGBOXCommentsApplicationInformations.CommentExpiryDateWillBeExceeded1 = "The license will expire in "
            MSGBOXCommentsApplicationInformations.CommentExpiryDateIsExceeded = "The license is expire since "
            MSGBOXCommentsApplicationInformations.CommentExpiryDateWillBeExceeded2 = " day(s)."
            MSGBOXCommentsApplicationInformations.CommentFalsePortlockID = "Portlock ID doesn't match to the license"
            MSGBOXCommentsApplicationInformations.CommentFalseSoftwareCodeKey = "Wrong Software Code Key"
            MSGBOXCommentsApplicationInformations.CommentTitle = My.Application.Info.AssemblyName
            MSGBOXCommentsApplicationInformations.CommentItIsNotALicenseFile = "It is not a license file"
            MSGBOXCommentsApplicationInformations.MSGBOXInfoPCDMISHasToBeStarted = "PC-DMIS has to be started!"

            ' The localized arrays must already be loaded with at least 3 licence entries, 19
            ' licence-request entries (indexes 0 to 18) and 31 info entries (indexes 0 to 30); a
            ' shorter array throws and ends the process through the error handler.
            With MSGBOXCommentsApplicationInformations.LanguageStrings
                .Lizenz1 = Language_Strings_For_Lizenz(0)
                .Lizenz2 = Language_Strings_For_Lizenz(1)
                .Lizenz3 = Language_Strings_For_Lizenz(2)

                .LicenseRequest1 = Language_Strings_For_LizenzRequest(0)
                .LicenseRequest2 = Language_Strings_For_LizenzRequest(1)
                .LicenseRequest3 = Language_Strings_For_LizenzRequest(2)
                .LicenseRequest4 = Language_Strings_For_LizenzRequest(3)
                .LicenseRequest5 = Language_Strings_For_LizenzRequest(4)
                .LicenseRequest6 = Language_Strings_For_LizenzRequest(5)
                .LicenseRequest7 = Language_Strings_For_LizenzRequest(6)
                .LicenseRequest8 = Language_Strings_For_LizenzRequest(7)
                .LicenseRequest9 = Language_Strings_For_LizenzRequest(8)

                .LicenseRequest10 = Language_Strings_For_LizenzRequest(9)
                .LicenseRequest11 = Language_Strings_For_LizenzRequest(10)
                .LicenseRequest12 = Language_Strings_For_LizenzRequest(11)

                ' Request indexes are not mapped in order: 16 to 18 go to LicenseRequest15 to 17,
                ' 12 and 13 become AdditionalOptions, and 14 and 15 go to LicenseRequest13 and 14.
                .LicenseRequest15 = Language_Strings_For_LizenzRequest(16)
                .LicenseRequest16 = Language_Strings_For_LizenzRequest(17)
                .LicenseRequest17 = Language_Strings_For_LizenzRequest(18)

                .AdditionalOptions = New List(Of String)
                .AdditionalOptions.Add(Language_Strings_For_LizenzRequest(12))
                .AdditionalOptions.Add(Language_Strings_For_LizenzRequest(13))
                .LicenseRequest13 = Language_Strings_For_LizenzRequest(14)
                .LicenseRequest14 = Language_Strings_For_LizenzRequest(15)

                .InfoUeber4 = Language_Strings_For_InfoUeber(4)
                .InfoUeber5 = Language_Strings_For_InfoUeber(5)
                .InfoUeber6 = Language_Strings_For_InfoUeber(6)
                .InfoUeber7 = Language_Strings_For_InfoUeber(7)
                .InfoUeber8 = Language_Strings_For_InfoUeber(8)
                .InfoUeber9 = Language_Strings_For_InfoUeber(9)
                .InfoUeber10 = Language_Strings_For_InfoUeber(10)
                .InfoUeber11 = Language_Strings_For_InfoUeber(11)
                .InfoUeber12 = Language_Strings_For_InfoUeber(12)
                .InfoUeber13 = Language_Strings_For_InfoUeber(13)
                .InfoUeber14 = Language_Strings_For_InfoUeber(14)
                .InfoUeber15 = Language_Strings_For_InfoUeber(15)
                .InfoUeber16 = Language_Strings_For_InfoUeber(16)
                .InfoUeber17 = Language_Strings_For_InfoUeber(17)
                .InfoUeber0 = Language_Strings_For_InfoUeber(0)
                .InfoUeber1 = Language_Strings_For_InfoUeber(1)
                .InfoUeber2 = Language_Strings_For_InfoUeber(2)
                .InfoUeber3 = Language_Strings_For_InfoUeber(3)
                .InfoUeber18 = Language_Strings_For_InfoUeber(18)
                .InfoUeber19 = Language_Strings_For_InfoUeber(19)
                .InfoUeber20 = Language_Strings_For_InfoUeber(20)
                .InfoUeber21 = Language_Strings_For_InfoUeber(21)
                .InfoUeber22 = Language_Strings_For_InfoUeber(22)
                .InfoUeber23 = Language_Strings_For_InfoUeber(23)
                .InfoUeber24 = Language_Strings_For_InfoUeber(24)
                .InfoUeber25 = Language_Strings_For_InfoUeber(25)
                .InfoUeber26 = Language_Strings_For_InfoUeber(26)
                .InfoUeber27 = Language_Strings_For_InfoUeber(27)
                .InfoUeber28 = Language_Strings_For_InfoUeber(28)
                .InfoUeber29 = Language_Strings_For_InfoUeber(29)
                .InfoUeber30 = Language_Strings_For_InfoUeber(30)

                .InfoUeberIsBETAVersion = AppSettings.IsBETAVersion
                .InfoUeberUsedCPU = AppSettings.UsedCPU
            End With

            ' LayoutOptionLight is fixed to False just above the test, so only the Else branch
            ' runs: the logo resource is set and the additional picture is left empty.
            MSGBOXCommentsApplicationInformations.LayoutOptionLight = False

            If MSGBOXCommentsApplicationInformations.LayoutOptionLight Then
            Else
                MSGBOXCommentsApplicationInformations.PictureLogo = My.Resources.Hexagon_MI_RGB_hires
                MSGBOXCommentsApplicationInformations.PictureAdditional = Nothing
            End If

            MSGBOXCommentsApplicationInformations.LogoImageLayout = ImageLayout.Stretch
            MSGBOXCommentsApplicationInformations.AdditionalImageLayout = ImageLayout.Stretch
            ' The licence dialogs get FrmHaupt as their owner form.
            MSGBOXCommentsApplicationInformations.MainForm = FrmHaupt
            Return MSGBOXCommentsApplicationInformations
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Configures FrmHaupt from the connection result. When all sensors are connected, reading is
    ''' enabled, the last active panel is restored and command-line arguments are processed. When
    ''' any sensor failed, reading is disabled and the failed ports are listed in a message.
    ''' Processing arguments can close FrmHaupt.
    ''' </summary>
    Public Sub SetObjectsVisible(ByVal AllFailedPORTsForConnection As FailedCOMS)
        Try
            With FrmHaupt
                ' FiledCOMExists False means AllNotConnectedSensors found no unconnected sensor.
                Select Case AllFailedPORTsForConnection.FiledCOMExists
                    Case False
                        .PicReadForMeasurementData.Enabled = True
                        .DGVMeasurementData.Enabled = True
                        .PicReadForMeasurementData.Image = My.Resources.Read

                        .PanMenue.Visible = True
                        ' LastActivPanel selects the panel to show; a value other than the four
                        ' names leaves every panel's visibility unchanged.
                        Select Case My.Settings.LastActivPanel
                            Case "Home"
                                .PanHome.Visible = True
                            Case "Settings"
                                .PanSettings.Visible = True
                            Case "PCDLRN"
                                .PanPCDLRN.Visible = True
                            Case "InfoAbout"
                                .PanInfoAbout.Visible = True
                        End Select

                        ' Focus goes to the menu label that matches the restored panel, so the
                        ' highlighted menu entry agrees with the visible panel.
                        Select Case My.Settings.LastActivPanel
                            Case "Home"
                                .LblHome.Select()
                            Case "Settings"
                                .LblSettings.Select()
                            Case "PCDLRN"
                                .LblPCDLRN.Select()
                            Case "InfoAbout"
                                .LblInfoAbout.Select()
                        End Select

                        ' Interaction.Command returns the command line after the executable name;
                        ' an empty result means a normal interactive start and skips everything
                        ' below.
                        If Not Interaction.Command().ToString() = String.Empty Then
                            ' Arguments must be exactly three colon-separated parts. Example:
                            ' "HOLE_D_1:A:2" gives FeatureID "HOLE_D_1", DataReadingType "A" and
                            ' Sensor "2". A FeatureID that itself contains a colon gives more than
                            ' three parts and is rejected.
                            Dim ArgMentenSplit() As String = Split(Interaction.Command().ToString(), ":")

                            If ArgMentenSplit.Length = 3 Then
                                .PanPicHome.Visible = True
                                .PanPicSettings.Visible = True
                                ' In argument mode the PCDMIS panel picture is hidden while the
                                ' other three stay visible.
                                .PanPicPCDMIS.Visible = False
                                .PanPicInfoAbout.Visible = True

                                ' The previous arguments are cleared before the three new parts
                                ' are stored.
                                AppSettings.RecivedArguments = Nothing
                                With AppSettings.RecivedArguments
                                    .FeatureID = ArgMentenSplit(0)
                                    .DataReadingType = ArgMentenSplit(1)
                                    .Sensor = ArgMentenSplit(2)
                                End With

                                With FrmHaupt.DGVMeasurementData
                                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                    ' Start PCD or start application without preselect features with unselect Checkboxes from Sensors
                                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                    If Not AppSettings.RecivedArguments.FeatureID = String.Empty And Not AppSettings.RecivedArguments.DataReadingType = String.Empty And IsNumeric(AppSettings.RecivedArguments.Sensor) AndAlso AppSettings.RecivedArguments.Sensor > 0 Then
                                        ' And and AndAlso share precedence and are evaluated left
                                        ' to right, so in the test above the numeric Sensor > 0
                                        ' comparison runs only after IsNumeric has passed. Sensor
                                        ' therefore has to be a number of at least 1.
                                        If Not IsNothing(AppSettings.RecivedArguments.FeatureID) And Not IsNothing(AppSettings.RecivedArguments.DataReadingType) And Not IsNothing(AppSettings.RecivedArguments.Sensor) Then
                                            ' Sensor 2 checks row 1 only and unchecks all others.
                                            ' The grid is then disabled so the selection stays
                                            ' fixed.
                                            If AppSettings.RecivedArguments.Sensor <= AppSettings.Sensors.Count Then

                                                ' Example: Sensor 3 with four configured sensors
                                                ' checks row index 2 and unchecks rows 0, 1 and 3.
                                                ' The grid needs at least as many rows as
                                                ' AppSettings.Sensors.
                                                For i = 0 To AppSettings.Sensors.Count - 1
                                                    Select Case i
                                                        Case AppSettings.RecivedArguments.Sensor - 1
                                                            .Rows(i).Cells("Checked").Value = True
                                                        Case Else
                                                            .Rows(i).Cells("Checked").Value = False
                                                    End Select
                                                Next
                                                .Enabled = False
                                            Else
                                                ' A sensor number above the configured count is
                                                ' shown with the number in angle brackets; the main
                                                ' form then closes and nothing is read.
                                                MsgBox(Language_Strings_For_Menu(86) & vbCrLf & "<" & AppSettings.RecivedArguments.Sensor & ">", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, My.Application.Info.ProductName & " Version: " & My.Application.Info.Version.ToString())
                                                FrmHaupt.Close()
                                                Exit Sub
                                            End If
                                        End If

                                        With AppSettings.RecivedArguments
                                            ' ToUpper makes "a" and "m" work like "A" and "M". Any
                                            ' other letter neither reads nor waits, and the form
                                            ' stays open.
                                            Select Case .DataReadingType.ToUpper()
                                                Case "A"
                                                    ' "A" reads at once. ReadMeasurementData writes the
                                                    ' value for the single checked row through
                                                    ' UpdateValues and closes FrmHaupt.
                                                    ReadMeasurementData()
                                                Case "M"
                                                    FrmHaupt.WaitForMeasurementData()
                                            End Select
                                        End With
                                    Else
                                        ' Empty FeatureID or DataReadingType, or a non-numeric or
                                        ' non-positive Sensor, is shown with all three values; the
                                        ' main form then closes.
                                        MsgBox(Language_Strings_For_Menu(87) & vbCrLf & "DataReadingType = " & AppSettings.RecivedArguments.DataReadingType & vbCrLf & "FeatureID = " & AppSettings.RecivedArguments.FeatureID & vbCrLf & "Sensor = " & AppSettings.RecivedArguments.Sensor, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, My.Application.Info.ProductName & " Version: " & My.Application.Info.Version.ToString())
                                        FrmHaupt.Close()
                                    End If
                                End With
                            Else
                                ' Any argument count other than three closes the main form after a
                                ' message.
                                MsgBox(Language_Strings_For_Menu(65), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, My.Application.Info.ProductName & " Version: " & My.Application.Info.Version.ToString())
                                FrmHaupt.Close()
                            End If
                        End If


                    ' At least one sensor is not connected, so manual reading is blocked and the
                    ' read image turns red.
                    Case True
                        .PicReadForMeasurementData.Enabled = False
                        .DGVMeasurementData.Enabled = False
                        .PicReadForMeasurementData.Image = My.Resources.ReadRed

                        ' Panels are forced to Home only during the first load; later calls keep
                        ' whatever panel the user is on.
                        If AppSettings.FormIsLoded = False Then
                            .PanHome.Visible = True
                            .PanSettings.Visible = False
                            .PanPCDLRN.Visible = False
                            .PanInfoAbout.Visible = False
                            .DGVMeasurementData.Select()
                        End If


                        Dim CompleteErrorString As String = String.Empty

                        ' sList is empty when every unconnected sensor has port "-1", because
                        ' those sensors are not listed; the message then carries only the base
                        ' text.
                        Select Case AllFailedPORTsForConnection.sList
                            Case String.Empty
                                CompleteErrorString = Language_Strings_For_Menu(1)
                            Case Else
                                CompleteErrorString = Language_Strings_For_Menu(1) & AllFailedPORTsForConnection.sList
                        End Select

                        MsgBox(CompleteErrorString, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, My.Application.Info.ProductName & " Version: " & My.Application.Info.Version.ToString())
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads every sensor whose row in DGVMeasurementData is checked. Row i belongs to
    ''' AppSettings.Sensors(i), so the grid must list sensors in the same order. Each sensor gets
    ''' its own COMPort and request. The reply is placed in the row's Value cell, and in argument
    ''' mode it is also written to the part program. The read button is disabled and shown green
    ''' during the loop.
    ''' </summary>
    Public Sub ReadMeasurementData()
        Try
            With FrmHaupt
                Dim dgvMeasurementData As DataGridView = .DGVMeasurementData
                .PicReadForMeasurementData.Enabled = False
                .PicReadForMeasurementData.Image = My.Resources.ReadGreen

                Dim port As New COMPort()
                Dim CommunicationData As New COMPort.CommunicationData_
                Dim CommunicationString As String = String.Empty

                For i = 0 To AppSettings.Sensors.Count - 1
                    ' The Checked cell value is converted to Boolean implicitly; an empty cell
                    ' counts as unchecked.
                    If dgvMeasurementData.Rows(i).Cells("Checked").Value Then
                        port = New COMPort()
                        CommunicationData = New COMPort.CommunicationData_
                        CommunicationData.FolderAlleUserSettings = AppSettings.FolderAlleUserSettings
                        ' Port and sensor index come from the sensor list. Baud rate, parity, data
                        ' bits, stop bits and handshake come from My.Settings and are shared by
                        ' all sensors.
                        CommunicationData.Port = AppSettings.Sensors(i).Port
                        CommunicationData.BoundRate = My.Settings.BaudRate
                        CommunicationData.Parity = My.Settings.Parity
                        CommunicationData.DataBits = My.Settings.DataBits
                        CommunicationData.StopBits = My.Settings.StopBits
                        CommunicationData.Handshake = My.Settings.Handshake
                        ' The request text depends on the sensor index, e.g. index 3 sends "03?"
                        ' followed by CR; see CreateFunctionString.
                        CommunicationData.FunctionString = CreateFunctionString("Get measurement value", AppSettings.Sensors(i).Index)
                        CommunicationData.ReadTimeout = "-1"
                        CommunicationData.WriteTimeout = -1
                        CommunicationData.StringIfNoValuesRecived = AppSettings.StringIfNoValuesRecived


                        CommunicationString = port.RequestForValuesFromDevice(CommunicationData)
                        ' The carriage return is stripped and the text trimmed before the reply is
                        ' parsed.
                        CommunicationString = CommunicationString.Replace(vbCr, String.Empty)
                        CommunicationString = CommunicationString.Trim()

                        With dgvMeasurementData
                            ' A reply of the form "key=value" with a numeric part after the first
                            ' "=" keeps only that part. Anything else is stored whole. Examples:
                            ' "01=12.345" stores "12.345", "01=ERR" stores "01=ERR", and "12.345"
                            ' stores "12.345".
                            Select Case Split(CommunicationString, "=").Length > 1
                                Case True
                                    Select Case IsNumeric(Split(CommunicationString, "=")(1))
                                        Case False
                                            .Rows(i).Cells("Value").Value = CommunicationString
                                        Case True
                                            .Rows(i).Cells("Value").Value = Split(CommunicationString, "=")(1)
                                    End Select
                                Case False
                                    .Rows(i).Cells("Value").Value = CommunicationString
                            End Select

                            ' Refresh redraws the grid at once so each value appears while the
                            ' loop is still busy with the next sensor.
                            .Refresh()
                        End With

                        With AppSettings.RecivedArguments
                            ' Only a run started with arguments passes this check. The stored cell
                            ' value goes to UpdateValues, the arguments are cleared and the main
                            ' form is closed, whatever UpdateValues returns.
                            If Not IsNothing(.FeatureID) And Not IsNothing(.DataReadingType) And Not IsNothing(.Sensor) Then
                                UpdateValues(AppSettings.RecivedArguments, dgvMeasurementData.Rows(i).Cells("Value").Value)
                                AppSettings.RecivedArguments = Nothing

                                FrmHaupt.Close()
                            End If
                        End With

                        port = New COMPort()
                        CommunicationData = New COMPort.CommunicationData_
                        CommunicationString = String.Empty
                    End If
                Next

                ' The read button is re-enabled with its normal image only after all checked
                ' sensors have been read.
                .PicReadForMeasurementData.Enabled = True
                .PicReadForMeasurementData.Image = My.Resources.Read
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Only StringType "Get measurement value" builds a request; any other type returns an empty
    ''' string. The Case -1 test compares the string index numerically, so "-1" matches and yields
    ''' just "?" and CR. Other indexes are left-padded to two characters, e.g. "3" gives "03?" and
    ''' "12" gives "12?", each followed by CR. The return type is Object.
    ''' </summary>
    Public Function CreateFunctionString(ByVal StringType As String, ByVal SensorIndex As String)
        Try
            Select Case StringType
                Case "Get measurement value"
                    Select Case SensorIndex
                        Case -1
                            Return "?" & vbCr
                        Case Else
                            Return SensorIndex.ToString().PadLeft(2, "0") & "?" & vbCr
                    End Select


            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Writes one device reading into the feature named by FeatureID in the active part program.
    ''' Returns False silently when no application object or active part program exists. A missing
    ''' command or the no-value marker also gives False, after naming the feature. An invalid
    ''' FeatureID gives False, and an unwritten value gives False after naming the value.
    ''' </summary>
    Public Function UpdateValues(ByVal ReciwedArguments As Args_, ByVal ValueFromDevice As String) As Boolean
        Try
            If Not IsNothing(PCD.App) Then
                If Not IsNothing(PCD.App.ActivePartProgram) Then
                    ' PCD.Part, PCD.Cmds and PCD.Cmd are shared fields, so after this call they
                    ' point to the active program and the looked-up feature.
                    PCD.Part = PCD.App.ActivePartProgram
                    PCD.Cmds = PCD.App.ActivePartProgram.Commands
                    ' Commands.Item looks the feature up by the full FeatureID text, e.g.
                    ' "HOLE_D_1".
                    PCD.Cmd = PCD.Cmds.Item(ReciwedArguments.FeatureID)

                    ' A reply equal to AppSettings.StringIfNoValuesRecived is treated like a
                    ' missing feature and produces the feature-name message below, not a value
                    ' message.
                    If Not IsNothing(PCD.Cmd) And Not ValueFromDevice = AppSettings.StringIfNoValuesRecived Then
                        Dim TheoFromPCDLRN As Double
                        Dim strPCDLRN As String = String.Empty
                        Dim MesswertVonMesschieber As String = ValueFromDevice
                        ' The carriage return is stripped so that the IsNumeric test below sees
                        ' only the value.
                        MesswertVonMesschieber = MesswertVonMesschieber.Replace(vbCr, String.Empty)
                        Dim bOK As Boolean

                        ' Sensor is 1-based. An out-of-range sensor shows a message and then
                        ' reaches the same Return True as a written value. True therefore means
                        ' the value was written or the sensor was named.
                        If ReciwedArguments.Sensor - 1 < AppSettings.Sensors.Count Then
                            ' strPCDLRN starts as the raw reading and is replaced by the converted
                            ' value when the units differ.
                            strPCDLRN = MesswertVonMesschieber

                            ' A non-numeric reading skips all writing, so bOK stays False and the
                            ' value message below appears.
                            If IsNumeric(strPCDLRN) Then
                                ' FeatureID must have exactly three "_" parts, and the middle part
                                ' picks the field. Example: "HOLE_D_1" picks "D" and so the
                                ' diameter. Any other part count returns False with no message.
                                Dim strArray() As String = Split(ReciwedArguments.FeatureID, "_")

                                If strArray.Length = 3 Then
                                    ' My.Settings.Unit holds the menu index of the unit. 72 (mm) treats
                                    ' the reading as millimetres and divides by 25.4 for an inch program,
                                    ' so 25.4 becomes 1. 73 (inch) treats it as inches and multiplies by
                                    ' 25.4 for a millimetre program, so 2 becomes 50.8. A matching
                                    ' unit, or any other Unit value, leaves the reading as it is.
                                    Select Case My.Settings.Unit
                                        Case 72 'mm
                                            Select Case PCD.Part.Units
                                                Case MeasurementProgram.UNITTYPE.INCH
                                                    ' The Double result is stored back into the string
                                                    ' variable, so the write below receives its text
                                                    ' form, e.g. a reading of 10 becomes about 0.3937.
                                                    strPCDLRN = CDbl(strPCDLRN) / 25.4
                                                Case MeasurementProgram.UNITTYPE.MM
                                                    strPCDLRN = strPCDLRN
                                            End Select
                                        Case 73 'inch
                                            Select Case PCD.Part.Units
                                                Case MeasurementProgram.UNITTYPE.INCH
                                                    strPCDLRN = strPCDLRN
                                                Case MeasurementProgram.UNITTYPE.MM
                                                    strPCDLRN = CDbl(strPCDLRN) * 25.4
                                            End Select
                                    End Select

                                    ' Letters are matched case-sensitively; a middle part other
                                    ' than X, Y, Z, D, R, L or A writes nothing, so bOK stays
                                    ' False.
                                    Select Case strArray(1)
                                        Case "X"
                                            'Theortisch Wert auslesen
                                            TheoFromPCDLRN = PCD.Cmd.GetText(ENUM_FIELD_TYPES.THEO_X, 0)

                                            ' Value type 89 adds the device value to the nominal, so
                                            ' THEO_X 100 and a reading of 0.05 give MEAS_X 100.05.
                                            ' Value type 90 writes the reading unchanged as the measured
                                            ' value. Any other ValueType writes nothing. The
                                            ' addition is numeric because VB converts the string
                                            ' operand when the other side is a Double.
                                            Select Case AppSettings.Sensors(ReciwedArguments.Sensor - 1).ValueType
                                                Case 89
                                                    bOK = PCD.Cmd.PutText(CStr(TheoFromPCDLRN + strPCDLRN), ENUM_FIELD_TYPES.MEAS_X, 0)
                                                Case 90
                                                    bOK = PCD.Cmd.PutText((strPCDLRN), ENUM_FIELD_TYPES.MEAS_X, 0)
                                            End Select

                                        ' Y, Z, diameter, radius, length and angle below follow
                                        ' the same pattern as X, each reading its own nominal
                                        ' field and writing the matching measured field.
                                        Case "Y"
                                            'Theortisch Wert auslesen
                                            TheoFromPCDLRN = PCD.Cmd.GetText(ENUM_FIELD_TYPES.THEO_Y, 0)

                                            Select Case AppSettings.Sensors(ReciwedArguments.Sensor - 1).ValueType
                                                Case 89
                                                    bOK = PCD.Cmd.PutText(CStr(TheoFromPCDLRN + strPCDLRN), ENUM_FIELD_TYPES.MEAS_Y, 0)
                                                Case 90
                                                    bOK = PCD.Cmd.PutText((strPCDLRN), ENUM_FIELD_TYPES.MEAS_Y, 0)
                                            End Select

                                        Case "Z"
                                            'Theortisch Wert auslesen
                                            TheoFromPCDLRN = PCD.Cmd.GetText(ENUM_FIELD_TYPES.THEO_Z, 0)

                                            Select Case AppSettings.Sensors(ReciwedArguments.Sensor - 1).ValueType
                                                Case 89
                                                    bOK = PCD.Cmd.PutText(CStr(TheoFromPCDLRN + strPCDLRN), ENUM_FIELD_TYPES.MEAS_Z, 0)
                                                Case 90
                                                    bOK = PCD.Cmd.PutText((strPCDLRN), ENUM_FIELD_TYPES.MEAS_Z, 0)
                                            End Select

                                        Case "D"
                                            'Theortisch Wert auslesen
                                            TheoFromPCDLRN = PCD.Cmd.GetText(ENUM_FIELD_TYPES.THEO_DIAM, 0)

                                            Select Case AppSettings.Sensors(ReciwedArguments.Sensor - 1).ValueType
                                                Case 89
                                                    bOK = PCD.Cmd.PutText(CStr(TheoFromPCDLRN + strPCDLRN), ENUM_FIELD_TYPES.MEAS_DIAM, 0)
                                                Case 90
                                                    bOK = PCD.Cmd.PutText((strPCDLRN), ENUM_FIELD_TYPES.MEAS_DIAM, 0)
                                            End Select


                                        Case "R"
                                            'Theortisch Wert auslesen
                                            TheoFromPCDLRN = PCD.Cmd.GetText(ENUM_FIELD_TYPES.THEO_RADIUS, 0)

                                            Select Case AppSettings.Sensors(ReciwedArguments.Sensor - 1).ValueType
                                                Case 89
                                                    bOK = PCD.Cmd.PutText(CStr(TheoFromPCDLRN + strPCDLRN), ENUM_FIELD_TYPES.MEAS_RADIUS, 0)
                                                Case 90
                                                    bOK = PCD.Cmd.PutText((strPCDLRN), ENUM_FIELD_TYPES.MEAS_RADIUS, 0)
                                            End Select


                                        Case "L"
                                            'Theortisch Wert auslesen
                                            TheoFromPCDLRN = PCD.Cmd.GetText(ENUM_FIELD_TYPES.THEO_LENGTH, 0)

                                            Select Case AppSettings.Sensors(ReciwedArguments.Sensor - 1).ValueType
                                                Case 89
                                                    bOK = PCD.Cmd.PutText(CStr(TheoFromPCDLRN + strPCDLRN), ENUM_FIELD_TYPES.MEAS_LENGTH, 0)
                                                Case 90
                                                    bOK = PCD.Cmd.PutText((strPCDLRN), ENUM_FIELD_TYPES.MEAS_LENGTH, 0)
                                            End Select

                                        Case "A"
                                            'Theortisch Wert auslesen
                                            TheoFromPCDLRN = PCD.Cmd.GetText(ENUM_FIELD_TYPES.THEO_ANGLE, 0)

                                            Select Case AppSettings.Sensors(ReciwedArguments.Sensor - 1).ValueType
                                                Case 89
                                                    bOK = PCD.Cmd.PutText(CStr(TheoFromPCDLRN + strPCDLRN), ENUM_FIELD_TYPES.MEAS_ANGLE, 0)
                                                Case 90
                                                    bOK = PCD.Cmd.PutText((strPCDLRN), ENUM_FIELD_TYPES.MEAS_ANGLE, 0)
                                            End Select

                                    End Select
                                Else
                                    ' Wrong FeatureID format: no message is shown and the caller
                                    ' gets False.
                                    Return False
                                End If
                            End If
                            ' A value that was not written is named, as is an answer that is no number.
                            If Not bOK Then
                                ' The message shows the original device text in angle brackets,
                                ' not the converted value.
                                MsgBox(Language_Strings_For_Menu(79) & vbCr & Language_Strings_For_Menu(32) & " <" & ValueFromDevice & ">", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, My.Application.Info.ProductName & " Version: " & My.Application.Info.Version.ToString())
                                Return False
                            End If
                        Else
                            ' This branch shows the sensor number but still falls through to
                            ' Return True.
                            MsgBox(Language_Strings_For_Menu(68) & vbCr & Language_Strings_For_Menu(69) & " <" & ReciwedArguments.Sensor & ">", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, My.Application.Info.ProductName & " Version: " & My.Application.Info.Version.ToString())
                        End If
                    Else
                        MsgBox(Language_Strings_For_Menu(70) & vbCr & "<" & ReciwedArguments.FeatureID.ToUpper() & ">", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, My.Application.Info.ProductName & " Version: " & My.Application.Info.Version.ToString())
                        Return False
                    End If

                    ' Reached after a successful write or after the sensor-number message.
                    Return True
                End If
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' Reached when no application object or no active part program exists.
        Return False
    End Function

    ''' <summary>
    ''' Shows only the settings panel and focuses the language box. Unlike the other three panel
    ''' switches, it runs no CheckSettings, because that check runs when the settings panel is left.
    ''' </summary>
    Public Sub ShowSettings()
        Try
            With FrmHaupt
                .PanHome.Visible = False
                .PanSettings.Visible = True
                .PanPCDLRN.Visible = False
                .PanInfoAbout.Visible = False

                .CbxLanguage.Select()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the settings panel runs CheckSettings before the switch, so edited sensor settings
    ''' are saved, reloaded and re-checked first.
    ''' </summary>
    Public Sub ShowPCDLRN()
        Try
            With FrmHaupt
                If .PanSettings.Visible Then
                    CheckSettings()
                End If

                .PanHome.Visible = False
                .PanSettings.Visible = False
                .PanPCDLRN.Visible = True
                .PanInfoAbout.Visible = False

                ' Focus moves to the data-reading-type box on the PCDLRN panel.
                .CbxDataReadingType.Select()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same check on leaving settings as ShowPCDLRN, then only the Home panel is shown with the
    ''' measurement grid focused.
    ''' </summary>
    Public Sub ShowHome()
        Try
            With FrmHaupt
                If .PanSettings.Visible Then
                    CheckSettings()
                End If

                .PanHome.Visible = True
                .PanSettings.Visible = False
                .PanPCDLRN.Visible = False
                .PanInfoAbout.Visible = False

                .DGVMeasurementData.Select()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same check on leaving settings, then only the info panel is shown; no control gets focus.
    ''' </summary>
    Public Sub ShowInfoUeberMen()
        Try
            With FrmHaupt
                If .PanSettings.Visible Then
                    CheckSettings()
                End If

                .PanHome.Visible = False
                .PanSettings.Visible = False
                .PanPCDLRN.Visible = False
                .PanInfoAbout.Visible = True


            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the sensor settings, reloads AppSettings.Sensors from the XML file and refreshes the
    ''' main form through SetObjectsVisible. With all sensors connected, that call also processes
    ''' the command-line arguments again. An empty sensor list shows a message and stops before the
    ''' connection check. The result is always True.
    ''' </summary>
    Public Function CheckSettings() As Boolean
        Try
            SavedSensorSettings()

            ' The list read back from the XML file replaces AppSettings.Sensors, so later calls
            ' see the saved settings, not the grid contents.
            AppSettings.Sensors = GetSensorSettingsFromXMLFile()

            Select Case AppSettings.Sensors.Count
                Case 0
                    MsgBox(Language_Strings_For_Menu(84), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, My.Application.Info.ProductName & " Version: " & My.Application.Info.Version.ToString())
                    Return True
            End Select

            ' Not connected Sensors?
            SetObjectsVisible(AllNotConnectedSensors())
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Collects the sensors whose Connected flag is False. Any such sensor sets FiledCOMExists.
    ''' Sensors with a real port are added to sList as a CR followed by the port, or by port "/"
    ''' index when the index is not -1. Example: unconnected COM3 with index -1 and COM4 with index
    ''' 2 give sList = CR "COM3" CR "COM4/2".
    ''' </summary>
    Public Function AllNotConnectedSensors() As FailedCOMS
        Dim AllFailedCOMS As FailedCOMS

        Try
            For i = 0 To AppSettings.Sensors.Count - 1
                If AppSettings.Sensors(i).Connected = False Then

                    If Not AllFailedCOMS.FiledCOMExists Then AllFailedCOMS.FiledCOMExists = True
                    ' Port "-1" marks a sensor with no port chosen. It still sets FiledCOMExists
                    ' but adds nothing to the list.
                    If Not AppSettings.Sensors(i).Port = "-1" Then
                        Select Case AppSettings.Sensors(i).Index
                            Case -1
                                AllFailedCOMS.sList += vbCr & AppSettings.Sensors(i).Port

                            Case Else
                                AllFailedCOMS.sList += vbCr & AppSettings.Sensors(i).Port & "/" & AppSettings.Sensors(i).Index
                        End Select

                    End If
                End If
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' The structure is returned even after an error, holding whatever had been collected by
        ' then.
        Return AllFailedCOMS
    End Function

    ''' <summary>
    ''' Rebuilds AppSettings.Sensors from the rows of DGVPortsSettings and returns that same list.
    ''' Number is 1-based in row order. A cell showing the Language_Strings_For_Menu(80) text is
    ''' stored as "-1", the marker that CreateFunctionString and AllNotConnectedSensors test for.
    ''' Connected and ValueType are not set here.
    ''' </summary>
    Public Function GetSensorSettingsFromInterface() As List(Of Sensor_)
        Try
            Dim myIniFile As New IniFile
            With AppSettings
                ' The shared sensor list is replaced before the loop, so other code sees a partly
                ' filled list until this method returns.
                AppSettings.Sensors = New System.Collections.Generic.List(Of Sensor_)
            End With

            Dim TempSensor As New Sensor_
            Dim dgvPortSettings As New DataGridView
            dgvPortSettings = FrmHaupt.DGVPortsSettings

            For i = 0 To dgvPortSettings.Rows.Count - 1
                TempSensor = New Sensor_
                ' Row 0 becomes sensor 1; this numbering matches the 1-based Sensor argument
                ' checked in SetObjectsVisible and UpdateValues.
                TempSensor.Number = i + 1

                Dim strport As String = String.Empty
                strport = dgvPortSettings.Rows(i).Cells("Port").Value
                Select Case strport
                    ' The localized placeholder text is compared exactly, so a language change
                    ' that alters Language_Strings_For_Menu(80) alters which cells count as unset.
                    Case Language_Strings_For_Menu(80)
                        TempSensor.Port = "-1"
                    Case Else
                        TempSensor.Port = strport
                End Select

                strport = dgvPortSettings.Rows(i).Cells("Index").Value
                Select Case strport
                    Case Language_Strings_For_Menu(80)
                        TempSensor.Index = "-1"
                    Case Else
                        TempSensor.Index = strport
                End Select

                ' Each row gets its own new Sensor_ above, so the entries added to the list are
                ' separate objects.
                AppSettings.Sensors.Add(TempSensor)
            Next
            Return AppSettings.Sensors
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return New List(Of Sensor_)
    End Function
End Module
