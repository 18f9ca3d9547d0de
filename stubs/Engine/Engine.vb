' Stand-in for the maker's library "Engine", which can't be had here (see README.md). It holds
' only the members that BelveTia calls, and does their work with the framework: access checks,
' UTF-8 and INI files, releasing COM objects and the serial line (System.IO.Ports).
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports Microsoft.Win32

Namespace Engine

    Friend Module PathNames
        ''' <summary>
        ''' The callers build paths with backslashes; this gives the path of this system.
        ''' </summary>
        Function Native(FileOrFolder As String) As String
            Return FileOrFolder.Replace("\"c, Path.DirectorySeparatorChar)
        End Function
    End Module

    ''' <summary>
    ''' Tells whether this user may do an operation in a folder, on a file or under a registry key.
    ''' </summary>
    Public Class UserAccessRights

        Public Sub New(PathToCheck As String)
        End Sub

        ''' <summary>
        ''' Operation "FileRead": the file can be read; "FileWrite": the file, or a new file in its
        ''' folder, can be written; "MkDir" and "FileCopy": something can be created in the folder
        ''' (or in the nearest existing folder above it).
        ''' </summary>
        Public Function DirectoryPermissionsExist(FolderAlleUserSettings As String, FileOrFolder As String, Operation As String) As Boolean
            Try
                Dim Target As String = Native(FileOrFolder)
                Select Case Operation
                    Case "FileRead"
                        File.OpenRead(Target).Dispose()
                        Return True
                    Case "FileWrite"
                        If File.Exists(Target) Then
                            Call New FileStream(Target, FileMode.Open, FileAccess.Write).Dispose()
                            Return True
                        End If
                        Return FolderWritable(Path.GetDirectoryName(Target))
                    Case Else
                        Return FolderWritable(Target)
                End Select
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Shared Function FolderWritable(Folder As String) As Boolean
            Dim Existing As String = Folder
            Do Until String.IsNullOrEmpty(Existing) OrElse Directory.Exists(Existing)
                Existing = Path.GetDirectoryName(Existing.TrimEnd(Path.DirectorySeparatorChar))
            Loop
            If String.IsNullOrEmpty(Existing) Then Return False
            Dim Probe As String = Path.Combine(Existing, Path.GetRandomFileName())
            File.WriteAllText(Probe, "")
            File.Delete(Probe)
            Return True
        End Function

        ''' <summary>
        ''' Whether a key can be created under the key named (for example
        ''' "HKEY_CLASSES_ROOT\Some.Key\"), or under the nearest existing key above it.
        ''' </summary>
        Public Function WritePermissionsForRegistryExist(FolderAlleUserSettings As String, KeyName As String) As Boolean
            Try
                Dim Names As New List(Of String)(KeyName.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries))
                Dim Key As RegistryKey = Nothing
                Do While Key Is Nothing AndAlso Names.Count > 1
                    Key = RegistryBase(Names(0)).OpenSubKey(String.Join("\", Names.GetRange(1, Names.Count - 1)), True)
                    If Key Is Nothing Then Names.RemoveAt(Names.Count - 1)
                Loop
                If Key Is Nothing Then Key = RegistryBase(Names(0))
                Dim Probe As String = Path.GetRandomFileName()
                Key.CreateSubKey(Probe).Dispose()
                Key.DeleteSubKey(Probe)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Shared Function RegistryBase(Name As String) As RegistryKey
            Select Case Name.ToUpperInvariant()
                Case "HKEY_CLASSES_ROOT" : Return Registry.ClassesRoot
                Case "HKEY_LOCAL_MACHINE" : Return Registry.LocalMachine
                Case "HKEY_USERS" : Return Registry.Users
                Case Else : Return Registry.CurrentUser
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Reads UTF-8 text files and reads and writes settings of INI files.
    ''' </summary>
    Public Class Files

        Public Function ReadUTF8File(FolderAlleUserSettings As String, FileName As String) As String
            Return File.ReadAllText(Native(FileName), Encoding.UTF8)
        End Function

        ''' <summary>
        ''' True when the file is valid UTF-8 (with or without byte order mark).
        ''' </summary>
        Public Function IsUTF8File(FolderAlleUserSettings As String, FileName As String) As Boolean
            Try
                Call New UTF8Encoding(False, True).GetString(File.ReadAllBytes(Native(FileName)))
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function Read_INI_Setting_UTF8File(FolderAlleUserSettings As String, FileName As String, Section As String, Key As String, DefaultValue As String) As String
            Dim Lines As List(Of String) = IniLines(Native(FileName), Encoding.UTF8)
            Dim At As Integer = KeyLine(Lines, Section, Key)
            If At < 0 Then Return DefaultValue
            Return Lines(At).Substring(Lines(At).IndexOf("="c) + 1).Trim()
        End Function

        ''' <summary>
        ''' Sets Key in Section to Value, adding the section or key where missing, and writes the file
        ''' in the code page given (65001: UTF-8, with a byte order mark when WithBOM is True).
        ''' </summary>
        Public Function Write_INI_Setting_Into_FormatedFile(FolderAlleUserSettings As String, FileName As String, Section As String, Key As String, Value As String, CodePage As Integer, WithBOM As Boolean) As Boolean
            Dim FileEncoding As Encoding = If(CodePage = 65001, New UTF8Encoding(WithBOM), Encoding.GetEncoding(CodePage))
            Dim Lines As List(Of String) = IniLines(Native(FileName), FileEncoding)
            Dim At As Integer = KeyLine(Lines, Section, Key)
            If At >= 0 Then
                Lines(At) = Key & "=" & Value
            Else
                Dim SectionAt As Integer = Lines.FindIndex(Function(Line) Line.Trim().Equals("[" & Section & "]", StringComparison.OrdinalIgnoreCase))
                If SectionAt < 0 Then
                    Lines.Add("[" & Section & "]")
                    SectionAt = Lines.Count - 1
                End If
                Lines.Insert(SectionAt + 1, Key & "=" & Value)
            End If
            File.WriteAllLines(Native(FileName), Lines, FileEncoding)
            Return True
        End Function

        Private Shared Function IniLines(FileName As String, FileEncoding As Encoding) As List(Of String)
            If Not File.Exists(FileName) Then Return New List(Of String)
            Return New List(Of String)(File.ReadAllLines(FileName, FileEncoding))
        End Function

        ''' <summary>
        ''' The line of Key inside Section, or -1.
        ''' </summary>
        Private Shared Function KeyLine(Lines As List(Of String), Section As String, Key As String) As Integer
            Dim InSection As Boolean = False
            For i As Integer = 0 To Lines.Count - 1
                Dim Line As String = Lines(i).Trim()
                If Line.StartsWith("[") Then
                    InSection = Line.Equals("[" & Section & "]", StringComparison.OrdinalIgnoreCase)
                ElseIf InSection AndAlso Line.Contains("=") AndAlso Line.Substring(0, Line.IndexOf("="c)).Trim().Equals(Key, StringComparison.OrdinalIgnoreCase) Then
                    Return i
                End If
            Next
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Releases the COM objects among those it is given; other objects are left alone.
    ''' </summary>
    Public Class ReleaseComObjects
        Public Function ReleaseComObjects(ComObjects As List(Of Object), FolderAlleUserSettings As String) As Boolean
            For Each ComObject As Object In ComObjects
                If ComObject IsNot Nothing AndAlso Marshal.IsComObject(ComObject) Then Marshal.FinalReleaseComObject(ComObject)
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Only constructed by BelveTia.
    ''' </summary>
    Public Class IniFile
    End Class

    ''' <summary>
    ''' Talks to a device on a serial port: a query and its answer, or listening in the background.
    ''' </summary>
    Public Class COMPort

        Public Structure CommunicationData_
            Public FolderAlleUserSettings As String
            Public Port As String
            Public BoundRate As Integer
            Public Parity As Integer
            Public DataBits As Integer
            Public StopBits As Integer
            ''' <summary>-1: no handshake.</summary>
            Public Handshake As Integer
            Public FunctionString As String
            ''' <summary>Milliseconds; -1: no limit.</summary>
            Public ReadTimeout As Integer
            Public WriteTimeout As Integer
            Public StringIfNoValuesRecived As String
        End Structure

        ''' <summary>
        ''' What the device sent while it was monitored, until GetValueFromCOMDevice hands it over.
        ''' </summary>
        Private Shared ValueFromDevice As String

        ''' <summary>
        ''' Sends FunctionString and returns the answer up to CR, or StringIfNoValuesRecived when the
        ''' port cannot be opened or no answer comes within ReadTimeout.
        ''' </summary>
        Public Function RequestForValuesFromDevice(Data As CommunicationData_) As String
            Try
                Using Port As SerialPort = OpenPort(Data)
                    Port.Write(Data.FunctionString)
                    Return Port.ReadTo(vbCr)
                End Using
            Catch ex As Exception
                Return Data.StringIfNoValuesRecived
            End Try
        End Function

        ''' <summary>
        ''' Listens on the port in the background; the first answer up to CR is kept and the port
        ''' closed again.
        ''' </summary>
        Public Sub StartMonitoringValuesFromDevice(Data As CommunicationData_)
            ValueFromDevice = Nothing
            Dim Listener As New Thread(Sub() Listen(Data))
            Listener.IsBackground = True
            Listener.Start()
        End Sub

        Private Shared Sub Listen(Data As CommunicationData_)
            Dim Value As String
            Try
                Using Port As SerialPort = OpenPort(Data)
                    Value = Port.ReadTo(vbCr)
                End Using
            Catch ex As Exception
                Value = Data.StringIfNoValuesRecived
            End Try
            ValueFromDevice = Value
        End Sub

        ''' <summary>
        ''' Hands over what the monitored device sent, once; StringIfNoValuesRecived until then.
        ''' </summary>
        Public Function GetValueFromCOMDevice(FolderAlleUserSettings As String, StringIfNoValuesRecived As String) As String
            Return If(Interlocked.Exchange(ValueFromDevice, Nothing), StringIfNoValuesRecived)
        End Function

        Private Shared Function OpenPort(Data As CommunicationData_) As SerialPort
            Dim Port As New SerialPort(Data.Port, Data.BoundRate, CType(Data.Parity, Parity), Data.DataBits, CType(Data.StopBits, StopBits))
            Try
                If Data.Handshake <> -1 Then Port.Handshake = CType(Data.Handshake, Handshake)
                Port.ReadTimeout = Data.ReadTimeout
                Port.WriteTimeout = Data.WriteTimeout
                Port.Open()
                ' Nothing that came while the port was closed counts, as on a real line.
                Port.DiscardInBuffer()
                Return Port
            Catch
                Port.Dispose()
                Throw
            End Try
        End Function
    End Class

End Namespace
