' Sets up the main form and its serial-port settings grid. The Load handler reloads saved settings
' and the sensor list and fills the selection boxes and text boxes from them. It then runs a chain
' of gate checks: a single running instance, the shared folders, registry write permission and a
' valid license. Each failed check ends the process at once. After the checks it builds the ports
' grid through CreateDGVPortsSettings, which gives each row new drop-down cells from
' CreateComboBoxItems. PortExistsInsideOfSettingsFile keeps port entries in those drop-downs from
' being repeated. AppSettings.FormIsLoded stays False until the last step of a Load that
' completes.
Imports System.IO.Ports
Imports MeasurementProgram
Partial Public Class FrmHaupt
    Inherits Form

    Dim SerialPort As New SerialPort

    Dim device As String = String.Empty
    Dim ValueFromDevice As String = String.Empty

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Form Load"

    Private Sub FrmHaupt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Stays False until the last line of the Try block, so any exception caught during
            ' loading leaves it False.
            AppSettings.FormIsLoded = False
            AppSettings.StringIfNoValuesRecived = "No values recived"
            ' Rereads the persisted settings and discards in-memory changes before the values
            ' below are copied into controls.
            My.Settings.Reload()

            AppSettings.IsBETAVersion = False
            AppSettings.StartUpPath = System.Windows.Forms.Application.StartupPath

            ' Appends a backslash only when one is missing, so "C:\App" becomes "C:\App\" and
            ' later file names can be joined on directly.
            If Strings.Right(AppSettings.StartUpPath, 1) <> "\" Then
                AppSettings.StartUpPath &= "\"
            End If

            ' only this method is valid in case of  LoadlFrom and one single file
            Dim FileName() As String = Split(My.Application.Info.LoadedAssemblies(0).CodeBase, "Framework64", , vbBinaryCompare)

            ' Split is case-sensitive here (vbBinaryCompare). A code base such as
            ' ".../Framework64/mscorlib.dll" splits into two parts and gives "x64"; a path without
            ' that exact text stays one part and gives "x86".
            Select Case FileName.Length
                Case 1
                    AppSettings.UsedCPU = "x86"
                Case Else
                    AppSettings.UsedCPU = "x64"
            End Select

            ' Unlike StartUpPath, the backslash is appended without checking for an existing one.
            AppSettings.Path = System.Windows.Forms.Application.StartupPath & "\"
            ' The shared settings folder ends with a backslash; the folder checks below append
            ' "LanguageFiles\" directly to it.
            AppSettings.FolderAlleUserSettings = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments).ToString & "\Contoso\" & My.Application.Info.AssemblyName & "\"

            Me.Text = My.Application.Info.ProductName & " " & MainFormVersion(False)

            AppSettings.Sensors = GetSensorSettingsFromXMLFile()
            ' The counter box shows how many sensors the XML file supplied before its item list is
            ' filled.
            CbxSensorsCounter.Text = AppSettings.Sensors.Count
            With CbxSensorsCounter

                ' A counter of zero is treated as 10, so the list then offers "1" to "10".
                If AppSettings.ConnectedDevicesCounter = 0 Then
                    AppSettings.ConnectedDevicesCounter = 10
                End If

                ' Items are the strings "1" to N, so index Count - 1 selects the entry equal to
                ' the sensor count; for example, 3 sensors select index 2, which is "3".
                For i = 1 To AppSettings.ConnectedDevicesCounter
                    .Items.Add(i.ToString)
                Next

                If AppSettings.Sensors.Count = 0 Then
                    .SelectedIndex = -1
                Else
                    .SelectedIndex = AppSettings.Sensors.Count - 1
                End If

            End With

            With CbxSensor

                .Items.Clear()
                ' One numbered entry per configured sensor, starting at "1".
                For i As Integer = 1 To AppSettings.Sensors.Count
                    .Items.Add(i.ToString)
                Next

                Try
                    Select Case CbxSensor.Items.Count
                        Case 0
                            CbxSensor.SelectedIndex = -1
                        Case Else

                            ' The saved sensor number is shown only if it does not exceed the
                            ' number of entries. For example, a saved 5 with 3 sensors falls back
                            ' to index 0 ("1"); any failure in this block also falls back to index
                            ' 0.
                            Select Case My.Settings.ValueFromSensor <= CbxSensor.Items.Count
                                Case True
                                    CbxSensor.Text = My.Settings.ValueFromSensor
                                Case False
                                    CbxSensor.SelectedIndex = 0
                            End Select
                    End Select

                Catch ex As Exception
                    CbxSensor.SelectedIndex = 0
                End Try

            End With


            ' Styles the measurement grid before MeasurementDataTabel sizes it to the sensor
            ' count.
            SetDataGridViewColorsFormats(DGVMeasurementData, Color.White, Color.FromArgb(19, 46, 53), True)
            MeasurementDataTabel()

            ' Items are the Handshake enum values. The Text of the value returned by getHandshake
            ' for the stored setting becomes the shown choice; parity and stop bits below follow
            ' the same pattern.
            With CbxHandshakes
                .Items.Add(IO.Ports.Handshake.None)
                .Items.Add(IO.Ports.Handshake.XOnXOff)
                .Items.Add(IO.Ports.Handshake.RequestToSend)
                .Items.Add(IO.Ports.Handshake.RequestToSendXOnXOff)
                .Text = getHandshake(My.Settings.Handshake).ToString
            End With

            With TbxBaudRate
                .Text = My.Settings.BaudRate
            End With


            With CbxParity
                .Items.Add(IO.Ports.Parity.None)
                .Items.Add(IO.Ports.Parity.Odd)
                .Items.Add(IO.Ports.Parity.Even)
                .Items.Add(IO.Ports.Parity.Mark)
                .Items.Add(IO.Ports.Parity.Space)
                .Text = getParity(My.Settings.Parity).ToString
            End With

            With TbxDataBits
                .Text = My.Settings.DataBits
            End With

            With CbxStopBits
                .Items.Add(IO.Ports.StopBits.One)
                .Items.Add(IO.Ports.StopBits.Two)
                .Items.Add(IO.Ports.StopBits.OnePointFive)
                .Text = getStopBits(My.Settings.StopBits).ToString
            End With

            ' Restores the last nominal value and tolerances exactly as they were stored, as text.
            TbxNominal.Text = My.Settings.LastNominalValue
            TbxUpperTolerance.Text = My.Settings.UpperTolerance
            TbxLowerTolerance.Text = My.Settings.LowerTolerance

            MechanicalButtonVisible()

            TbxFeatureName.Text = My.Settings.FeatureName

            ' The form width is the two panels side by side plus a 15-pixel margin.
            Me.Width = PanMenue.Width + PanHome.Width + 15

            ' The current process is counted too, so a result above 1 means another copy is
            ' running; End then stops this one immediately.
            If Process.GetProcessesByName(System.Windows.Forms.Application.ProductName).Length > 1 Then
                End
            End If

            ' Checks permissions for the shared settings folder.
            Dim ObjUserAccessRights As New Engine.UserAccessRights(AppSettings.FolderAlleUserSettings)

            ' The folder is created only when the permission check on its parent succeeds;
            ' otherwise the application ends.
            If Not IO.Directory.Exists(AppSettings.FolderAlleUserSettings) Then
                If ObjUserAccessRights.DirectoryPermissionsExist(AppSettings.FolderAlleUserSettings, Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments).ToString & "\Contoso\", "MkDir") Then
                    MkDir(AppSettings.FolderAlleUserSettings)
                Else
                    End
                End If
            End If

            ' The LanguageFiles subfolder is checked against the settings folder itself as parent,
            ' so it depends on the step above having created that folder.
            If Not IO.Directory.Exists(AppSettings.FolderAlleUserSettings & "LanguageFiles\") Then
                If ObjUserAccessRights.DirectoryPermissionsExist(AppSettings.FolderAlleUserSettings, AppSettings.FolderAlleUserSettings, "MkDir") Then
                    MkDir(AppSettings.FolderAlleUserSettings & "LanguageFiles\")
                Else
                    End
                End If
            End If

            ' Permissions for registry necessary to check license
            Dim ObjUserAccessRightsWithoutUser As New Engine.UserAccessRights("")
            ' Without write permission for the registry key, the process ends before any license
            ' is read.
            Dim PermissionForLicenseFileExist As Boolean = ObjUserAccessRightsWithoutUser.WritePermissionsForRegistryExist(AppSettings.FolderAlleUserSettings, "HKEY_CLASSES_ROOT\PCDLRN.Application\")
            If Not PermissionForLicenseFileExist Then
                End
            End If

            ' Runs before every later step that reads Language_Strings_For_Menu: the grid headers,
            ' menu strings and the no-sensor message.
            SpracheLaden()

            With DGVPortsSettings
                SetDataGridViewColorsFormats(DGVPortsSettings, Color.White, Color.FromArgb(19, 46, 53), True)
            End With
            ' Stores the default value of the registry key, or Nothing when the key is absent.
            AppSettings.PCDMISExists = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\PCDLRN.Application\CLSID\", "", Nothing)

            ' Get activated Options from License
            Dim License As New Engine_PCDLRN.License
            Dim AllLicenseInformations As New Engine_PCDLRN.License.MSGBoxComments_ApplicationInformations
            Dim LicenseHeaderTextForComment As New Engine_PCDLRN.License.MSGBoxComments_ApplicationInformations

            ' The license details are built by the module function of the same name; the header
            ' object is passed to it.
            AllLicenseInformations = mdlFunktionen.AllLicenseInformations(LicenseHeaderTextForComment)
            LicenseValid = New Engine_PCDLRN.License.LicenseInfos
            ' Replaces the object created on the line above with the result of reading the license
            ' or license-request file.
            LicenseValid = License.ReadLicenseOrLicenseRequestFile(AllLicenseInformations)

            ' Only a valid license provides the application object for PCD.App; any other result
            ' ends the process.
            If LicenseValid.Valid Then
                PCD.App = LicenseValid.PCDLRNObject
            Else
                End
            End If

            AppSettings.TwinTo20Port = GetSerial()

            ' Built after the sensors, the sensor counter and the language strings are in place,
            ' because headers and cell values come from all three.
            CreateDGVPortsSettings()

            SetMenuLanguageStrings()

            PanMeasurementValues.Height = PanMeasurementValuesHeight()

            ' With no sensors, a system-modal information message is shown; otherwise visibility
            ' is set from the sensors that are not connected.
            If AppSettings.Sensors.Count = 0 Then
                MsgBox(Language_Strings_For_Menu(84), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, My.Application.Info.ProductName & " Version: " & My.Application.Info.Version.ToString)
            Else
                SetObjectsVisible(AllNotConnectedSensors())
            End If

            ' Reached only when no earlier step threw or ended the process.
            AppSettings.FormIsLoded = True

        Catch ex As Exception
            ' Any load failure is logged with its stack trace, and the form shows with whatever
            ' state was reached.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Gives the measurement grid one row per sensor and numbers the row headers from 1. It returns
    ''' True even when an exception was logged.
    ''' </summary>
    Private Function MeasurementDataTabel() As Boolean
        Try
            With DGVMeasurementData

                .RowCount = AppSettings.Sensors.Count

                ' The empty branch skips the width calculation when there are no rows, because
                ' Rows(0) would not exist.
                If AppSettings.Sensors.Count = 0 Then
                Else
                    ' Value width = grid width - row-header width - one row height; for example,
                    ' 400 - 41 - 22 = 337.
                    .Columns("Value").Width = .Width - .RowHeadersWidth - .Rows(0).Height
                End If

                .Columns("Checked").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                For i As Integer = 0 To AppSettings.Sensors.Count - 1
                    .Rows(i).HeaderCell.Value = (i + 1).ToString
                Next

            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Fills the port settings grid with one row per entry in the sensor counter text. Each row
    ''' gets three new drop-down cells, filled from the matching sensor or from placeholder strings.
    ''' It also sets the tooltips of the measurement grid's Value cells.
    ''' </summary>
    Public Sub CreateDGVPortsSettings()
        Try

            With DGVPortsSettings

                .Columns("Port").HeaderText = Language_Strings_For_Menu(5)
                .Columns("Index").HeaderText = Language_Strings_For_Menu(83)
                .Columns("ValueType").HeaderText = Language_Strings_For_Menu(88)
                .Columns("ValueType").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill


                Dim RowCountText As String = CbxSensorsCounter.Text

                ' An empty counter gives 0 rows. Otherwise the text is converted implicitly when
                ' used as a number, and non-numeric text throws and is logged by the outer Catch.
                Select Case RowCountText
                    Case String.Empty
                        RowCountText = 0
                    Case Else
                        RowCountText = CbxSensorsCounter.Text
                End Select

                .RowCount = RowCountText

                ' Header numbers are 1-based while the rows are indexed from 0.
                For i As Integer = 0 To RowCountText - 1

                    .Rows(i).HeaderCell.Value = (i + 1).ToString

                    ' ComboBox erstellen
                    .Item("Port", i) = CreateComboBoxItems("Port")
                    ' Each row gets its own new cells, so every row holds its own item list.
                    .Item("Index", i) = CreateComboBoxItems("Index")
                    .Item("ValueType", i) = CreateComboBoxItems("ValueType")

                    ' Rows that have a matching sensor show that sensor's settings; the others get
                    ' the placeholder strings 80 and 89.
                    Select Case i
                        Case < CbxSensorsCounter.Text

                            Select Case i
                                Case < AppSettings.Sensors.Count
                                    ' Ports
                                    Select Case AppSettings.Sensors(i).Port
                                        ' A port of -1 or the type's default is shown as
                                        ' placeholder string 80, which is also item 0 of the Port
                                        ' drop-down.
                                        Case -1, Nothing
                                            .Rows(i).Cells("Port").Value = Language_Strings_For_Menu(80)
                                        Case Else
                                            .Rows(i).Cells("Port").Value = AppSettings.Sensors(i).Port.ToString
                                    End Select

                                    ' Index
                                    Select Case AppSettings.Sensors(i).Index
                                        Case -1, Nothing
                                            .Rows(i).Cells("Index").Value = Language_Strings_For_Menu(80)
                                        Case Else
                                            .Rows(i).Cells("Index").Value = AppSettings.Sensors(i).Index.ToString
                                    End Select

                                    ' ValueType
                                    Select Case AppSettings.Sensors(i).ValueType
                                        Case Nothing
                                            .Rows(i).Cells("ValueType").Value = Language_Strings_For_Menu(89)
                                        Case Else
                                            ' ValueType is used directly as the language string
                                            ' number, so a stored 89 or 90 matches the Single and
                                            ' Multi items of the ValueType drop-down.
                                            .Rows(i).Cells("ValueType").Value = Language_Strings_For_Menu(AppSettings.Sensors(i).ValueType)
                                    End Select

                                Case Else
                                    .Rows(i).Cells("Port").Value = Language_Strings_For_Menu(80)
                                    .Rows(i).Cells("Index").Value = Language_Strings_For_Menu(80)
                                    .Rows(i).Cells("ValueType").Value = Language_Strings_For_Menu(89)
                            End Select
                        Case Else
                            .Rows(i).Cells("Port").Value = Language_Strings_For_Menu(80)
                            .Rows(i).Cells("Index").Value = Language_Strings_For_Menu(80)
                            .Rows(i).Cells("ValueType").Value = Language_Strings_For_Menu(89)
                    End Select


                    ' Errors are swallowed, for example when the measurement grid has no row i or
                    ' the sensor list has no entry i.
                    Try
                        DGVMeasurementData.Rows(i).Cells("Value").ToolTipText = Language_Strings_For_Menu(AppSettings.Sensors(i).ValueType)
                    Catch ex As Exception

                    End Try

                Next

                .Refresh()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new cell on every call. An unknown type falls through to the empty cell at the
    ''' end, and an exception returns an empty cell after logging.
    ''' </summary>
    Public Function CreateComboBoxItems(ComboBoxType As String) As DataGridViewComboBoxCell
        Try

            Select Case ComboBoxType

                Case "ValueType"

                    Dim Cmx As New DataGridViewComboBoxCell
                    With Cmx
                        .Items.Clear()
                        .Items.Add(Language_Strings_For_Menu(89)) 'Single
                        .Items.Add(Language_Strings_For_Menu(90)) 'Multi
                    End With
                    Return Cmx

                Case "Port"

                    Dim Cmx As New DataGridViewComboBoxCell
                    With Cmx

                        .Items.Clear()
                        ' Item 0 is the placeholder string 80, followed by every entry of
                        ' SerialPortNames.
                        .Items.Add(Language_Strings_For_Menu(80))
                        ' After the placeholder at index 0, each name from SerialPortNames follows
                        ' at index 1 onward.
                        For i As Integer = 0 To My.Computer.Ports.SerialPortNames.Count - 1
                            .Items.Add(My.Computer.Ports.SerialPortNames(i).ToString)
                        Next

                        ' Add all other Sensornames inside of actual opened settings file
                        For i As Integer = 0 To AppSettings.Sensors.Count - 1
                            ' Configured ports not found among the present serial ports are
                            ' appended once each. This keeps a sensor's stored port valid as the
                            ' cell value, because a combo box cell whose value is not in its Items
                            ' raises a DataError.
                            If Not PortExistsInsideOfSettingsFile(Cmx, AppSettings.Sensors(i).Port) Then
                                .Items.Add(AppSettings.Sensors(i).Port)
                            End If
                        Next

                    End With
                    Return Cmx

                Case "Index"

                    Dim Cmx As New DataGridViewComboBoxCell
                    With Cmx

                        .Items.Clear()
                        ' Builds 100 items: the placeholder at index 0, then "1" to "99".
                        For i As Integer = 0 To 99

                            If i = 0 Then
                                .Items.Add(Language_Strings_For_Menu(80))
                            Else
                                .Items.Add(i.ToString)
                            End If
                        Next

                    End With

                    Return Cmx

                Case Else

            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
            Return New DataGridViewComboBoxCell
        End Try
        ' Reached when ComboBoxType matches none of the three cases.
        Return New DataGridViewComboBoxCell
    End Function

    ''' <summary>
    ''' Compares each item with PortName in order and returns True at the first match. An empty item
    ''' list returns False, and an exception is logged and returns False.
    ''' </summary>
    Public Function PortExistsInsideOfSettingsFile(ComboBoxItemPorts As DataGridViewComboBoxCell, PortName As String) As Boolean
        Try

            Dim PortExists As Boolean = False

            For i As Integer = 0 To ComboBoxItemPorts.Items.Count - 1
                ' The item is an Object compared to a String, so the comparison uses VB's
                ' late-bound equality.
                If ComboBoxItemPorts.Items.Item(i) = PortName Then
                    Return True
                End If
            Next
            Return False

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

#End Region

#Region "Menu Items"

    Private Sub BeendenMenu_Click(sender As Object, e As EventArgs)
        Try
            ' Closes the main form; any exception is logged instead of propagating.
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the main form, fills a header object with license file details, messages, window
    ''' position and language strings, then shows the license information and shows the form again.
    ''' </summary>
    Private Sub LizenzinfoMenu_Click(sender As Object, e As EventArgs)
        Try

            Me.Hide()
            Dim License As New Engine_PCDLRN.License
            Dim LicenseHeaderTextForComment As New Engine_PCDLRN.License.MSGBoxComments_ApplicationInformations

            ' Control Properties to enable
            With LicenseHeaderTextForComment
                .LicenseOrLicenseRequestFile = "EDM_Inspection Planer_license.dat"
                .CodeKeyForReadLicenseOrLicenseRequest = 100
                .ApplicationPath = System.Windows.Forms.Application.StartupPath
                ' Adds a trailing backslash only when it is missing.
                If Strings.Right(.ApplicationPath, 1) <> "\" Then .ApplicationPath &= "\"
                ' This folder is built under CommonApplicationData, while Load uses
                ' CommonDocuments for AppSettings.FolderAlleUserSettings.
                .FolderAlleUserSettings = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\" & My.Application.Info.AssemblyName & "\"
                If Strings.Right(.FolderAlleUserSettings, 1) <> "\" Then .FolderAlleUserSettings &= "\"
                .SoftwareCodeKey = 19640418
                ' The same code key is also stored in AppSettings.ProductCode.
                AppSettings.ProductCode = .SoftwareCodeKey
                .ApplicationMajorVersion = My.Application.Info.Version.Major
                .CommentApplicationMajorVersionIsHigherThanInLicense = "The license you are using is not matching to the product"
                .CommentExpiryDateExceeded = "Expiry Date Exceeded"
                .CommentExpiryDateWillBeExceeded1 = "The license will expire in "
                .CommentExpiryDateIsExceeded = "The license is expire since "
                .CommentExpiryDateWillBeExceeded2 = " day(s)."
                .CommentFalsePortlockID = "Portlock ID doesn't match to the license"
                .CommentFalseSoftwareCodeKey = "Wrong Software Code Key"
                .CommentTitle = My.Application.Info.ProductName
                .CommentItIsNotALicenseFile = "It is not a license file"
                .MSGBOXInfoPCDMISHasToBeStarted = "PC-DMIS has to be started!"
                ' Positions the license window at the main form's top-left corner.
                .Window.Top = Me.Top
                .Window.Left = Me.Left
                With .LanguageStrings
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
                    ' No additional options are passed.
                    .AdditionalOptions = New List(Of String) From {}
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
                End With
            End With
            ' The form is shown again after ShowLicenseInformations returns, whatever its result.
            Dim TestX As Boolean = License.ShowLicenseInformations(LicenseHeaderTextForComment)

            Me.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
