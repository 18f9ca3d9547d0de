Imports System.Reflection

''' <summary>
''' A job that ends the process (the program's End) runs in a child process: the built program, or
''' this assembly run as a program with a scenario, a Shared Sub named "Class.Sub" in
''' BELVETIA_TEST_SCENARIO, and the program's own command line. A scenario writes what it sees to
''' standard output, also from ProcessExit, which End raises.
''' </summary>
Friend Module Child

    Sub Main()
        Dim Name As String() = Environment.GetEnvironmentVariable("BELVETIA_TEST_SCENARIO").Split("."c)
        GetType(Child).Assembly.GetType("BelveTia.Tests." & Name(0)).GetMethod(Name(1), BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Nothing, Nothing)
    End Sub

    Friend ReadOnly BinFolder As String = Path.GetDirectoryName(GetType(Child).Assembly.Location)

    ''' <summary>
    ''' Runs a program of the bin folder under Mono until it ends; WhileRunning acts meanwhile.
    ''' Returns the exit code and all it wrote.
    ''' </summary>
    Function RunProgram(Program As String, Arguments As String, Optional Scenario As String = "", Optional Variables As Dictionary(Of String, String) = Nothing, Optional WhileRunning As Action(Of Process) = Nothing) As (ExitCode As Integer, Output As String)
        Dim Info As New ProcessStartInfo("mono", """" & Path.Combine(BinFolder, Program) & """ " & Arguments)
        Info.UseShellExecute = False
        Info.RedirectStandardOutput = True
        Info.RedirectStandardError = True
        Info.EnvironmentVariables("BELVETIA_TEST_SCENARIO") = Scenario
        For Each Variable In If(Variables, New Dictionary(Of String, String))
            Info.EnvironmentVariables(Variable.Key) = Variable.Value
        Next
        Using Running As Process = Process.Start(Info)
            Dim Output = Running.StandardOutput.ReadToEndAsync()
            Dim Errors = Running.StandardError.ReadToEndAsync()
            If WhileRunning IsNot Nothing Then WhileRunning(Running)
            If Not Running.WaitForExit(90000) Then
                Running.Kill()
                Throw New TimeoutException(Program & " " & Arguments & " did not end: " & Output.Result & Errors.Result)
            End If
            Return (Running.ExitCode, Output.Result & Errors.Result)
        End Using
    End Function

    ''' <summary>
    ''' Runs a scenario of this assembly in a child process.
    ''' </summary>
    Function RunScenario(Scenario As String, Optional Arguments As String = "", Optional Variables As Dictionary(Of String, String) = Nothing, Optional WhileRunning As Action(Of Process) = Nothing) As (ExitCode As Integer, Output As String)
        Return RunProgram(Path.GetFileName(GetType(Child).Assembly.Location), Arguments, Scenario, Variables, WhileRunning)
    End Function

    ''' <summary>
    ''' The variables that hand the device's port to a scenario, which reads it with DevicePort.
    ''' </summary>
    Function OnPort(Port As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"BELVETIA_TEST_PORT", Port}}
    End Function

    Function DevicePort() As String
        Return Environment.GetEnvironmentVariable("BELVETIA_TEST_PORT")
    End Function

    ''' <summary>
    ''' In a scenario: writes a line when the process ends, End included.
    ''' </summary>
    Sub AtExit(Report As Func(Of String))
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Console.WriteLine(Report())
    End Sub

End Module

''' <summary>
''' The TwinTo20 device stand-in, started for a test; its mechanical button is a line on its input.
''' </summary>
Friend Class Device
    Implements IDisposable

    Private ReadOnly Program As Process
    Friend ReadOnly Port As String

    Friend Sub New(ParamArray Readings As String())
        Dim Info As New ProcessStartInfo("mono", """" & Path.Combine(BinFolder, "TwinTo20.exe") & """ " & String.Join(" ", Readings))
        Info.UseShellExecute = False
        Info.RedirectStandardInput = True
        Info.RedirectStandardOutput = True
        Program = Process.Start(Info)
        Port = Program.StandardOutput.ReadLine().Substring("READY ".Length)
    End Sub

    Friend Sub Press(Input As Integer)
        Program.StandardInput.WriteLine(Input)
        Program.StandardInput.Flush()
    End Sub

    ''' <summary>
    ''' Presses the button once a second until the running program ends (a press that comes while
    ''' the port is closed is lost, as on a real line).
    ''' </summary>
    Friend Sub PressUntilEnded(Running As Process, Input As Integer)
        For Press As Integer = 1 To 30
            If Running.WaitForExit(1000) Then Exit For
            Me.Press(Input)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Program.StandardInput.Close()
        Program.WaitForExit(10000)
        Program.Dispose()
    End Sub

End Class
