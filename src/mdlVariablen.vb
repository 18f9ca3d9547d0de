''' <summary>
''' Holds the program's shared state as public module fields: handles to the measurement program's
''' objects, the licence result, application settings, the start form's progress bar and window
''' handles. Each group is a Structure, so copying a field into a local gives an independent value,
''' and changes must be written back to the module field to be seen elsewhere.
''' </summary>
Module mdlVariablen
    Public PCD As PcdObjects
    ''' <summary>
    ''' What the licence check returned; Valid is False until a licence is read.
    ''' </summary>
    Public LicenseValid As Engine_PCDLRN.License.LicenseInfos
    ''' <summary>
    ''' New on a Structure only gives default field values, so Sensors and every String field stay
    ''' Nothing until something assigns them.
    ''' </summary>
    Public AppSettings As AppSettings_ = New AppSettings_

    Public StartFormProgBar As System.Windows.Forms.ProgressBar

    ''' <summary>
    ''' Being a Structure, each IntPtr field starts as IntPtr.Zero until set.
    ''' </summary>
    Public hWnds As IntPtr_

    Public Structure AppSettings_
        Public FormIsLoded As Boolean
        Public PCDMISExists As String
        Public StartUpPath As String
        Public RecivedArguments As Args_
        Public IsBETAVersion As Boolean
        Public FolderAlleUserSettings As String
        Public UsedCPU As String
        Public Path As String
        Public LanguageName As String
        Public ProductCode As Integer
        Public SpracheAusPCDMIS As Boolean
        Public gintProductCode As Integer
        Public Sensors As List(Of Sensor_)
        Public TwinTo20Port As String
        Public StringIfNoValuesRecived As String
        Public ConnectedDevicesCounter As Integer
    End Structure

    Public Structure FailedCOMS
        Public sList As String
        Public FiledCOMExists As Boolean
    End Structure

    Public Structure Args_
        Public FeatureID As String
        Public DataReadingType As String
        Public Sensor As String
    End Structure

    Public Structure IntPtr_
        Public WantedWindow As IntPtr
        Public GraphicWindow As IntPtr
        Public EditWindow As IntPtr
        Public PCDMISWindow As IntPtr
    End Structure

    ''' <summary>
    ''' Its members are references, so copies of PcdObjects still share the same underlying objects.
    ''' </summary>
    Public Structure PcdObjects
        Public App As MeasurementProgram.Application
        Public Part As MeasurementProgram.PartProgram
        Public Parts As MeasurementProgram.PartPrograms
        Public Probes As MeasurementProgram.Probes
        Public Probe As MeasurementProgram.probe
        Public Tips As MeasurementProgram.Tips
        Public Tip As MeasurementProgram.Tip
        Public Cmds As MeasurementProgram.Commands
        Public Cmd As MeasurementProgram.Command
        Public DimenCMD As MeasurementProgram.DimensionCmd
        Public Com As MeasurementProgram.Comment
        Public Cad As MeasurementProgram.CadModel
    End Structure

    Public Structure Sensor_
        Public ValueType As String
        Public Port As String
        Public Number As String
        Public Index As String
        Public Connected As Boolean
    End Structure
End Module
