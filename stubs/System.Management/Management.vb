' Stand-in for System.Management (WMI): the serial ports here are the COM names (COM1 to COM256, files or links
' such as the robot line's COM3) in the current folder, since Mono opens a port name relative to it. Each is
' reported as a USB serial port by the two queries the program makes: "SELECT * FROM Win32_PnPEntity" in
' root\CIMV2 (Name "USB Serial Port (COM3)") and "SELECT InstanceName, PortName FROM MSSerial_PortName" in
' root\WMI (InstanceName "USB\...", PortName "COM3"). Any other query ends in a ManagementException.
Imports System.ComponentModel
Imports System.IO
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ManagementException
        Inherits SystemException
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Inherits Component
        Private ReadOnly scope As String, query As String

        Public Sub New(scope As String, queryString As String)
            Me.scope = scope
            Me.query = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim m As Match = Regex.Match(query, "^\s*SELECT\s+(.+?)\s+FROM\s+(\w+)\s*$", RegexOptions.IgnoreCase)
            Dim wmiClass As String = m.Groups(2).Value.ToUpperInvariant()
            Dim all As String()
            If m.Success AndAlso scope.ToUpperInvariant() = "ROOT\CIMV2" AndAlso wmiClass = "WIN32_PNPENTITY" Then
                all = {"Name"}
            ElseIf m.Success AndAlso scope.ToUpperInvariant() = "ROOT\WMI" AndAlso wmiClass = "MSSERIAL_PORTNAME" Then
                all = {"InstanceName", "PortName"}
            Else
                Throw New ManagementException("Invalid query")
            End If
            Dim wanted As String() = If(m.Groups(1).Value.Trim() = "*", all,
                                        m.Groups(1).Value.Split(","c).Select(Function(p) p.Trim()).ToArray())
            Dim items As New List(Of ManagementObject)
            For Each port In PortsHere()
                Dim known As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
                    {"Name", "USB Serial Port (" & port & ")"},
                    {"InstanceName", "USB\SERIAL\" & port & "_0"},
                    {"PortName", port}}
                Dim item As New ManagementObject
                For Each p In wanted
                    If Not all.Contains(p, StringComparer.OrdinalIgnoreCase) Then Throw New ManagementException("Invalid query")
                    item.Properties.Add(New PropertyData(p, known(p)))
                Next
                items.Add(item)
            Next
            Return New ManagementObjectCollection(items)
        End Function

        ' COM1 to COM256 present in the current folder, in number order.
        Private Shared Function PortsHere() As IEnumerable(Of String)
            Return Enumerable.Range(1, 256).Select(Function(n) "COM" & n).
                Where(Function(name) File.Exists(Path.Combine(Directory.GetCurrentDirectory(), name)))
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable
        Private ReadOnly items As List(Of ManagementObject)

        Friend Sub New(items As List(Of ManagementObject))
            Me.items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementBaseObject
        Inherits Component
        Public ReadOnly Property Properties As New PropertyDataCollection

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return Properties(propertyName).Value
            End Get
        End Property
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly list As New List(Of PropertyData)

        Default Public ReadOnly Property Item(propertyName As String) As PropertyData
            Get
                Dim found = list.FirstOrDefault(Function(p) String.Equals(p.Name, propertyName, StringComparison.OrdinalIgnoreCase))
                If found Is Nothing Then Throw New ManagementException("Not found")
                Return found
            End Get
        End Property

        Friend Sub Add(p As PropertyData)
            list.Add(p)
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
End Namespace
