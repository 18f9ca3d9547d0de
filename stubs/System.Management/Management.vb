' Stand-in for the Windows WMI service (System.Management) under Mono on Linux.
' Only "Select * from Win32_SerialPort" is answered: one object per link in /dev/serial/by-id,
' with the properties Description (from the udev name) and DeviceID (the device the link points to).
' Any other query gives an empty collection.

Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions

Namespace System.Management

    ''' <summary>
    ''' Answers the serial-port query by reading the entries of /dev/serial/by-id in ordinal order.
    ''' Each entry is resolved through libc readlink, relative to that folder, and entries that are
    ''' no link, or whose target File.Exists does not find, are skipped. Every remaining port gets
    ''' one ManagementObject holding a Description and a DeviceID, and the objects are returned in a
    ''' collection.
    ''' </summary>
    Public Class ManagementObjectSearcher
        Implements IDisposable

        Private ReadOnly _query As String

        Public Sub New(queryString As String)
            _query = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim list As New List(Of ManagementObject)
            ' Whitespace is collapsed and case ignored, so only the whole query text is matched.
            ' WQL as WMI runs it also takes WHERE clauses and property lists, but any such query
            ' gets an empty collection here.
            Dim q As String = Regex.Replace(If(_query, ""), "\s+", " ").Trim()
            If String.Equals(q, "Select * from Win32_SerialPort", StringComparison.OrdinalIgnoreCase) Then
                Const byId As String = "/dev/serial/by-id"
                If Directory.Exists(byId) Then
                    Dim names As New List(Of String)(Directory.GetFileSystemEntries(byId))
                    names.Sort(StringComparer.Ordinal)
                    For Each linkPath As String In names
                        Dim target As String = ReadLink(linkPath)
                        If target Is Nothing Then Continue For
                        Dim device As String = Path.GetFullPath(Path.Combine(byId, target))
                        If Not File.Exists(device) Then Continue For ' link to a device that is gone
                        Dim obj As New ManagementObject()
                        obj.Properties.Add("Description", DescriptionOf(Path.GetFileName(linkPath)))
                        obj.Properties.Add("DeviceID", device)
                        list.Add(obj)
                    Next
                End If
            End If
            Return New ManagementObjectCollection(list)
        End Function

        ' usb-Silicon_Labs_CP210x_USB_to_UART_Bridge-if00-port0 -> Silicon Labs CP210x USB to UART Bridge
        Private Shared Function DescriptionOf(name As String) As String
            Dim s As String = name
            If s.StartsWith("usb-", StringComparison.Ordinal) Then s = s.Substring(4)
            s = Regex.Replace(s, "-if[0-9A-Fa-f]+(-port[0-9]+)?$", "")
            Return s.Replace("_"c, " "c)
        End Function

        <DllImport("libc", SetLastError:=True)>
        Private Shared Function readlink(path As String, buf As Byte(), bufsiz As IntPtr) As IntPtr
        End Function

        ' Target of a symbolic link as written in the link, Nothing if it is no link.
        Private Shared Function ReadLink(linkPath As String) As String
            Dim buf(4095) As Byte
            Dim n As Integer = readlink(linkPath, buf, New IntPtr(buf.Length)).ToInt32()
            If n <= 0 Then Return Nothing
            Return Encoding.UTF8.GetString(buf, 0, n)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly _items As List(Of ManagementObject)

        Friend Sub New(items As List(Of ManagementObject))
            _items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObject
        Implements IDisposable

        Public ReadOnly Property Properties As New PropertyDataCollection()

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class PropertyData
        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As Object

        Friend Sub New(name As String, value As Object)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class PropertyDataCollection
        Implements IEnumerable

        Private ReadOnly _items As New List(Of PropertyData)

        Friend Sub Add(name As String, value As Object)
            _items.Add(New PropertyData(name, value))
        End Sub

        Public Function GetEnumerator() As PropertyDataEnumerator
            Return New PropertyDataEnumerator(_items)
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Class PropertyDataEnumerator
            Implements IEnumerator

            Private ReadOnly _items As List(Of PropertyData)
            Private _index As Integer = -1

            Friend Sub New(items As List(Of PropertyData))
                _items = items
            End Sub

            Public ReadOnly Property Current As PropertyData
                Get
                    Return _items(_index)
                End Get
            End Property

            Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
                Get
                    Return Current
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
                If _index < _items.Count Then _index += 1
                Return _index < _items.Count
            End Function

            Public Sub Reset() Implements IEnumerator.Reset
                _index = -1
            End Sub
        End Class
    End Class

End Namespace
