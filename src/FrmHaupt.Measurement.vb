Imports System.Threading
Imports Engine
Imports Engine_PCDLRN

Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

#Region "--- FrmHaupt ---"


    Private Sub CbxAxis_DropDownClosed(sender As Object, e As EventArgs) Handles CbxAxis.DropDownClosed
        Try
            Select Case CbxAxis.Text
                ' The index of the menu string is stored rather than the text, so the choice
                ' survives a language change. Text that matches no entry leaves LastAxis
                ' unchanged.
                Case Language_Strings_For_Menu(AxisType.X) : My.Settings.LastAxis = AxisType.X
                Case Language_Strings_For_Menu(AxisType.Y) : My.Settings.LastAxis = AxisType.Y
                Case Language_Strings_For_Menu(AxisType.Z) : My.Settings.LastAxis = AxisType.Z
                Case Language_Strings_For_Menu(AxisType.Diam) : My.Settings.LastAxis = AxisType.Diam
                Case Language_Strings_For_Menu(AxisType.R) : My.Settings.LastAxis = AxisType.R
                Case Language_Strings_For_Menu(AxisType.L) : My.Settings.LastAxis = AxisType.L
                Case Language_Strings_For_Menu(AxisType.A) : My.Settings.LastAxis = AxisType.A
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Prüft den Status eines Sensors in einer Liste von Sensoren.
    ''' Diese Methode überprüft, ob ein Sensor mit dem angegebenen Sensor-Index bereits in der Liste vorhanden ist,
    ''' basierend auf dessen Nummer, Port und Index.
    ''' </summary>
    ''' <param name="SensorIndex">Der Index des zu überprüfenden Sensors.</param>
    ''' <param name="ListeDerGelesenenSensoren">Die Liste der bereits abgelesenen Sensoren.</param>
    ''' <returns>True, wenn der Sensor in der Liste vorhanden ist; andernfalls False.</returns>
    ''' <remarks>
    ''' Die Methode durchläuft alle Sensoren in der Liste und vergleicht die Eigenschaften 
    ''' 'Number', 'Port' und 'Index' mit denen des spezifizierten Sensors. Wenn ein Sensor 
    ''' gefunden wird, der übereinstimmt, gibt die Methode True zurück. Andernfalls wird 
    ''' nach Abschluss der Durchsuchung False zurückgegeben.
    ''' </remarks>
    Private Function CheckSensorDoesntReady(ByVal SensorIndex As String,
                               ByVal ListeDerGelesenenSensoren As List(Of Sensor_)) As Boolean
        Try
            ' True only when Number, Port and Index all match one entry. An empty list or an error
            ' gives False.
            For loopnr = 0 To ListeDerGelesenenSensoren.Count - 1
                If ListeDerGelesenenSensoren(loopnr).Number = AppSettings.Sensors(SensorIndex).Number Then
                    If ListeDerGelesenenSensoren(loopnr).Port = AppSettings.Sensors(SensorIndex).Port Then
                        If ListeDerGelesenenSensoren(loopnr).Index = AppSettings.Sensors(SensorIndex).Index Then
                            Return True
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

    Private Function GetCurrentValueFromString(ByVal AllResivedValues() As String)
        Try
            For LoopNr = 0 To AppSettings.Sensors.Count - 1
                If AppSettings.Sensors(LoopNr).Number = AppSettings.RecivedArguments.Sensor Then
                    ' Index is 1-based in the settings, so Index 3 reads element 2 of the received
                    ' values. Returns 0 when no sensor number matches the requested sensor.
                    Return AllResivedValues(AppSettings.Sensors(LoopNr).Index - 1)
                End If
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return 0
    End Function

    Private Function UpdateSensorList() As List(Of Sensor_)
        Try

            '------------------------------------------------------
            'Liste die alle Sensoren mit Einstellungen enthält - jeder einzelne sensor hat einen Port und einen Index (des Anlageneingang)!
            '------------------------------------------------------
            Dim ReadyList As New List(Of Sensor_)
            Dim SensorTempSettings As New Sensor_
            Dim TempAnySettings As String = String.Empty        'Um den Sensor port als String zu bekommen und zu prüfen

            For RowsCounter = 0 To DGVPortsSettings.Rows.Count - 1  'Jede Zeile in dgv-Ports durchlaufen
                ' Sensor numbers are 1-based grid row positions: row 0 becomes sensor "1".
                SensorTempSettings.Number = (RowsCounter + 1).ToString 'Sensorpositionstwerte erhöhen

                'Port-Wert als string reinladen
                TempAnySettings = CStr(DGVPortsSettings.Rows(RowsCounter).Cells("Port").Value)
                Select Case TempAnySettings
                    ' The localized "no selection" entry is stored as "-1", so the saved value
                    ' does not depend on the interface language.
                    Case Language_Strings_For_Menu(80) : SensorTempSettings.Port = "-1"           'Keine wert ausgewählt
                    Case Else : SensorTempSettings.Port = TempAnySettings
                End Select

                'index-Wert als string reinladen
                TempAnySettings = CStr(DGVPortsSettings.Rows(RowsCounter).Cells("Index").Value)
                Select Case TempAnySettings
                    Case Language_Strings_For_Menu(80) : SensorTempSettings.Index = "-1"          'Keine wert ausgewählt
                    Case Else : SensorTempSettings.Index = TempAnySettings
                End Select

                'ValueType-Wert als string reinladen, gespeichert wie in SavedSensorSettings als 89 / 90
                TempAnySettings = CStr(DGVPortsSettings.Rows(RowsCounter).Cells("ValueType").Value)
                Select Case TempAnySettings
                    Case Language_Strings_For_Menu(89) : SensorTempSettings.ValueType = 89        'Messwert
                    Case Language_Strings_For_Menu(90) : SensorTempSettings.ValueType = 90        'Pass/Fail
                End Select

                ' One entry is added per grid row, so the list has as many entries as
                ' DGVPortsSettings has rows.
                ReadyList.Add(SensorTempSettings) 'Erg. Liste
            Next
            Return ReadyList
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' On an error the stored sensor list is returned unchanged instead of a partial one.
        Return AppSettings.Sensors
    End Function

    ''' <summary>
    ''' Ermittelt die Höhe des PanMeasurementValues in Abhängigkeit von der Anzahl der Sensoren und der Höhe des DGVMeasurementData.
    ''' </summary>
    ''' <returns>
    ''' Die berechnete Höhe des PanMeasurementValues als Integer. 
    ''' Berücksichtigt die Anzahl der Sensoren (falls verfügbar), die Zeilenhöhe und die Höhe der Spaltenüberschriften.
    ''' </returns>
    ''' <remarks>
    ''' Diese Methode berechnet die gewünschte Höhe basierend auf:
    ''' <list type="bullet">
    ''' <item><description>Der Anzahl der Zeilen in DGVMeasurementData.</description></item>
    ''' <item><description>Der Höhe und Platzierung des DGVMeasurementData-Elements.</description></item>
    ''' </list>
    ''' Wenn ein Fehler auftritt, wird stattdessen eine Standardhöhe zurückgegeben.
    ''' </remarks>
    Private Function PanMeasurementValuesHeight() As Integer
        Try
            Dim RowCountToString As String = CbxSensorsCounter.Text
            ' An empty sensor count is treated as 0.
            If RowCountToString = String.Empty Then RowCountToString = CStr(0) Else RowCountToString = CbxSensorsCounter.Text
            With DGVMeasurementData
                ' The height is capped at six rows. Example: Top 40, row height 22, 3 sensors,
                ' header 25 gives 40 + 66 + 25 + 2 = 133.
                Select Case RowCountToString <= 6
                    Case True : Return .Top + (.RowTemplate.Height * AppSettings.Sensors.Count) + .ColumnHeadersHeight + 2
                    Case False : Return .Top + (.RowTemplate.Height * 6) + .ColumnHeadersHeight + 2
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' If the calculation fails, the panel keeps its current height.
        Return PanMeasurementValues.Height
    End Function

    ''' <summary>
    ''' Gibt den Indexwert eines angegebenen Ländernamens oder einer Sprache zurück.
    ''' </summary>
    ''' <param name="LangString">Der Ländername als Zeichenfolge, für den der Indexwert ermittelt werden soll.</param>
    ''' <returns>
    ''' Der Indexwert des angegebenen Ländernamens oder der Sprache als Integer.
    ''' Wenn der Ländername nicht gefunden wird, wird standardmäßig 10 zurückgegeben.
    ''' </returns>
    ''' <remarks>
    ''' Diese Funktion verwendet das Array 'Language_Strings_For_Menu', um den Indexwert des angegebenen Ländernamens zu bestimmen.
    ''' Die Indexwerte entsprechen den Positionen der Sprachen im 'Language_Strings_For_Menu'-Array.
    ''' Unterstützte Sprachen und deren Indexwerte:
    ''' <list type="bullet">
    ''' <item><description>Französisch (9)</description></item>
    ''' <item><description>Deutsch (10)</description></item>
    ''' <item><description>Englisch (11)</description></item>
    ''' <item><description>Italienisch (12)</description></item>
    ''' <item><description>Niederländisch (13)</description></item>
    ''' <item><description>Polnisch (14)</description></item>
    ''' <item><description>Spanisch (15)</description></item>
    ''' <item><description>Russisch (16)</description></item>
    ''' <item><description>Chinesisch (17-22)</description></item>
    ''' <item><description>Portugiesisch (23)</description></item>
    ''' <item><description>Koreanisch (24)</description></item>
    ''' <item><description>Japanisch (25)</description></item>
    ''' </list>
    ''' Wird kein Eintrag gefunden, wird standardmäßig Deutsch (10) zurückgegeben.
    ''' </remarks>
    Public Function GetLanguageIndex(ByVal LangString As String) As Integer
        Try
            ' Select Case takes the first match. If two menu strings were equal, the lower index
            ' would win. Unknown text falls back to German (10).
            Select Case LangString
                Case Language_Strings_For_Menu(9) : Return 9      'Language French
                Case Language_Strings_For_Menu(10) : Return 10    'Language German
                Case Language_Strings_For_Menu(11) : Return 11    'Language English
                Case Language_Strings_For_Menu(12) : Return 12    'Language Italienisch
                Case Language_Strings_For_Menu(13) : Return 13    'Language Niederländisch
                Case Language_Strings_For_Menu(14) : Return 14    'Language Polnisch
                Case Language_Strings_For_Menu(15) : Return 15    'Language Spanisch
                Case Language_Strings_For_Menu(16) : Return 16    'Language Russisch
                Case Language_Strings_For_Menu(17) : Return 17    'Language Chiniesisch
                Case Language_Strings_For_Menu(18) : Return 18
                Case Language_Strings_For_Menu(19) : Return 19
                Case Language_Strings_For_Menu(20) : Return 20
                Case Language_Strings_For_Menu(21) : Return 21
                Case Language_Strings_For_Menu(22) : Return 22
                Case Language_Strings_For_Menu(23) : Return 23    'Language Portugiesisch
                Case Language_Strings_For_Menu(24) : Return 24    'Language Koreanisch
                Case Language_Strings_For_Menu(25) : Return 25    'Language japanisch
                Case Else : Return 10                             'Language Deutsch
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return 10 'Language Deutsch
    End Function

    Private Sub PicNewLicenseRequest_Click(sender As Object, e As EventArgs) Handles PicNewLicenseRequest.Click
        Try
            ' The form is hidden while the licence request file is written and shown again
            ' afterwards.
            Me.Visible = False
            Dim ClsLicense As New License
            Dim LicenseInformations As License.MSGBoxComments_ApplicationInformations = Nothing
            Dim StatusLicenseRequest As Boolean
            Dim LicenseRequestText As New License.MSGBoxComments_ApplicationInformations
            LicenseInformations = AllLicenseInformations(LicenseRequestText)
            StatusLicenseRequest = ClsLicense.WriteLicenseRequestFile(LicenseInformations)
            Me.Visible = True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ValueDongleOrEID_MouseLeave(sender As Object, e As EventArgs) Handles ValueDongleOrEID.MouseLeave
        Try
            ' On mouse leave the text is reset to the stored dongle ID, so edits in this field are
            ' not kept.
            sender.Text = LicenseValid.DongleID
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub CbxUnit_DropDownClosed(sender As Object, e As EventArgs)
        Try
            Select Case My.Settings.Unit
                ' Shows the stored unit's menu text, undoing any selection that was not saved.
                Case 72 : sender.text = Language_Strings_For_Menu(72)
                Case 73 : sender.text = Language_Strings_For_Menu(73)
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    Private Sub DGVPortsSettings_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGVPortsSettings.CellValueChanged
        Try
            ' FormIsLoded keeps the grid filling during load from triggering a save. "And"
            ' evaluates both operands; IsNothing does not throw on Nothing.
            If Not IsNothing(AppSettings.Sensors) And AppSettings.FormIsLoded Then
                SavedSensorSettings()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub dgvMeasurementData_MouseDown(sender As Object, e As MouseEventArgs) Handles DGVMeasurementData.MouseDown
        Try
            With DGVMeasurementData
                Select Case e.Button
                    Case MouseButtons.Right
                        ' The menu is rebuilt on every right click. Clearing first keeps the entry
                        ' from being added twice.
                        taskmenu.Items.Clear()

                        Dim ItemCleanTheTable = New ToolStripMenuItem(Language_Strings_For_Menu(33))
                        AddHandler ItemCleanTheTable.Click, AddressOf ContextMenuMesswerte_Click
                        taskmenu.Items.Add(ItemCleanTheTable)
                        ' Colours the entry just added, which is the last item in the menu.
                        taskmenu.Items(taskmenu.Items.Count - 1).ForeColor = Color.DarkRed

                        taskmenu.Show(DGVMeasurementData, e.Location)
                    Case MouseButtons.Left
                End Select
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ChkWithMechanicalButton_Click(sender As Object, e As EventArgs) Handles ChkWithMechanicalButton.Click
        Try
            ' The setting is saved first because MechanicalButtonVisible reads it back from
            ' My.Settings.
            My.Settings.WithMechanicalButton = ChkWithMechanicalButton.Checked
            MechanicalButtonVisible()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Passt die Sichtbarkeit und Position der Steuerelemente in Abhängigkeit von der Einstellung für den mechanischen Button an.
    ''' </summary>
    ''' <remarks>
    ''' Diese Methode überprüft, ob der mechanische Button verwendet werden soll, und passt die Sichtbarkeit des Buttons sowie die Position des Bildes an:
    ''' <list type="bullet">
    ''' <item><description>Wenn der mechanische Button aktiviert ist:</description>
    ''' <list type="bullet">
    ''' <item><description>Ist der Button für die Messdatenerfassung sichtbar.</description></item>
    ''' <item><description>Wird das Bild für die Messdatenerfassung nach links verschoben.</description></item>
    ''' </list>
    ''' </item>
    ''' <item><description>Wenn der mechanische Button deaktiviert ist:</description>
    ''' <list type="bullet">
    ''' <item><description>Ist der Button für die Messdatenerfassung unsichtbar.</description></item>
    ''' <item><description>Wird das Bild für die Messdatenerfassung zentriert basierend auf der Breite des LblHome.</description></item>
    ''' </list>
    ''' </item>
    ''' </list>
    ''' Im Fehlerfall wird der Fehler protokolliert, ohne das Programm zu stoppen.
    ''' </remarks>
    Private Sub MechanicalButtonVisible()
        Try
            ' Settings are written back to the checkbox, so the checkbox, the wait button and the
            ' picture position always follow My.Settings.
            ChkWithMechanicalButton.Checked = My.Settings.WithMechanicalButton
            PicWaitForMeasurementData.Visible = My.Settings.WithMechanicalButton
            Select Case My.Settings.WithMechanicalButton
                ' Without the mechanical button the read picture is centred over LblHome, e.g.
                ' (400 - 64) / 2 = 168.
                Case False : PicReadForMeasurementData.Left = ((LblHome.Width - PicReadForMeasurementData.Width) / 2)
                Case True : PicReadForMeasurementData.Left = 192
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub PicWaitForMeasurementData_Click(sender As Object, e As EventArgs) Handles PicWaitForMeasurementData.Click
        Try
            PicReadForMeasurementData.Select()
            WaitForMeasurementData()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Prüft, ob in der Datagridview mindestens eine Zeile aktiviert ist.
    ''' </summary>
    ''' <returns>
    ''' True, wenn mindestens eine Zeile aktiviert ist; andernfalls False.
    ''' </returns>
    ''' <remarks>
    ''' Diese Methode durchläuft alle Zeilen in der DataGridView und überprüft, ob der Wert 
    ''' der Spalte "Checked" in der aktuellen Zeile True ist. Sobald eine Zeile mit einem aktivierten 
    ''' "Checked"-Wert gefunden wird, wird True zurückgegeben. Falls keine Zeile aktiviert ist, wird 
    ''' nach der Schleife False zurückgegeben. Bei Fehlern wird der Fehler protokolliert und False zurückgegeben.
    ''' </remarks>
    Private Function AnyRowChecked() As Boolean
        Try
            With DGVMeasurementData
                ' Grid row positions must match sensor positions. If the grid has fewer rows than
                ' sensors, the exception is logged and False is returned.
                For RowNumber = 0 To (AppSettings.Sensors.Count - 1)
                    'Falls eine Zeile Checked dann equivalent update der DataGridView Zeilen
                    'Positionsnr. der Zeile wäre der Sensoren Sensorenzähler 0 bis 5
                    If CBool(.Rows(RowNumber).Cells("Checked").Value) Then Return True
                Next
            End With
            Return False
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

    Public Sub WaitForMeasurementData()
        Try
            Dim ComPortDevice As New COMPort
            Dim CommunicationData As COMPort.CommunicationData_ = Nothing

            CommunicationData.FolderAlleUserSettings = AppSettings.FolderAlleUserSettings
            CommunicationData.Port = GetSerial()
            CommunicationData.BoundRate = My.Settings.BaudRate
            CommunicationData.Parity = My.Settings.Parity
            CommunicationData.DataBits = My.Settings.DataBits
            CommunicationData.StopBits = My.Settings.StopBits
            ' Timeouts and handshake are set to -1 and passed to COMPort as they are.
            CommunicationData.ReadTimeout = "-1"
            CommunicationData.WriteTimeout = -1
            CommunicationData.Handshake = -1
            ' COMPort returns this string when no data arrives or the port cannot be opened, and
            ' ResultsTimer_Tick compares against it.
            CommunicationData.StringIfNoValuesRecived = AppSettings.StringIfNoValuesRecived 'String der gesendet wird wenn keine Daten erkannt werden oder der Port nicht geöffnet werden kann

            'Die DataGridView-Zeile entspricht der Sensoren-Position. Für Sensor 1 in der Datenbank z.B. Zeile 0 - Sensor 2 in Datensbank z.B. Zeile 1.
            With DGVMeasurementData
                For RowNumber = 0 To (AppSettings.Sensors.Count - 1)
                    Select Case AppSettings.RecivedArguments.DataReadingType
                        ' In modes "M" and "A" only the row of the requested sensor is checked and
                        ' its value cleared. Sensor is 1-based, so sensor 2 maps to row 1. All
                        ' other rows are unchecked.
                        Case "M", "A" 'Starte jedes Mal den Mess vorgang (nicht zyklisch)

                            Select Case RowNumber
                                Case AppSettings.RecivedArguments.Sensor - 1
                                    .Rows(RowNumber).Cells("Checked").Value = True
                                    .Rows(AppSettings.RecivedArguments.Sensor - 1).Cells("Value").Value = String.Empty
                                Case Else
                                    .Rows(RowNumber).Cells("Checked").Value = False
                            End Select

                        ' In every other mode the user's own checks are kept, and only the values
                        ' of checked rows are cleared before reading.
                        Case Else 'zyklische Messung = True  ' - es liegt kein Sensorsignal vor (Check)

                            If CBool(.Rows(RowNumber).Cells("Checked").Value) = True Then .Rows(RowNumber).Cells("Value").Value = String.Empty

                    End Select
                Next
            End With

            ' Reading starts only if at least one row is checked. Otherwise nothing is opened and
            ' the buttons stay enabled.
            If AnyRowChecked() Then
                PicReadForMeasurementData.Enabled = False
                PicWaitForMeasurementData.Enabled = False
                PicWaitForMeasurementData.Image = My.Resources.WaitGreen

                ComPortDevice.StartMonitoringValuesFromDevice(CommunicationData)

                ' A new timer is assigned on each start. Because the field is WithEvents, the
                ' assignment attaches ResultsTimer_Tick to it. No Interval is set, so the Windows
                ' Forms default of 100 ms applies.
                ResultsTimer = New System.Windows.Forms.Timer
                ResultsTimer.Start()

                'Disable Main Panels während der Messung
                With AppSettings.RecivedArguments
                    ' The settings, PC-DMIS and info panels are locked only when all three call
                    ' arguments are present. Home stays usable.
                    If Not IsNothing(.FeatureID) And Not IsNothing(.DataReadingType) And Not IsNothing(.Sensor) Then
                        PanHome.Enabled = True
                        PanSettings.Enabled = False
                        PanPCDLRN.Enabled = False
                        PanInfoAbout.Enabled = False
                    End If
                End With
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread at each timer interval and polls for a value. A value counts as
    ''' received only when it is non-empty and differs from the no-values string; otherwise polling
    ''' goes on.
    ''' </summary>
    Private Sub ResultsTimer_Tick(sender As Object, e As EventArgs) Handles ResultsTimer.Tick
        Try
            Dim ComPortDevice As New Engine.COMPort
            ValueFromDevice = ComPortDevice.GetValueFromCOMDevice(AppSettings.FolderAlleUserSettings, AppSettings.StringIfNoValuesRecived)

            If ValueFromDevice <> String.Empty And ValueFromDevice <> AppSettings.StringIfNoValuesRecived Then

                ' The timer stops before the value is processed, so no further tick can read again
                ' while the result is being handed over.
                ResultsTimer.Stop()
                ReadMeasurementData()

                PicReadForMeasurementData.Enabled = True
                PicWaitForMeasurementData.Enabled = True
                PicWaitForMeasurementData.Image = My.Resources.Wait

                With AppSettings.RecivedArguments
                    ' The value is returned and the form closes only when the routine was started
                    ' with feature, reading type and sensor arguments. A manual reading leaves the
                    ' form open.
                    If Not IsNothing(.FeatureID) And Not IsNothing(.DataReadingType) And Not IsNothing(.Sensor) Then

                        UpdateValues(AppSettings.RecivedArguments, ValueFromDevice)
                        Me.Close()
                    End If
                End With
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub CbxLanguage_DropDownClosed(sender As Object, e As EventArgs) Handles CbxLanguage.DropDownClosed
        Try
            LanguageChanged()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub CbxLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxLanguage.SelectedIndexChanged
        Try
            If AppSettings.FormIsLoded Then
                LanguageChanged()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Function LanguageChanged()
        Try
            ' Both DropDownClosed and SelectedIndexChanged call this. Comparing against the stored
            ' index keeps a second call from reloading the same language.
            If GetLanguageIndex(CbxLanguage.Text) <> My.Settings.LanguageName Then
                ' FormIsLoded is cleared while the language reloads so that handlers guarded by it
                ' do not save settings or fire LanguageChanged again while the controls are
                ' refilled.
                AppSettings.FormIsLoded = False
                My.Settings.LanguageName = GetLanguageIndex(CbxLanguage.Text)

                Me.Visible = False
                SpracheLaden()
                SetMenuLanguageStrings()
                ' Blocks the UI thread for one second while the form is hidden.
                Thread.Sleep(1000)
                Me.Visible = True
                AppSettings.FormIsLoded = True

            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' Returns True whether or not the language changed or an error occurred.
        Return True
    End Function

    Private Sub CbxDataReadingType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxDataReadingType.SelectedIndexChanged
        Try
            If AppSettings.FormIsLoded Then
                ' The index is stored rather than the text, so the order of the combo box items
                ' must not change. Changes during loading are ignored.
                My.Settings.DataReadingType = CbxDataReadingType.SelectedIndex
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try
    End Sub

#End Region

End Class
