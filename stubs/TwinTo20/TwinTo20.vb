' Stand-in for the TwinTo20 sensor multiplexer (with its mechanical button), for tests under Mono on Linux.
' Usage: TwinTo20.exe [--port /dev/ttyUSB<n>] <reading 01> [<reading 02> ...]
' Serves a pseudo terminal /dev/ttyUSB<n> (socat) plus the udev-like link
' /dev/serial/by-id/usb-Silicon_Labs_CP210x_USB_to_UART_Bridge-if00-port0.
' Line protocol (CR-terminated): "NN?" -> "NN=<reading>", "?" -> "01=<reading>", else "ERR".
' A line "<n>" on standard input presses the button: input n's reading is sent unasked.
' Prints "READY <port>" when ready; EOF on standard input ends it.

Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Module TwinTo20

    Const ByIdLink As String = "/dev/serial/by-id/usb-Silicon_Labs_CP210x_USB_to_UART_Bridge-if00-port0"

    Private ReadOnly Readings As New List(Of String)
    Private ReadOnly WriteLock As New Object
    Private Socat As Process
    Private Port As String
    Private Stopped As Integer

    <DllImport("libc", SetLastError:=True)>
    Private Function symlink(target As String, linkPath As String) As Integer
    End Function

    Function Main(args As String()) As Integer
        Dim i As Integer = 0
        If args.Length >= 2 AndAlso args(0) = "--port" Then Port = args(1) : i = 2
        For j As Integer = i To args.Length - 1
            Readings.Add(args(j))
        Next
        If Readings.Count = 0 Then
            Console.Error.WriteLine("usage: TwinTo20.exe [--port /dev/ttyUSB<n>] <reading 01> [<reading 02> ...]")
            Return 2
        End If
        If Port Is Nothing Then
            Dim n As Integer = 0
            While File.Exists("/dev/ttyUSB" & n) OrElse Directory.Exists("/dev/ttyUSB" & n)
                n += 1
            End While
            Port = "/dev/ttyUSB" & n
        End If

        ' socat runs under sh, so that the links also go when this program is killed:
        ' socat ends at EOF on its stdin (our pipe) and removes its own link, then sh removes the by-id link
        ' if it still points to this port.
        Dim psi As New ProcessStartInfo("sh",
            "-c ""socat -t 0.2 pty,raw,echo=0,link=$1 STDIO; test x$(readlink $2) = x$1 && rm -f $2"" sh " & Port & " " & ByIdLink)
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        psi.RedirectStandardOutput = True
        Socat = Process.Start(psi)

        Dim waited As Integer = 0
        While Not File.Exists(Port)
            If Socat.HasExited OrElse waited > 5000 Then
                Console.Error.WriteLine("TwinTo20: socat did not create " & Port)
                StopDevice()
                Return 1
            End If
            Thread.Sleep(20) : waited += 20
        End While

        Directory.CreateDirectory(Path.GetDirectoryName(ByIdLink))
        File.Delete(ByIdLink)
        If symlink(Port, ByIdLink) <> 0 Then Console.Error.WriteLine("TwinTo20: cannot create " & ByIdLink)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() StopDevice()

        Dim reader As New Thread(AddressOf ServeLine)
        reader.IsBackground = True
        reader.Start()

        Console.WriteLine("READY " & Port)
        Console.Out.Flush()

        ' Button presses: a line holding an input number.
        Dim line As String = Console.ReadLine()
        While line IsNot Nothing
            Dim k As Integer
            If Integer.TryParse(line.Trim(), k) AndAlso k >= 1 AndAlso k <= Readings.Count Then
                Send(Answer(k))
            ElseIf line.Trim() <> "" Then
                Console.Error.WriteLine("TwinTo20: no input " & line.Trim())
            End If
            line = Console.ReadLine()
        End While
        StopDevice()
        Return 0
    End Function

    Private Function Answer(k As Integer) As String
        If k < 1 OrElse k > Readings.Count Then Return "ERR"
        Return k.ToString("00") & "=" & Readings(k - 1)
    End Function

    ' Reads the queries coming from the port and answers them.
    Private Sub ServeLine()
        Dim input As Stream = Socat.StandardOutput.BaseStream
        Dim query As New StringBuilder()
        Dim b As Integer = input.ReadByte()
        While b >= 0
            If b = 13 Then
                Dim q As String = query.ToString()
                query.Length = 0
                If q = "?" Then
                    Send(Answer(1))
                ElseIf Regex.IsMatch(q, "^[0-9][0-9]\?$") Then
                    Send(Answer(Integer.Parse(q.Substring(0, 2))))
                Else
                    Send("ERR")
                End If
            ElseIf b <> 10 AndAlso b <> 0 Then
                query.Append(ChrW(b))
            End If
            b = input.ReadByte()
        End While
    End Sub

    Private Sub Send(text As String)
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(text & vbCr)
        SyncLock WriteLock
            Try
                Socat.StandardInput.BaseStream.Write(bytes, 0, bytes.Length)
                Socat.StandardInput.BaseStream.Flush()
            Catch ex As IOException
            End Try
        End SyncLock
    End Sub

    ' Ends socat (EOF on its stdin); socat then removes its link and sh the by-id link.
    Private Sub StopDevice()
        If Interlocked.Exchange(Stopped, 1) = 1 Then Return
        Try
            SyncLock WriteLock
                Socat.StandardInput.Close()
            End SyncLock
            If Not Socat.WaitForExit(3000) Then
                Socat.Kill()
                File.Delete(ByIdLink)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Module
