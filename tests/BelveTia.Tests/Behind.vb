Imports System.Globalization
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading

''' <summary>
''' A start behind the licence check. The program's start, FrmHaupt_Load, ends at the licence check
''' (the licence stand-in refuses). A test begins behind it: in a settings folder of its own it sets
''' up what the load sets up before the check, sets with its own call what the check would have set
''' (LicenseValid, PCD.App), runs the load's remaining steps through the program's own code, and
''' shows the form without its load, which has run up to the check already.
''' In this process Command() holds the test runner's arguments, so a test here keeps at least one
''' sensor not connected (or none at all), and the argument mode runs in a child process.
''' </summary>
Friend Class Behind
    Implements IDisposable

    Friend ReadOnly Folder As String
    Friend ReadOnly App As New MeasurementProgram.Application
    Friend ReadOnly Licence As New Engine_PCDLRN.License.LicenseInfos With {.Valid = True, .ExpiryDate = "unbegrenzt"}
    Friend Form As FrmHaupt
    ''' <summary>The messages that the start showed.</summary>
    Friend ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' A start in a new settings folder, or in the folder of an earlier start.
    ''' </summary>
    Friend Sub New(Optional Folder As String = Nothing)
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Me.Folder = If(Folder, Path.Combine(Path.GetTempPath(), "BelveTia.Tests", Guid.NewGuid().ToString("N")) & "/")
        Directory.CreateDirectory(Me.Folder & "LanguageFiles")
        DefaultSettings()
        Global.BelveTia.My.MyProject.Forms.FrmHaupt = Nothing
        ' What the load sets up first.
        AppSettings = New AppSettings_
        AppSettings.StringIfNoValuesRecived = "No values recived"
        AppSettings.StartUpPath = Path.GetDirectoryName(GetType(FrmHaupt).Assembly.Location) & "\"
        AppSettings.Path = AppSettings.StartUpPath
        AppSettings.FolderAlleUserSettings = Me.Folder
    End Sub

    ''' <summary>
    ''' Writes the sensor file as SavedSensorSettings does, one sensor per "port index valuetype".
    ''' Its name, like the product's name on the window, comes from the process's entry assembly.
    ''' </summary>
    Friend Sub WriteSensors(ParamArray Sensors As String())
        Dim Xml As String = "<ApplicationSettings><Setting><ConnectedDevicesCounter>10</ConnectedDevicesCounter><Counter>" & Sensors.Length & "</Counter>"
        For i As Integer = 0 To Sensors.Length - 1
            Dim Part As String() = Sensors(i).Split(" "c)
            Xml &= "<Sensor" & i & "><Number>" & (i + 1) & "</Number><Port>" & Part(0) & "</Port><Index>" & Part(1) & "</Index><ValueType>" & Part(2) & "</ValueType></Sensor" & i & ">"
        Next
        File.WriteAllText(SettingsFilePath(), Xml & "</Setting></ApplicationSettings>")
    End Sub

    Friend Function Start() As FrmHaupt
        Form = Global.BelveTia.My.MyProject.Forms.FrmHaupt
        ' The load runs with the window's handle made.
        Dim Handle As IntPtr = Form.Handle
        ' What the load sets up next, before the licence check.
        AppSettings.Sensors = GetSensorSettingsFromXMLFile()
        If AppSettings.ConnectedDevicesCounter = 0 Then AppSettings.ConnectedDevicesCounter = 10
        For i As Integer = 1 To AppSettings.ConnectedDevicesCounter
            Form.CbxSensorsCounter.Items.Add(i.ToString)
        Next
        Form.CbxSensorsCounter.SelectedIndex = AppSettings.Sensors.Count - 1
        For i As Integer = 1 To AppSettings.Sensors.Count
            Form.CbxSensor.Items.Add(i.ToString)
        Next
        CallPrivate("MeasurementDataTabel")
        Form.CbxHandshakes.Items.AddRange(New Object() {Handshake.None, Handshake.XOnXOff, Handshake.RequestToSend, Handshake.RequestToSendXOnXOff})
        Form.CbxHandshakes.Text = CallPrivate("getHandshake", Settings.Handshake.ToString()).ToString()
        Form.CbxParity.Items.AddRange(New Object() {Parity.None, Parity.Odd, Parity.Even, Parity.Mark, Parity.Space})
        Form.CbxParity.Text = CallPrivate("getParity", Settings.Parity.ToString()).ToString()
        Form.CbxStopBits.Items.AddRange(New Object() {StopBits.One, StopBits.Two, StopBits.OnePointFive})
        Form.CbxStopBits.Text = CallPrivate("getStopBits", Settings.StopBits.ToString()).ToString()
        Form.TbxBaudRate.Text = Settings.BaudRate
        Form.TbxDataBits.Text = Settings.DataBits
        Form.TbxNominal.Text = Settings.LastNominalValue
        Form.TbxUpperTolerance.Text = Settings.UpperTolerance
        Form.TbxLowerTolerance.Text = Settings.LowerTolerance
        Form.TbxFeatureName.Text = Settings.FeatureName
        CallPrivate("MechanicalButtonVisible")
        SpracheLaden()
        ' What the licence check would have set.
        Licence.PCDLRNObject = App
        LicenseValid = Licence
        PCD = New PcdObjects
        PCD.App = LicenseValid.PCDLRNObject
        ' The load's remaining steps.
        MessagesWhile(Sub()
                          AppSettings.TwinTo20Port = GetSerial()
                          Form.CreateDGVPortsSettings()
                          SetMenuLanguageStrings()
                          Form.PanMeasurementValues.Height = CallPrivate("PanMeasurementValuesHeight")
                          ' With no sensors the load only shows message 84.
                          If AppSettings.Sensors.Count > 0 Then SetObjectsVisible(AllNotConnectedSensors())
                      End Sub, Messages)
        AppSettings.FormIsLoded = True
        RemoveHandler Form.Load, [Delegate].CreateDelegate(GetType(EventHandler), Form, GetType(FrmHaupt).GetMethod("FrmHaupt_Load", BindingFlags.Instance Or BindingFlags.NonPublic))
        Form.Show()
        Application.DoEvents()
        Return Form
    End Function

    Friend Function CallPrivate(Name As String, ParamArray Arguments As Object()) As Object
        Return GetType(FrmHaupt).GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Form, Arguments)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Global.BelveTia.My.MyProject.Forms.FrmHaupt = Nothing
    End Sub

End Class

''' <summary>
''' What a user does on the window, and what the window shows.
''' </summary>
Friend Module User

    ''' <summary>
    ''' The program's My.Settings.
    ''' </summary>
    ReadOnly Property Settings As Global.BelveTia.My.MySettings
        Get
            Return Global.BelveTia.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' Gives every setting its default value (Mono's Settings.Reset keeps the stored ones).
    ''' </summary>
    Sub DefaultSettings()
        For Each Setting As Configuration.SettingsProperty In Settings.Properties
            Settings(Setting.Name) = Convert.ChangeType(Setting.DefaultValue, Setting.PropertyType, CultureInfo.InvariantCulture)
        Next
    End Sub

    ''' <summary>
    ''' Raises an event of a control as a user's action does, through its On... method.
    ''' </summary>
    Sub Raise(Target As Control, OnEvent As String, Optional Arguments As EventArgs = Nothing)
        Target.GetType().GetMethod(OnEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, {If(Arguments, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Runs Action and closes each message box that it shows; returns their texts, also added to
    ''' Texts when given (a scenario that ends reads them there).
    ''' </summary>
    Function MessagesWhile(Action As Action, Optional Texts As List(Of String) = Nothing) As List(Of String)
        If Texts Is Nothing Then Texts = New List(Of String)
        Dim Closer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler Closer.Tick, Sub()
                                    For Each Box As Form In Application.OpenForms.Cast(Of Form).Where(Function(Open) Open.GetType().Name = "MessageBoxForm").ToList()
                                        Texts.Add(Box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box))
                                        Box.Close()
                                    Next
                                End Sub
        Closer.Start()
        Try
            Action()
        Finally
            Closer.Dispose()
        End Try
        Return Texts
    End Function

    ''' <summary>
    ''' Lets the window work until Done holds; False when it does not within the time.
    ''' </summary>
    Function WaitFor(Done As Func(Of Boolean), Optional Seconds As Integer = 20) As Boolean
        Dim Limit As Date = Date.Now.AddSeconds(Seconds)
        Do Until Done()
            If Date.Now > Limit Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

End Module
