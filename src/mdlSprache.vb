' Loads the user-interface texts for the chosen language and applies them to the main form.
' SpracheLaden makes sure a per-user LanguageFiles folder exists and can be written to, and copies
' every shipped language file into it. It then copies the file picked by the stored language
' number to resource.dll and splits that text into six module-level lists, one per bracketed
' section. SetMenuLanguageStrings reads those lists by fixed position, so it has to run after
' SpracheLaden, and the order of entries in the files must stay stable. The license and axis
' helpers read the same lists, and the numeric values of the feature-type and axis-type enums are
' used directly as positions in the menu list.
Option Explicit On

Imports Engine
Imports Engine.UserAccessRights
Imports Engine.Files

Module mdlSprache

  ''' <summary>
  ''' There is one list per section of the language file. An entry's position is its order among the
  ''' entry lines of that section, and callers read entries by that fixed position. For example,
  ''' Language_Strings_For_Menu(38) is the 39th entry line under [Menu].
  ''' </summary>
  Public Language_Strings_For_Menu As List(Of String) = New List(Of String)
  Public Language_Strings_For_Einstellungen As List(Of String) = New List(Of String)
  Public Language_Strings_For_KommentareFuerMSGBOX As List(Of String) = New List(Of String)
  ''' <summary>
  ''' This list is filled from the [LicenseRequest] section, not from a section spelled like the
  ''' list's own name.
  ''' </summary>
  Public Language_Strings_For_LizenzRequest As List(Of String) = New List(Of String)
  Public Language_Strings_For_InfoUeber As List(Of String) = New List(Of String)
  ''' <summary>
  ''' This list is filled from the [Lizenz] section. SetMenuLanguageStrings reads its entry 2 for
  ''' the license-request tooltip.
  ''' </summary>
  Public Language_Strings_For_Lizenz As List(Of String) = New List(Of String)

  ''' <summary>
  ''' Holds the section header most recently seen by SpracheLaden. It is module-level, so it keeps
  ''' its value between calls, and entry lines that come before any header in a later call go to the
  ''' section that was current at the end of the previous call.
  ''' </summary>
  Dim AktuellerBereich As String = ""

  ''' <summary>
  ''' Shared result buffer of SpracheLizenzVariante, SpracheLizenzArt and SpracheLizenzDauer. When
  ''' none of a helper's branches sets it, the helper returns whatever the previous call of any of
  ''' the three left here.
  ''' </summary>
  Private cUeber As String
  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Sub SpracheLaden()

    ' Holds the text line currently being parsed.
    Dim cKey As String = ""

    '# Listen leeren
    Language_Strings_For_Menu.Clear()
    ' Clearing all six lists first means a repeated call replaces the texts instead of appending
    ' to them, so positions start at 0 again.
    Language_Strings_For_Einstellungen.Clear()
    Language_Strings_For_KommentareFuerMSGBOX.Clear()
    Language_Strings_For_LizenzRequest.Clear()
    Language_Strings_For_InfoUeber.Clear()
    Language_Strings_For_Lizenz.Clear()

    Try
      Dim MyUserAccessRights As New Engine.UserAccessRights("")
      Dim BlnPermissionExists As Boolean

      ' If the LanguageFiles folder is missing, the right to create it is checked before MkDir.
      ' Without that right, End stops the whole application at once.
      If Not IO.Directory.Exists(AppSettings.FolderAlleUserSettings & "\" & "LanguageFiles" & "\") Then
        BlnPermissionExists = MyUserAccessRights.DirectoryPermissionsExist(AppSettings.FolderAlleUserSettings, AppSettings.FolderAlleUserSettings, "MkDir")
        If BlnPermissionExists = False Then
          End
        End If
        MkDir(AppSettings.FolderAlleUserSettings & "\" & "LanguageFiles" & "\")
      End If

      ' A second check covers copying files into the folder. End again terminates the process if
      ' it fails, so nothing below runs without that right.
      MyUserAccessRights = New Engine.UserAccessRights(AppSettings.FolderAlleUserSettings & "LanguageFiles\")
      BlnPermissionExists = MyUserAccessRights.DirectoryPermissionsExist(AppSettings.FolderAlleUserSettings, AppSettings.FolderAlleUserSettings & "LanguageFiles\", "FileCopy")
      If BlnPermissionExists = False Then
        End
      End If

      'Sprachdateien aus dem Programmverzeichnis nach UserSettings kopieren

      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Chinese Simplified" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Chinese Simplified" & ".dll", False)
      ' Together with the line above, these 17 copies bring one file per supported language into
      ' the per-user folder. Their names must match the names chosen in the Select Case below, or
      ' FileCopy will not find the source.
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Traditional Chinese" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Traditional Chinese" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Czech" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Czech" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Dutch" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Dutch" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "English" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "English" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "French" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "French" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "German" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "German" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Hungarian" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Hungarian" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Italian" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Italian" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Japanese" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Japanese" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Korean" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Korean" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Polish" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Polish" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Portuguese" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Portuguese" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Russian" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Russian" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Spanish" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Spanish" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Swedish" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Swedish" & ".dll", False)
      Call CopyMyFile(AppSettings.Path & "LanguageFiles\" & "Turkish" & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "Turkish" & ".dll", False)

      ' My.Settings.LanguageName holds a number, not a name. The values 9 to 25 select a language
      ' file and are the same numbers SetMenuLanguageStrings uses as positions of the language
      ' display names in the [Menu] list. Any other number falls back to English; for example, 15
      ' selects French.
      Select Case My.Settings.LanguageName
        Case 9 : AppSettings.LanguageName = "German"
        Case 10 : AppSettings.LanguageName = "English"
        Case 11 : AppSettings.LanguageName = "Chinese Simplified"
        Case 12 : AppSettings.LanguageName = "Traditional Chinese"

        Case 13 : AppSettings.LanguageName = "Czech"
        Case 14 : AppSettings.LanguageName = "Dutch"
        Case 15 : AppSettings.LanguageName = "French"
        Case 16 : AppSettings.LanguageName = "Hungarian"

        Case 17 : AppSettings.LanguageName = "Italian"

        Case 18 : AppSettings.LanguageName = "Japanese"
        Case 19 : AppSettings.LanguageName = "Korean"

        Case 20 : AppSettings.LanguageName = "Polish"
        Case 21 : AppSettings.LanguageName = "Portuguese"

        Case 22 : AppSettings.LanguageName = "Russian"

        Case 23 : AppSettings.LanguageName = "Spanish"
        Case 24 : AppSettings.LanguageName = "Swedish"

        Case 25 : AppSettings.LanguageName = "Turkish"

        Case Else : AppSettings.LanguageName = "English"
      End Select

      ' The chosen file is copied to resource.dll, the only file parsed below. With index 15,
      ' French.dll becomes resource.dll. If resource.dll is missing afterwards, the method returns
      ' early and all six lists stay empty.
      FileSystem.FileCopy(AppSettings.FolderAlleUserSettings & "LanguageFiles\" & AppSettings.LanguageName & ".dll", AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "resource.dll")

      If Not IO.File.Exists(AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "resource.dll") = True Then
        Exit Sub
      End If
      '# Anwendung über diese Variablen und der resource.dll informieren                     
      Dim MyFiles As New Files
      Dim ContentArray() As String
      Dim ContentArrayText As String

      ' The language file is read as UTF-8 text and then split on CRLF into lines, so each line
      ' ending must be CRLF.
      ContentArrayText = MyFiles.ReadUTF8File(AppSettings.FolderAlleUserSettings, AppSettings.FolderAlleUserSettings & "LanguageFiles\" & "resource.dll")
      ReDim ContentArray(Split(ContentArrayText, vbCrLf).Length - 1)

      ' Split returns one element more than there are CRLF pairs, so text that ends in CRLF yields
      ' an empty last element.
      ContentArray = Split(ContentArrayText, vbCrLf)

      '# Alle Zeilen lesen
      For i = 0 To ContentArray.Count - 2
        ' The loop stops at Count - 2, so the last split element, which is the text after the
        ' final CRLF, is never parsed.
        cKey = ContentArray(i)

        '# Zeilen Umbrüche löschen
        cKey.Replace(vbCrLf, "")

        '# Leerzeilen mit : ersetzen
        If cKey = "" Then
          ' An empty line becomes ":", which takes the entry path below and adds an empty string
          ' to the current section. Blank lines therefore still take up a position in the lists.
          cKey = ":"
        End If

        '# Zeilen mit vorhandenem : verarbeiten ...
        If cKey.Contains(":") Then
          ' Lines without a colon are ignored entirely. A colon line that lacks either bracket is
          ' an entry, and only the text between the first and second colon is stored: "6:Baud
          ' rate" adds "Baud rate", and "a:b:c" adds "b".
          If (cKey.Contains("[") And cKey.Contains("]")) = False Then
            '### [Menu]
            '### [Einstellungen]
            '### [KommentareFuerMSGBOX]
            '### [LicenseRequest]
            '# Liste: Aktueller Bereich
            Select Case AktuellerBereich
              ' Entries under a header not listed here, or under no header at all, match no case
              ' and are dropped.
              Case "[Menu]"
                '# Eintrag Hinzufügen
                Language_Strings_For_Menu.Add(Split(cKey, ":")(1))

              Case "[Einstellungen]"
                '# Eintrag Hinzufügen
                Language_Strings_For_Einstellungen.Add(Split(cKey, ":")(1))

              Case "[KommentareFuerMSGBOX]"
                '# Eintrag Hinzufügen
                Language_Strings_For_KommentareFuerMSGBOX.Add(Split(cKey, ":")(1))

              Case "[LicenseRequest]"
                '# Eintrag Hinzufügen
                Language_Strings_For_LizenzRequest.Add(Split(cKey, ":")(1))

              Case "[Lizenz]"
                '# Eintrag Hinzufügen
                Language_Strings_For_Lizenz.Add(Split(cKey, ":")(1))

              Case "[InfoUeber]"
                '# Eintrag Hinzufügen
                Language_Strings_For_InfoUeber.Add(Split(cKey, ":")(1))
            End Select
          Else
            ' A line with both brackets is a header, and the part after its first colon becomes
            ' the current section. The bracketed name must therefore follow the colon, and any
            ' text before the colon is ignored.
            If (cKey.Contains("[") And cKey.Contains("]")) = True Then
              AktuellerBereich = Split(cKey, ":")(1)
            End If
          End If
        End If
      Next

    Catch ex As Exception
      ' An exception stops parsing; the lists keep the entries added so far, and only the stack
      ' trace is logged.
      DebugdateiSchreibenUndSchliessen(ex.StackTrace)
    End Try
  End Sub

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Sub SetMenuLanguageStrings()
    ' Needs the lists filled by SpracheLaden. Every read is by fixed position, and an index past
    ' the end of a list throws; the Catch logs this, and every control after that point keeps its
    ' old text.
    Try

      '# Ersetze Form Variable mit eigene in diesem Modul, wichtig -> Form refresh
      With FrmHaupt

        '### [Menu]
        '# Alle Sprachen in der Combobox anhängen
        Dim aLanguageNames As New List(Of String)

        With aLanguageNames
          ' Menu entries 9 to 25 are the language display names, numbered the same way as
          ' My.Settings.LanguageName.
          .Add(Language_Strings_For_Menu(9)) 'Deutsch (de)
          .Add(Language_Strings_For_Menu(10)) 'English (en)

          .Add(Language_Strings_For_Menu(11)) '2'Chinese (Simplified) (zh-Hans), gesprochen
          .Add(Language_Strings_For_Menu(12)) '3'Chinese (Traditional) (zh-Hant), geschrieben
          .Add(Language_Strings_For_Menu(13)) '4'Czech (cs)
          .Add(Language_Strings_For_Menu(14)) '5'Dutch (nl)
          .Add(Language_Strings_For_Menu(15)) '6'French (fr)
          .Add(Language_Strings_For_Menu(16)) '7'Hungarian (hu)
          .Add(Language_Strings_For_Menu(17)) '8'Italian (it)
          .Add(Language_Strings_For_Menu(18)) '9'Japanese (ja)
          .Add(Language_Strings_For_Menu(19)) '10'Korean (ko)
          .Add(Language_Strings_For_Menu(20)) '11'Polish (pl)
          .Add(Language_Strings_For_Menu(21)) '12'Portuguese (pt)
          .Add(Language_Strings_For_Menu(22)) '13'Russian (ru)
          .Add(Language_Strings_For_Menu(23)) '14'Spanish (es)
          .Add(Language_Strings_For_Menu(24)) '15'Swedish (sv)
          .Add(Language_Strings_For_Menu(25)) '16'Turkish (tr)

          ' Sorting orders the combo box alphabetically by display text, so an item's position no
          ' longer equals its language number. That is why the selection is set by text further
          ' down.
          .Sort()
        End With

        ' AppSettings.LanguageName is overwritten here with the display name (for index 15, menu
        ' entry 15), replacing the file name SpracheLaden stored in it.
        AppSettings.LanguageName = Language_Strings_For_Menu(CInt(My.Settings.LanguageName))

        '# Inhalt der Combobox aktualisieren
        With .CbxLanguage
          '# Alte Inhalte löschen
          .Items.Clear()

          '# Liste in die Combobox schreiben
          For i As Integer = 0 To aLanguageNames.Count - 1
            .Items.Add(aLanguageNames(i))
          Next

          ' Assigning Text selects the item whose text equals the saved language's display name,
          ' wherever sorting has placed it.
          .Text = Language_Strings_For_Menu(CInt(My.Settings.LanguageName))
        End With


        '# Menueinträge in Listen übertragen
        '# Inhalt der aDataReadingTypeLanguage Combobox aktualisieren
        aLanguageNames = New List(Of String)

        With aLanguageNames
          ' Entries 38 and 39 are kept unsorted, so item 0 matches DataReadingType 0 and item 1
          ' matches 1.
          .Add(Language_Strings_For_Menu(38)) 'Read
          .Add(Language_Strings_For_Menu(39)) 'Wait
        End With

        With .CbxDataReadingType
          '# Alte Inhalte löschen
          .Items.Clear()

          '# Liste in die Combobox schreiben
          For i As Integer = 0 To aLanguageNames.Count - 1
            .Items.Add(aLanguageNames(i))
          Next

          ' DataReadingType 0 shows entry 38 and 1 shows entry 39; any other value leaves the text
          ' as it was.
          Select Case My.Settings.DataReadingType
            Case 0
              .Text = Language_Strings_For_Menu(38)
            Case 1
              .Text = Language_Strings_For_Menu(39)
          End Select
        End With

        '### [Menu]
        '# Inhalt der aFeatureTypeLanguage Combobox aktualisieren
        aLanguageNames = New List(Of String)

        With aLanguageNames

          ' The SmartFixtureTypeValue members from PiQuad to Plane are used directly as menu
          ' positions, so their numeric values must equal the positions of the feature-type names
          ' in [Menu]. Any enum value in that range becomes an item.
          For i As Integer = SmartFixtureTypeValue.PiQuad To SmartFixtureTypeValue.Plane
            .Add(Language_Strings_For_Menu(i))
          Next

          .Sort()
        End With

        With .CbxFeatureType
          '# Alte Inhalte löschen
          .Items.Clear()

          '# Liste in die Combobox schreiben
          For i As Integer = 0 To aLanguageNames.Count - 1
            .Items.Add(aLanguageNames(i))
          Next

          ' LastFeatureType is also a menu position, so the saved feature type is selected through
          ' its translated text.
          .Text = Language_Strings_For_Menu(My.Settings.LastFeatureType)
        End With

        '# Inhalt der aAxisLanguage Combobox aktualisieren
        With .CbxAxis
          '# Alte Inhalte löschen
          SetAxisForFeatureType(My.Settings.LastFeatureType)

          ' SetAxisForFeatureType has just refilled the axis items for the saved feature type.
          ' LastAxis is an AxisType value and therefore a menu position, such as 53 for X.
          .Text = Language_Strings_For_Menu(My.Settings.LastAxis)
        End With

        '### [Menu]
        .LblCommandProperties.Text = Language_Strings_For_Menu(40) 'Commands
        .LblLanguage.Text = Language_Strings_For_Menu(8) 'Language
        .LblInfoAbout.Text = Language_Strings_For_Menu(0) 'Info / About
        .LblSettings.Text = Language_Strings_For_Menu(3) 'Settings
        .LblCOMParameter.Text = Language_Strings_For_Menu(4) 'COM-Port parameter
        .lblHandshakes.Text = Language_Strings_For_Menu(82)
        .LblBaudRate.Text = Language_Strings_For_Menu(6) ' "Baud rate" 
        .LblParity.Text = Language_Strings_For_Menu(7) '"Parity" 
        .lblDataBits.Text = Language_Strings_For_Menu(26) '"Data bits"
        .LblStopBits.Text = Language_Strings_For_Menu(27) 'Stop bits

        .LblMeasurementData.Text = Language_Strings_For_Menu(29) 'Measurement Data
        .LblSensoren.Text = Language_Strings_For_Menu(30) 'Sensor
        .LblSensorenCounter.Text = Language_Strings_For_Menu(31) 'Count
        ' The measurement grid must have a column named Value, otherwise this line throws and
        ' every step below is skipped.
        .DGVMeasurementData.Columns.Item("Value").HeaderText = Language_Strings_For_Menu(32) 'Value


        .LblHome.Text = Language_Strings_For_Menu(34) '"Home"
        .LblPCDLRN.Text = Language_Strings_For_Menu(35) '"PCD LRN Settings"

        .LblFeatureType.Text = Language_Strings_For_Menu(41) 'Feature Type
        .LblNominal.Text = Language_Strings_For_Menu(51) 'Nominal
        .LblAxis.Text = Language_Strings_For_Menu(52) 'Axis
        .LblLowerTolerance.Text = Language_Strings_For_Menu(60) 'Lower Tolerance
        .LblUpperTolerance.Text = Language_Strings_For_Menu(61) 'Upper Tolerance
        .LblSensor.Text = Language_Strings_For_Menu(62) 'Sensor
        .LblFeatureName.Text = Language_Strings_For_Menu(64) 'Feature Name
        .ChkWithMechanicalButton.Text = Language_Strings_For_Menu(85) 'With Mechanical Button

        ' Static keeps a single ToolTip for the life of the process, so repeated calls reuse it
        ' and only replace its texts rather than creating another ToolTip each time.
        Static aTooltip As New System.Windows.Forms.ToolTip
        aTooltip.SetToolTip(.PicHome, Nothing)
        aTooltip.SetToolTip(.PicSettings, Nothing)
        aTooltip.SetToolTip(.PicPCDLRN, Nothing)
        aTooltip.SetToolTip(.PicInfoAbout, Nothing)
        aTooltip.SetToolTip(.PicReadForMeasurementData, Nothing)
        aTooltip.SetToolTip(.PicWaitForMeasurementData, Nothing)
        aTooltip.SetToolTip(.PicWriteCommand, Nothing)

        aTooltip.SetToolTip(.PicHome, Language_Strings_For_Menu(34))
        aTooltip.SetToolTip(.PicSettings, Language_Strings_For_Menu(3))
        aTooltip.SetToolTip(.PicPCDLRN, Language_Strings_For_Menu(35))
        aTooltip.SetToolTip(.PicInfoAbout, Language_Strings_For_Menu(0))
        aTooltip.SetToolTip(.PicReadForMeasurementData, Language_Strings_For_Menu(28))
        aTooltip.SetToolTip(.PicWaitForMeasurementData, Language_Strings_For_Menu(36))
        aTooltip.SetToolTip(.PicWriteCommand, Language_Strings_For_Menu(37))

        ' This reads the [Lizenz] list, which must hold at least three entries, or the exception
        ' skips everything below.
        aTooltip.SetToolTip(.PicNewLicenseRequest, Language_Strings_For_Lizenz(2))


        '### [InfoUeber]
        .LabelLicenseFor.Text = Language_Strings_For_InfoUeber(4) 'Licence for:
        .LabelPlant.Text = Language_Strings_For_InfoUeber(5) 'Plant:
        .LabelLicenseType.Text = Language_Strings_For_InfoUeber(6) 'Licence type:
        .LabelLicenseExpireDate.Text = Language_Strings_For_InfoUeber(7) 'Expiry date:
        .LabelDongleOrEID.Text = Language_Strings_For_InfoUeber(8) 'Dongle S/N or EID:
        .LabelOrderNumber.Text = Language_Strings_For_InfoUeber(9) 'Order number:
        .LabelLicenseVersion.Text = Language_Strings_For_InfoUeber(10) 'Version:
        .LabelLicenseScope.Text = Language_Strings_For_InfoUeber(11) 'Scope:
        .LabelCopyright.Text = My.Application.Info.Copyright
        .LabelCompanyName.Text = My.Application.Info.CompanyName
        .LabelProductName.Text = My.Application.Info.ProductName
        ' The version text is MainFormVersion(True) followed by the UTC last-write time of the
        ' program's own exe under StartUpPath. The time is formatted as full month name, two-digit
        ' day and four-digit year in the current culture.
        Dim cVersion As String = MainFormVersion(True) & "   " & Format(My.Computer.FileSystem.GetFileInfo(AppSettings.StartUpPath & My.Application.Info.AssemblyName & ".exe").LastWriteTimeUtc, "MMMM dd yyyy")
        .LabelVersion.Text = cVersion

        ' Entries 18 to 20 and 21 to 23 of [InfoUeber] form two blocks of three lines, separated
        ' by one empty line.
        Dim cInfoBesitzer As String = Language_Strings_For_InfoUeber(18) & vbCrLf &
                                      Language_Strings_For_InfoUeber(19) & vbCrLf &
                                      Language_Strings_For_InfoUeber(20) & vbCrLf & vbCrLf &
                                      Language_Strings_For_InfoUeber(21) & vbCrLf &
                                      Language_Strings_For_InfoUeber(22) & vbCrLf &
                                      Language_Strings_For_InfoUeber(23) & vbCrLf

        .LabelInfosAbout.Text = cInfoBesitzer

        .ValueCustomer.Text = LicenseValid.CustomerName
        .ValuePlant.Text = LicenseValid.Plant
        ' Expiry, scope and type get translated text from the three helpers below; the other value
        ' fields show LicenseValid's stored text unchanged.
        .ValueELicenseExpireDate.Text = SpracheLizenzDauer()
        .ValueDongleOrEID.Text = LicenseValid.DongleID
        .ValueOrderNumber.Text = LicenseValid.OrderNumber
        .ValueLicenseVersion.Text = LicenseValid.Version
        .ValueLicenseScope.Text = SpracheLizenzVariante()
        .ValueLicenseType.Text = SpracheLizenzArt()

        .CreateDGVPortsSettings()

      End With
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace)
    End Try
  End Sub

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Function SpracheLizenzVariante() As String
    Try
      ' Volume 1, 2 and 3 map to [InfoUeber] entries 12, 13 and 14; any other volume returns the
      ' previous cUeber.
      Select Case LicenseValid.Volume
        Case 1 : cUeber = Language_Strings_For_InfoUeber(12) '# Single
        Case 2 : cUeber = Language_Strings_For_InfoUeber(13) '# Department
        Case 3 : cUeber = Language_Strings_For_InfoUeber(14) '# Server
      End Select

      Return cUeber
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      Return ""
    End Try
  End Function

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Function SpracheLizenzArt() As String
    Try
      ' Type 1 and 2 map to [InfoUeber] entries 15 and 16; any other type returns the previous
      ' cUeber.
      Select Case LicenseValid.Type
        Case 1 : cUeber = Language_Strings_For_InfoUeber(15)
        Case 2 : cUeber = Language_Strings_For_InfoUeber(16)
      End Select

      Return cUeber
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      Return ""
    End Try
  End Function

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Function SpracheLizenzDauer() As String
    Try
      ' The stored expiry date is lower-cased and compared with a fixed marker word. On a match,
      ' translated entry 17 is shown; otherwise the date text passes through unchanged.
      If LicenseValid.ExpiryDate.ToLower = "unbegrenzt" Then
        cUeber = Language_Strings_For_InfoUeber(17)
      Else
        cUeber = LicenseValid.ExpiryDate
      End If

      Return cUeber
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      Return ""
    End Try
  End Function

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Function PCDLRNLanguage() As String
    Try
      ' Maps PCD.App's current language to the language file names used in SpracheLaden, so the
      ' result can name a language file. A language not listed here, or an exception, gives
      ' Nothing.
      Select Case PCD.App.CurrentLanguage
        '### [LanguageStrings]
        Case MeasurementProgram.Enum_Language_Type.Eng : Return "English"
        Case MeasurementProgram.Enum_Language_Type.Ita : Return "Italian"
        Case MeasurementProgram.Enum_Language_Type.Frn : Return "French"
        Case MeasurementProgram.Enum_Language_Type.Grm : Return "German"
        Case MeasurementProgram.Enum_Language_Type.Spn : Return "Spanish"

        Case MeasurementProgram.Enum_Language_Type.Prt : Return "Portuguese"
        Case MeasurementProgram.Enum_Language_Type.Jpn : Return "Japanese"
        Case MeasurementProgram.Enum_Language_Type.Chn : Return "Chinese Simplified"
        Case MeasurementProgram.Enum_Language_Type.Kor : Return "Korean"
        Case MeasurementProgram.Enum_Language_Type.Pol : Return "Polish"
        Case MeasurementProgram.Enum_Language_Type.Rus : Return "Russian"
        Case MeasurementProgram.Enum_Language_Type.Cze : Return "Czech"
        Case MeasurementProgram.Enum_Language_Type.Swe : Return "Swedish"
        Case MeasurementProgram.Enum_Language_Type.Twn : Return "Traditional Chinese"
        Case MeasurementProgram.Enum_Language_Type.Trk : Return "Turkish"
        Case MeasurementProgram.Enum_Language_Type.Hng : Return "Hungarian"
        Case MeasurementProgram.Enum_Language_Type.Nld : Return "Dutch"
      End Select
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace)
    End Try
    Return Nothing
  End Function

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Sub SetAxisForFeatureType(ByVal LastFeatureType As Integer)
    Try
      ' Items are cleared first, so a feature type that matches no case leaves the axis combo box
      ' empty. Every item is a menu entry whose position is an AxisType value.
      With FrmHaupt.CbxAxis
        .Items.Clear()

        Select Case LastFeatureType
          ' For these types Length (58) is listed before Diameter (56), so the item order does not
          ' follow the entry numbers.
          Case SmartFixtureTypeValue.PiQuad, SmartFixtureTypeValue.fivePoint
            .Items.Add(Language_Strings_For_Menu(AxisType.X))
            .Items.Add(Language_Strings_For_Menu(AxisType.Y))

            .Items.Add(Language_Strings_For_Menu(AxisType.Z))
            .Items.Add(Language_Strings_For_Menu(AxisType.L))
            .Items.Add(Language_Strings_For_Menu(AxisType.Diam))
            .Items.Add(Language_Strings_For_Menu(AxisType.R))

          ' SevenPoint offers A in place of Diameter and R.
          Case SmartFixtureTypeValue.SevenPoint
            .Items.Add(Language_Strings_For_Menu(AxisType.X))
            .Items.Add(Language_Strings_For_Menu(AxisType.Y))

            .Items.Add(Language_Strings_For_Menu(AxisType.Z))
            .Items.Add(Language_Strings_For_Menu(AxisType.L))
            .Items.Add(Language_Strings_For_Menu(AxisType.A))

          Case SmartFixtureTypeValue.Piamp, SmartFixtureTypeValue.ThreePoint, SmartFixtureTypeValue.Plane
            .Items.Add(Language_Strings_For_Menu(AxisType.X))
            .Items.Add(Language_Strings_For_Menu(AxisType.Y))

            .Items.Add(Language_Strings_For_Menu(AxisType.Z))
            .Items.Add(Language_Strings_For_Menu(AxisType.Diam))
            .Items.Add(Language_Strings_For_Menu(AxisType.R))

          ' NineCircle and Cylinder offer only the three coordinate axes X, Y and Z.
          Case SmartFixtureTypeValue.NineCircle
            .Items.Add(Language_Strings_For_Menu(AxisType.X))
            .Items.Add(Language_Strings_For_Menu(AxisType.Y))
            .Items.Add(Language_Strings_For_Menu(AxisType.Z))

          ' Sphere adds Length to the three coordinate axes but has no Diameter or R.
          Case SmartFixtureTypeValue.Sphere
            .Items.Add(Language_Strings_For_Menu(AxisType.X))
            .Items.Add(Language_Strings_For_Menu(AxisType.Y))

            .Items.Add(Language_Strings_For_Menu(AxisType.Z))
            .Items.Add(Language_Strings_For_Menu(AxisType.L))

          Case SmartFixtureTypeValue.Cylinder
            .Items.Add(Language_Strings_For_Menu(AxisType.X))
            .Items.Add(Language_Strings_For_Menu(AxisType.Y))
            .Items.Add(Language_Strings_For_Menu(AxisType.Z))

        End Select
      End With
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace)
    End Try
  End Sub


  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Sub SetSettingForAxisForFeatureType(ByVal LastFeatureType As Integer)
    ' Only the saved setting is changed here; the axis combo box is not touched, so it keeps its
    ' current selection until it is refilled.
    Try
      ' Every branch stores X (53), so any change of feature type resets the axis to X. X is present
      ' in every list built by SetAxisForFeatureType.
      Select Case LastFeatureType
        Case SmartFixtureTypeValue.PiQuad, SmartFixtureTypeValue.fivePoint
          My.Settings.LastAxis = AxisType.X

        Case SmartFixtureTypeValue.SevenPoint
          My.Settings.LastAxis = AxisType.X

        Case SmartFixtureTypeValue.Piamp, SmartFixtureTypeValue.ThreePoint, SmartFixtureTypeValue.Plane
          My.Settings.LastAxis = AxisType.X

        Case SmartFixtureTypeValue.NineCircle
          My.Settings.LastAxis = AxisType.X

        Case SmartFixtureTypeValue.Sphere
          My.Settings.LastAxis = AxisType.X

        Case SmartFixtureTypeValue.Cylinder
          My.Settings.LastAxis = AxisType.X

        Case Else
          My.Settings.LastAxis = AxisType.X
      End Select
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace)
    End Try
  End Sub

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Function LanguageShortName(ByVal LanguageIndex As Integer) As String

    ' Indexes 9 to 25 map to a two-letter code in parentheses, with both Chinese variants giving
    ' (zh). Any other index falls through to String.Empty.
    Try
      '### [LanguageShortcuts]
      Select Case LanguageIndex
        Case 9 : Return "(de)"
        Case 10 : Return "(en)"

        Case 11 : Return "(zh)" '2
        Case 12 : Return "(zh)" '3
        Case 13 : Return "(cs)" '4
        Case 14 : Return "(nl)" '5
        Case 15 : Return "(fr)" '6
        Case 16 : Return "(hu)" '7
        Case 17 : Return "(it)" '8
        Case 18 : Return "(ja)" '9
        Case 19 : Return "(ko)" '10
        Case 20 : Return "(pl)" '11
        Case 21 : Return "(pt)" '12
        Case 22 : Return "(ru)" '13
        Case 23 : Return "(es)" '14
        Case 24 : Return "(sv)" '15
        Case 25 : Return "(tr)" '16
      End Select
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace)
    End Try

    Return String.Empty
  End Function

End Module
