' Stand-in for SerialPort.DataReceived, which Mono never raises: a SerialPort that looks at BytesToRead every 20 ms
' while it is open and raises DataReceived (same signature, on a pool thread as .NET does) when bytes are waiting.
' FrmDownload's port is one of these, since it learns the controller's answer only through that event.
Imports System.IO
Imports System.IO.Ports
Imports System.Reflection

Public Class PolledSerialPort
    Inherits SerialPort

    Public Shadows Event DataReceived As SerialDataReceivedEventHandler
    Private ReadOnly watch As Threading.Timer

    Public Sub New(container As ComponentModel.IContainer)
        MyBase.New(container)
        watch = New Threading.Timer(AddressOf Poll, Nothing, 20, 20)
    End Sub

    Private Sub Poll(state As Object)
        ' A tick that comes while the last one is still raising the event is skipped.
        If Not Threading.Monitor.TryEnter(watch) Then Exit Sub
        Try
            If IsOpen AndAlso BytesToRead > 0 Then
                ' The event's arguments have no public constructor.
                RaiseEvent DataReceived(Me, CType(Activator.CreateInstance(GetType(SerialDataReceivedEventArgs),
                    BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {SerialData.Chars}, Nothing), SerialDataReceivedEventArgs))
            End If
        Catch ex As IOException
            ' The line is gone (its cable pulled out): the program's own Write or Read reports it.
        Catch ex As Exception When Not IsOpen
            ' The port was closed meanwhile.
        Finally
            Threading.Monitor.Exit(watch)
        End Try
    End Sub

    ' Close() comes here too, with the port still open, and the port may be opened again: only a port disposed while
    ' closed (its form's components) stops polling.
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso Not IsOpen Then watch.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
