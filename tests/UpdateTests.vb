' J2: the update check at start, through StartScreen, against the update server stand-in
' (stubs/update-server, started here on a free port of 127.0.0.1 and reached as the web proxy).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

Public Class UpdateRun
    Implements IDisposable

    Public ReadOnly Home As String = Application.StartupPath
    Public ReadOnly Served As String = Path.Combine(Path.GetTempPath(), "lorrirel-served-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Server As Process
    Private ReadOnly OldProxy As IWebProxy = WebRequest.DefaultWebProxy
    Public Told As String

    Public Sub New()
        TestApp.Run(Sub() Application.DoEvents()) ' the program started, its own start's check done, before the proxy is set
        ' Served: a list whose version is not newer (no offer), five sections, and their files but Broken's gone.txt.
        Directory.CreateDirectory(Path.Combine(Served, "f"))
        File.WriteAllText(Path.Combine(Served, "lorrirel-update.txt"),
            "[Program]" & vbCrLf & "Name=ALLERIO-CARD" & vbCrLf & "Version=1.0.0.0" & vbCrLf &
            "[Section]" & vbCrLf & "Section1=New" & vbCrLf & "Section2=Same" & vbCrLf & "Section3=Out" & vbCrLf & "Section4=Away" & vbCrLf & "Section5=Broken" & vbCrLf &
            Sect("New", "upd-new", "new.txt") & Sect("Same", "upd-same", "same.txt") &
            Sect("Out", "upd-out", "..\..\upd-escape.txt") & Sect("Away", "..\upd-away", "away.txt") &
            Sect("Broken", "upd-broken", "broken.txt") & "File2=gone.txt" & vbCrLf)
        For Each name In {"new.txt", "same.txt", "away.txt", "broken.txt"}
            File.WriteAllText(Path.Combine(Served, "f", name), "served " & name)
        Next
        File.WriteAllText(Path.Combine(Served, "upd-escape.txt"), "served escape")
        ' The program's side: each section's folder with its update.txt.
        Local("upd-new", "2024-01-01")
        Local("upd-same", "2024-06-01")
        Local("upd-out", "2024-01-01")
        Local("..\upd-away", "2024-01-01")
        Local("upd-broken", "2024-01-01")
        File.WriteAllText(InHome("upd-broken/gone.txt"), "kept gone.txt")

        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim exe As String = Path.GetFullPath(Path.Combine(Home, "..", "stubs", "update-server", "bin", "update-server.exe"))
        Server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & port & " """ & Served & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim deadline As Date = Now.AddSeconds(20)
        Do
            Try
                Using c As New TcpClient("127.0.0.1", port)
                End Using
                Exit Do
            Catch ex As SocketException
                If Now > deadline Then Throw
                Threading.Thread.Sleep(100)
            End Try
        Loop
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", port)
        Check()
    End Sub

    ''' <summary>The update check as the splash makes it; Told holds the title of the message it shows, if any,
    ''' which is answered No.</summary>
    Public Sub Check()
        Told = Nothing
        TestApp.WhenShown("MessageBoxForm", Sub(box)
                                                Told = box.Text
                                                box.DialogResult = DialogResult.No
                                            End Sub)
        TestApp.Run(Sub()
                        Using s As New LORRIREL.StartScreen
                            TestApp.CallMember(s, "ProcessUpdate")
                        End Using
                    End Sub)
    End Sub

    Private Shared Function Sect(name As String, dir As String, file As String) As String
        Return "[" & name & "]" & vbCrLf & "Update=2024-06-01" & vbCrLf & "Directory=" & dir & vbCrLf &
            "Url=http://updates.example/f/" & vbCrLf & "File1=" & file & vbCrLf
    End Function

    Private Sub Local(dir As String, update As String)
        Dim full As String = Path.Combine(Home, dir.Replace("\"c, Path.DirectorySeparatorChar))
        Directory.CreateDirectory(full)
        File.WriteAllText(Path.Combine(full, "update.txt"), update)
    End Sub

    Public Function InHome(rel As String) As String
        Return Path.GetFullPath(Path.Combine(Home, rel))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Server.HasExited Then Server.Kill()
        WebRequest.DefaultWebProxy = OldProxy
        File.Delete(InHome("../upd-escape.txt"))
        For Each d In {"upd-new", "upd-same", "upd-out", "../upd-away", "upd-broken"}
            Directory.Delete(InHome(d), True)
        Next
        Directory.Delete(Served, True)
    End Sub

End Class

Public Class UpdateTests
    Implements IClassFixture(Of UpdateRun)

    Private ReadOnly U As UpdateRun

    Public Sub New(run As UpdateRun)
        U = run
    End Sub

    <Fact>
    Public Sub NewerSectionDownloadsItsFiles()
        Assert.Equal("served new.txt", File.ReadAllText(U.InHome("upd-new/new.txt")))
        Assert.Equal("2024-06-01", File.ReadAllText(U.InHome("upd-new/update.txt")).Trim())
    End Sub

    <Fact>
    Public Sub EqualSectionDownloadsNothing()
        Assert.False(File.Exists(U.InHome("upd-same/same.txt")))
    End Sub

    <Fact>
    Public Sub NamesLeadingOutsideAreRefused()
        Assert.False(File.Exists(U.InHome("../upd-escape.txt")))
        Assert.False(File.Exists(U.InHome("../upd-away/away.txt")))
        Assert.Equal("2024-01-01", File.ReadAllText(U.InHome("../upd-away/update.txt")))
    End Sub

    ' A file that can't be had (gone.txt, not served) ends the update with a message; the copy here is kept and the
    ' section keeps its old mark, so that the next start tries it again.
    <Fact>
    Public Sub FailedDownloadIsToldAndTheSectionTriedAgain()
        Assert.Equal("Update error", U.Told)
        Assert.Equal("kept gone.txt", File.ReadAllText(U.InHome("upd-broken/gone.txt")))
        Assert.Equal("2024-01-01", File.ReadAllText(U.InHome("upd-broken/update.txt")))
    End Sub

    ' A version newer by number (10.0.0.0 against 2.0.0.0, though smaller as text) is offered.
    <Fact>
    Public Sub NewerVersionIsOfferedByNumber()
        File.WriteAllText(Path.Combine(U.Served, "lorrirel-update.txt"), "[Program]" & vbCrLf & "Name=ALLERIO-CARD" & vbCrLf & "Version=10.0.0.0" & vbCrLf)
        U.Check()
        Assert.Equal("Verify downloading", U.Told)
    End Sub

End Class
