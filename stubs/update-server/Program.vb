' Stand-in for the update server that StartScreen reads at start: a small HTTP server on 127.0.0.1
' that serves the files of one folder. The program reaches it through the http_proxy setting, so a
' request arrives as "GET http://updates.example/lorrirel-update.txt HTTP/1.1"; the answer is the
' file at that path under the folder (host ignored), or 404 where there is none or the path leads
' outside the folder.
' Usage: mono update-server.exe PORT FOLDER
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Program

    Private Root As String

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: update-server PORT FOLDER")
            Return 2
        End If
        Root = Path.GetFullPath(args(1)).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("update-server: serving " & Root & " on 127.0.0.1:" & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Serve(client))
            t.IsBackground = True
            t.Start()
        Loop
    End Function

    Private Sub Serve(client As TcpClient)
        Try
            Using client
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim requestLine As String = reader.ReadLine()
                If requestLine Is Nothing Then Return
                Dim header As String = reader.ReadLine()
                While Not String.IsNullOrEmpty(header)
                    header = reader.ReadLine()
                End While

                Dim parts() As String = requestLine.Split(" "c)
                Dim body() As Byte = Nothing
                Dim status As String = "404 Not Found"
                If parts.Length >= 2 AndAlso (parts(0) = "GET" OrElse parts(0) = "HEAD") Then
                    Dim file As String = Resolve(parts(1))
                    If file IsNot Nothing AndAlso IO.File.Exists(file) Then
                        body = IO.File.ReadAllBytes(file)
                        status = "200 OK"
                    End If
                End If
                If body Is Nothing Then body = Encoding.ASCII.GetBytes("Not found" & vbCrLf)
                Console.WriteLine(requestLine & " -> " & status.Substring(0, 3))

                Dim head As String = "HTTP/1.1 " & status & vbCrLf &
                    "Content-Type: application/octet-stream" & vbCrLf &
                    "Content-Length: " & body.Length & vbCrLf &
                    "Connection: close" & vbCrLf & vbCrLf
                Dim headBytes() As Byte = Encoding.ASCII.GetBytes(head)
                stream.Write(headBytes, 0, headBytes.Length)
                If parts(0) <> "HEAD" Then stream.Write(body, 0, body.Length)
                stream.Flush()
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("update-server: " & ex.Message)
        End Try
    End Sub

    ' The file a request target names under the folder, or Nothing when it leads outside.
    Private Function Resolve(target As String) As String
        Dim urlPath As String = target
        Dim uri As Uri = Nothing
        If Uri.TryCreate(target, UriKind.Absolute, uri) Then urlPath = uri.AbsolutePath
        Dim q As Integer = urlPath.IndexOfAny({"?"c, "#"c})
        If q >= 0 Then urlPath = urlPath.Substring(0, q)
        Dim rel As String = Uri.UnescapeDataString(urlPath).TrimStart("/"c).Replace("/"c, Path.DirectorySeparatorChar)
        If rel = "" Then Return Nothing
        Dim full As String = Path.GetFullPath(Path.Combine(Root, rel))
        If Not full.StartsWith(Root, StringComparison.Ordinal) Then Return Nothing
        Return full
    End Function

End Module
