' Stores the sensor configuration as an XML file in the all-users settings folder, reads it back,
' and gives key/value access to INI-style settings files. SavedSensorSettings rebuilds
' AppSettings.Sensors from the port-settings grid on FrmHaupt and writes it out through
' CreateNode. GetSensorSettingsFromXMLFile replaces AppSettings.Sensors with the stored entries
' and probes each sensor over its serial port through SensorConnected. SettingsFileRead and
' SettingsFileWrite use either the Engine.Files helpers or the ANSI kernel32 profile functions,
' and their default file comes from SettingsFilePath. Each method catches its own exceptions, logs
' the stack trace through DebugdateiSchreibenUndSchliessen and returns a fallback value where it
' has one.
Imports Engine
Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml
Imports BelveTia.mdlVariablen


''' <summary>
''' The module has no fields of its own; the state it reads and changes lives in AppSettings and in
''' the FrmHaupt controls.
''' </summary>
Module mdlIniFile

    'ReadIniFile & WriteIniFile
    Private Declare Ansi Function GetPrivateProfileStringA Lib "kernel32.dll" (ByVal lpAppName As String,
                                                                               ByVal lpKeyName As String,
                                                                               ByVal lpDefault As String,
                                                                               ByVal lpReturnedString As StringBuilder,
                                                                               ByVal nSize As Integer,
                                                                               ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' The ANSI profile functions above and here are used only by the non-UTF-8 branches of
    ''' SettingsFileRead and SettingsFileWrite; WritePrivateProfileStringA returns zero on failure,
    ''' which SettingsFileWrite checks.
    ''' </summary>
    Private Declare Ansi Function WritePrivateProfileStringA Lib "kernel32.dll" (ByVal lpSection As String,
                                                                                 ByVal lpSetting As String,
                                                                                 ByVal lpValue As String,
                                                                                 ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Returns True only after the whole file has been written; if the permission check fails or
    ''' anything throws, no Return is reached and the Boolean default False results.
    ''' </summary>
    Public Function SavedSensorSettings() As Boolean
        Try
            'Falls das Verzeichnis und die Datei nicht existieren wird die versucht zu erstellen oder falls Änderungen an der Datei vorgenommen wurden. Diese wird dann neu erstellt
            With AppSettings
                ' No separator is added, so FolderAlleUserSettings must already end with one; a
                ' folder "X\" and assembly "App" give "X\App.xml".
                Dim FileSaveLocationTemp As String = AppSettings.FolderAlleUserSettings & My.Application.Info.AssemblyName & ".xml"
                Dim UserAccessRightsForValidDir As New UserAccessRights(FileSaveLocationTemp)

                ' The file is only opened, and so overwritten, when write access to the folder and
                ' file is confirmed.
                If UserAccessRightsForValidDir.DirectoryPermissionsExist(AppSettings.FolderAlleUserSettings,
                                                                     FileSaveLocationTemp,
                                                                     "FileWrite") = True Then
                    'Speicherort
                    Dim xmlWriter As New XmlTextWriter(FileSaveLocationTemp, System.Text.Encoding.UTF8)   ' Überschreibt/erstellt die Datei.
                    xmlWriter.Formatting = Formatting.Indented
                    xmlWriter.Indentation = 4
                    ' Passing True makes the XML declaration carry standalone="yes".
                    xmlWriter.WriteStartDocument(True)
                    xmlWriter.WriteStartElement("ApplicationSettings")
                    ' The counters and all SensorN elements are nested in this one Setting
                    ' element, the shape the XPath queries in GetSensorSettingsFromXMLFile expect.
                    xmlWriter.WriteStartElement("Setting")

                    'Anzahl der angeschlossenen Geräte
                    CreateNode("ConnectedDevicesCounter", AppSettings.ConnectedDevicesCounter, xmlWriter)

                    'Es sollen nur so viele Sensoren vorhanden sein, wie an den Arbeitstischen installiert
                    'Max. Sensorenanzahl
                    CreateNode("Counter", FrmHaupt.CbxSensorsCounter.Text, xmlWriter)

                    'Sensoreinstellungen aus dem DataGridView lesen
                    AppSettings.Sensors = New List(Of Sensor_)
                    ' s1 is declared once and reused for every row, so a field not assigned in a
                    ' row keeps the value it had after the previous row.
                    Dim s1 As New Sensor_, ValueForDGV As String = String.Empty
                    ' Row i of DGVMeasurementData also gets a tooltip, so that grid needs at least
                    ' as many rows as DGVPortsSettings; otherwise the exception ends the save and
                    ' the result is False.
                    For i As Integer = 0 To (FrmHaupt.DGVPortsSettings.Rows.Count - 1)
                        ' The number is the 1-based row position, not a value from the grid.
                        s1.Number = (i + 1).ToString   'Sensornummer
                        'PORT************************************************************
                        ValueForDGV = FrmHaupt.DGVPortsSettings.Rows(i).Cells("Port").Value
                        Select Case ValueForDGV
                            ' The text at menu string 80 marks an empty choice and is stored as
                            ' "-1" instead of the display text.
                            Case Language_Strings_For_Menu(80)  '---
                                s1.Port = "-1"
                            Case Else
                                s1.Port = ValueForDGV
                        End Select
                        'INDEX***********************************************************
                        ValueForDGV = (FrmHaupt.DGVPortsSettings.Rows(i).Cells("Index").Value)
                        Select Case ValueForDGV
                            Case Language_Strings_For_Menu(80)  '---
                                s1.Index = "-1"
                            Case Else
                                s1.Index = ValueForDGV
                        End Select
                        'VALUETYPE*******************************************************
                        ValueForDGV = FrmHaupt.DGVPortsSettings.Rows(i).Cells("ValueType").Value
                        ' ValueType holds the language string index, 89 or 90, so the same number
                        ' later picks the tooltip text; if the cell matches neither, the field is
                        ' not assigned in this row.
                        Select Case ValueForDGV
                            Case Language_Strings_For_Menu(89)     'Messwert
                                s1.ValueType = 89
                            Case Language_Strings_For_Menu(90)     'Pass/Fail
                                s1.ValueType = 90
                        End Select

                        'Sensor in die AppSettings.Sensors Liste übertragen
                        AppSettings.Sensors.Add(s1)
                        'Tooltip in DGV einstellen
                        FrmHaupt.DGVMeasurementData.Rows(i).Cells("Value").ToolTipText = Language_Strings_For_Menu(AppSettings.Sensors(i).ValueType)
                    Next

                    'Die übrigen Positionen Aufzeichnen
                    For n1 As Integer = 0 To (AppSettings.Sensors.Count - 1)
                        ' Element names are zero-based while Number is 1-based: the second row is
                        ' written as Sensor1 with Number 2.
                        xmlWriter.WriteStartElement("Sensor" & n1)
                        CreateNode("Number", AppSettings.Sensors(n1).Number, xmlWriter)
                        CreateNode("Port", AppSettings.Sensors(n1).Port, xmlWriter)
                        CreateNode("Index", AppSettings.Sensors(n1).Index, xmlWriter)
                        ' The integer ValueType is converted implicitly to text, for example "89".
                        CreateNode("ValueType", AppSettings.Sensors(n1).ValueType, xmlWriter)
                        xmlWriter.WriteEndElement()
                    Next

                    ' Closes Setting; WriteEndDocument then closes the still open
                    ' ApplicationSettings element.
                    xmlWriter.WriteEndElement()
                    xmlWriter.WriteEndDocument()
                    ' The file is only complete on disk once the writer is closed.
                    xmlWriter.Close()

                    Return True
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Spaces are stripped from the element name because XML names cannot contain them, so
    ''' "Connected Devices" becomes ConnectedDevices; WriteString escapes the value text. An error
    ''' is only logged, so the caller carries on and the file may lack that node.
    ''' </summary>
    Sub CreateNode(ByVal ID As String, ByVal Value As String, ByVal XMLWriter As XmlTextWriter)
        Try
            With XMLWriter
                .WriteStartElement(ID.Replace(" ", ""))
                .WriteString(Value)
                .WriteEndElement()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' After a successful read the returned list is AppSettings.Sensors itself, so caller and
    ''' AppSettings share it; if the file is missing or unreadable a fresh empty list is returned
    ''' and AppSettings.Sensors is left unchanged.
    ''' </summary>
    Public Function GetSensorSettingsFromXMLFile() As List(Of Sensor_)
        Try
            'Falls das Verzeichnis und die Datei nicht existieren wird die versucht zu erstellen oder falls Änderungen an der Datei vorgenommen wurden. Diese wird dann neu erstellt
            Dim ini As New IniFile
            With AppSettings
                Dim FileSaveLocationTemp As String = AppSettings.FolderAlleUserSettings & My.Application.Info.AssemblyName & ".xml"
                If File.Exists(FileSaveLocationTemp) Then
                    Dim UserAccessRightsForValidDir As New UserAccessRights(FileSaveLocationTemp)
                    'Falls die Zugriffrechte vorhanden sind kann fortgefahren werden
                    If UserAccessRightsForValidDir.DirectoryPermissionsExist(AppSettings.FolderAlleUserSettings,
                                                                         FileSaveLocationTemp,
                                                                         "FileRead") = True Then
                        'Liste der Sensoren erstellen
                        AppSettings.Sensors = New List(Of Sensor_)
                        If File.Exists(FileSaveLocationTemp) Then
                            Dim s1 As New Sensor_
                            Dim myXmlDocument As XmlDocument
                            myXmlDocument = New XmlDocument
                            Try
                                ' A load failure only shows a message and continues with the empty
                                ' document.
                                myXmlDocument.Load(FileSaveLocationTemp)
                            Catch exception As Exception
                                MessageBox.Show("Fehler beim Laden des Dokumentes!", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try

                            'Einstellungen------------------------------------------------
                            Try
                                ' A missing node makes SelectSingleNode return Nothing, InnerText
                                ' throws, and the counter falls back to 10.
                                AppSettings.ConnectedDevicesCounter = myXmlDocument.SelectSingleNode("/ApplicationSettings/Setting/ConnectedDevicesCounter").InnerText.ToString
                            Catch ex As Exception
                                AppSettings.ConnectedDevicesCounter = 10
                            End Try
                            ' There is no fallback here, so a missing Counter node, as after a
                            ' failed load, ends the read in the outer Catch with an empty result
                            ' while AppSettings.Sensors has already been emptied.
                            Dim NodeValue As String = (myXmlDocument.SelectSingleNode("/ApplicationSettings/Setting/Counter").InnerText.ToString)
                            Select Case NodeValue
                                ' An empty counter becomes 0, so the loop below runs no times.
                                Case String.Empty : NodeValue = 0
                            End Select
                            ' The text is converted implicitly for the bound; "3" reads Sensor0,
                            ' Sensor1 and Sensor2.
                            For counter As Integer = 0 To (NodeValue - 1)
                                s1 = New Sensor_
                                ' The stored Number is not read; it is rebuilt from the position.
                                s1.Number = counter + 1
                                ' A missing Port or Index element throws and aborts the whole read
                                ' through the outer Catch.
                                s1.Port = myXmlDocument.SelectSingleNode("/ApplicationSettings/Setting/Sensor" & counter & "/Port").InnerText.ToString
                                s1.Index = myXmlDocument.SelectSingleNode("/ApplicationSettings/Setting/Sensor" & counter & "/Index").InnerText.ToString
                                Try
                                    s1.ValueType = myXmlDocument.SelectSingleNode("/ApplicationSettings/Setting/Sensor" & counter & "/ValueType").InnerText.ToString
                                Catch ex As Exception
                                    ' A missing ValueType element falls back to 90.
                                    s1.ValueType = 90
                                End Try

                                ' Every loaded sensor is probed at once, so loading lasts as long
                                ' as all the serial requests together.
                                s1.Connected = SensorConnected(s1)

                                AppSettings.Sensors.Add(s1)
                            Next
                        End If
                        Return AppSettings.Sensors
                    End If
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return New List(Of Sensor_)
    End Function

    ''' <summary>
    ''' Sends a "Get measurement value" command built from the sensor Index to its port, with the
    ''' serial parameters from My.Settings, and reports True only when the reply is neither the
    ''' configured no-data string nor contains "ERR".
    ''' </summary>
    Private Function SensorConnected(SensorData As Sensor_) As Boolean
        Try
            Dim Message As String = String.Empty
            Dim SerialPortCOMPort As New COMPort
            Dim CommunicationData As COMPort.CommunicationData_
            ' The data starts from its default value before each field is filled in.
            CommunicationData = Nothing
            CommunicationData.FolderAlleUserSettings = AppSettings.FolderAlleUserSettings
            CommunicationData.Port = SensorData.Port
            CommunicationData.BoundRate = My.Settings.BaudRate
            CommunicationData.Parity = My.Settings.Parity
            CommunicationData.DataBits = My.Settings.DataBits
            CommunicationData.StopBits = My.Settings.StopBits
            CommunicationData.Handshake = My.Settings.Handshake
            CommunicationData.FunctionString = CreateFunctionString("Get measurement value", SensorData.Index)
            CommunicationData.ReadTimeout = 1000
            CommunicationData.WriteTimeout = -1
            CommunicationData.StringIfNoValuesRecived = AppSettings.StringIfNoValuesRecived
            Message = SerialPortCOMPort.RequestForValuesFromDevice(CommunicationData)
            ' Carriage returns are removed first, so a reply "12.5" followed by CR gives True and
            ' "ERR 3" gives False.
            Message = Message.Replace(Chr(13), String.Empty)
            Select Case Message
                Case AppSettings.StringIfNoValuesRecived
                    Return False
                Case Else
                    If Message.Contains("ERR") Then
                        Return False
                    Else
                        Return True
                    End If
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' Any exception during the request counts as not connected.
        Return False
    End Function
    ''' <summary>
    ''' The parameters are ByRef, so a variable passed as an empty IniFile receives the default
    ''' path.
    ''' </summary>
    Public Function SettingsFileRead(ByRef Section As String, ByRef Key As String,
                                     Optional ByRef [Default] As String = "",
                                     Optional ByRef IniFile As String = "") As String
        Try
            Dim FilesLib As New Engine.Files
            If IniFile = "" Then IniFile = SettingsFilePath()
            ' The file's UTF-8 state decides which reader is used.
            Select Case FilesLib.IsUTF8File(AppSettings.FolderAlleUserSettings, IniFile)
                Case True
                    Return FilesLib.Read_INI_Setting_UTF8File(AppSettings.FolderAlleUserSettings, IniFile, Section, Key, [Default])
                Case False
                    ' The API copies at most 255 characters plus a terminator into the
                    ' 256-character buffer and returns how many it copied, which Left keeps; a
                    ' value "COM3" gives 4 and "COM3", and a missing key yields Default.
                    Dim BufferReturned As New StringBuilder(256)
                    Dim Size As Integer = 0
                    Size = GetPrivateProfileStringA(Section, Key, [Default], BufferReturned, BufferReturned.Capacity, IniFile)
                    Return Left(BufferReturned.ToString, Size)
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' Nothing is returned only after an exception.
        Return Nothing
    End Function

    ''' <summary>
    ''' WriteOldIniFile False writes through Engine.Files with code page 65001, the UTF-8 code page;
    ''' True uses the ANSI profile API.
    ''' </summary>
    Public Sub SettingsFileWrite(ByRef Section As String, ByRef Key As String, ByRef Value As String, WriteOldIniFile As Boolean, Optional ByRef IniFile As String = "")
        Try
            Dim FilesLib As New Engine.Files
            If IniFile = "" Then IniFile = SettingsFilePath()
            Select Case WriteOldIniFile
                Case False
                    FilesLib.Write_INI_Setting_Into_FormatedFile(AppSettings.FolderAlleUserSettings, IniFile, Section, Key, Value, 65001, False)
                Case True
                    Dim BufferReturned As Long = WritePrivateProfileStringA(Section, Key, Value, IniFile)
                    ' The error raised here is caught by this method's own Catch, so the caller
                    ' never sees a failed write; it is only logged.
                    If BufferReturned = 0 Then Err.Raise(5)
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Built the same way as the XML sensor file path, so SettingsFileRead and SettingsFileWrite
    ''' default to that same .xml file.
    ''' </summary>
    Public Function SettingsFilePath() As String
        Try
            Return AppSettings.FolderAlleUserSettings & My.Application.Info.AssemblyName & ".xml"
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' An empty string is returned only after an exception.
        Return ""
    End Function

End Module
