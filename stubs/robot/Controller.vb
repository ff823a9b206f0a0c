' Stand-in for the robot controller: it sits on the far end of the virtual serial line (a socat pty pair, see
' start-robot.sh) at 4800 baud and checks and answers what the program sends. A download frame is &H03, the count N,
' N pairs of command and parameter bytes, a checksum (low byte of the sum of every byte before it) and &H02; it is
' answered &H06 when good and &H15 otherwise, and its pairs are printed. A lone byte is a servo command: 10 + 30 *
' (servo - 1) + position (0 to 20), or 240 + servo for the release.
Imports System.IO.Ports

Module Controller
    Sub Main(args As String())
        If args.Length <> 1 Then
            Console.Error.WriteLine("usage: mono robot.exe LINE   (LINE: the controller's end of the serial line)")
            Environment.Exit(2)
        End If
        Using sp As New SerialPort(args(0), 4800)
            sp.Open()
            Console.WriteLine("Robot controller on " & args(0) & " at 4800 baud")
            Do
                sp.ReadTimeout = SerialPort.InfiniteTimeout
                Dim b As Integer = sp.ReadByte()
                If b = &H3 Then
                    ReadFrame(sp)
                ElseIf b > 240 Then
                    Console.WriteLine("Servo " & (b - 240) & " released")
                ElseIf b >= 10 AndAlso (b - 10) Mod 30 <= 20 Then
                    Console.WriteLine("Servo " & ((b - 10) \ 30 + 1) & " to position " & ((b - 10) Mod 30))
                Else
                    Console.WriteLine("Unknown byte &H" & Hex(b))
                End If
            Loop
        End Using
    End Sub

    ' Reads the rest of a frame whose &H03 has come; a gap of more than 2 s ends it as incomplete.
    Private Sub ReadFrame(sp As SerialPort)
        sp.ReadTimeout = 2000
        Try
            Dim n As Integer = sp.ReadByte()
            Dim sum As Integer = &H3 + n
            Dim pairs As New Text.StringBuilder
            For i As Integer = 1 To n
                Dim cmd As Integer = sp.ReadByte()
                Dim para As Integer = sp.ReadByte()
                sum += cmd + para
                pairs.Append(If(i > 1, " ", "") & "(&H" & Hex(cmd) & "," & para & ")")
            Next
            Dim checksum As Integer = sp.ReadByte()
            Dim good As Boolean = sp.ReadByte() = &H2 And checksum = (sum And &HFF)
            sp.Write(New Byte() {If(good, CByte(&H6), CByte(&H15))}, 0, 1)
            Console.WriteLine("Frame of " & n & " pairs: " & pairs.ToString())
            Console.WriteLine(If(good, "Checksum &H" & Hex(checksum) & " good, answered &H06",
                                       "Bad frame (checksum &H" & Hex(checksum) & ", expected &H" & Hex(sum And &HFF) & "), answered &H15"))
        Catch ex As TimeoutException
            Console.WriteLine("Frame incomplete, dropped")
        End Try
    End Sub
End Module
