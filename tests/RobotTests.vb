' J17 port settings and J18 compile and download, against the controller stand-in (stubs/robot) on its virtual serial
' line, whose program end is COM3 in the tests' folder (bin/). The test process needs stubs/robot/bin/ptyshim.so
' preloaded (LD_PRELOAD), as the program does, to open the line.
Imports System.IO
Imports Xunit
Imports LORRIREL.ModuleLorriRel

''' <summary>The line and the controller, started once for the tests below; the controller's lines are kept.</summary>
Public Class RobotLine
    Implements IDisposable
    Private ReadOnly Script As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "robot", "start-robot.sh"))
    Private ReadOnly Lines As New List(Of String)
    Public Controller As Process

    Public Sub New()
        StartController()
    End Sub

    Public Sub StartController()
        Controller = Process.Start(New ProcessStartInfo("sh", """" & Script & """ .") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler Controller.OutputDataReceived, Sub(s, e)
                                                      SyncLock Lines
                                                          If e.Data IsNot Nothing Then Lines.Add(e.Data)
                                                      End SyncLock
                                                  End Sub
        Controller.BeginOutputReadLine()
        Assert.True(Printed("Robot controller on"))
    End Sub

    ''' <summary>Whether the controller prints a line holding text within 10 s.</summary>
    Public Function Printed(text As String) As Boolean
        Return TestApp.Eventually(Function()
                                      SyncLock Lines
                                          Return Lines.Any(Function(l) l.Contains(text))
                                      End SyncLock
                                  End Function)
    End Function

    ''' <summary>Removes the line, as a cable pulled out.</summary>
    Public Sub StopLine()
        Process.Start("sh", """" & Script & """ . stop").WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Controller.HasExited Then Controller.Kill()
        StopLine()
    End Sub
End Class

Public Class RobotTests
    Implements IClassFixture(Of RobotLine)
    Private ReadOnly Line As RobotLine

    Public Sub New(line As RobotLine)
        Me.Line = line
        TestApp.Run(Sub() Application.DoEvents()) ' the program started, its settings read, before a test sets its own
    End Sub

    ' Download from the ribbon: the window's size and answer after pressing Download, or Nothing if no window opened;
    ' meanwhile, if given, is handed the window as Download is pressed.
    Private Shared Function Download(Optional message As Action(Of Form) = Nothing, Optional meanwhile As Action(Of LORRIREL.FrmDownload) = Nothing) As String()
        Dim shown As String() = Nothing
        TestApp.WhenShown("FrmDownload",
            Sub(f)
                Dim d = CType(f, LORRIREL.FrmDownload)
                If message IsNot Nothing Then TestApp.WhenShown("MessageBoxForm", message)
                If meanwhile IsNot Nothing Then meanwhile(d)
                TestApp.CallMember(d, "btnDownload_Click", d, EventArgs.Empty)
                shown = {d.lblProgramSize.Text, d.lblDownloadStatus.Text}
                d.Close()
            End Sub)
        TestApp.Run(Sub() TestApp.CallMember(TestApp.Main, "iDown_ItemClick", Nothing, Nothing))
        Return shown
    End Function

    ' A new program with the given cards between START and END.
    Private Shared Sub Lay(ParamArray cards As String())
        TestApp.NewProgram()
        TestApp.Run(
            Sub()
                For i As Integer = 0 To cards.Length - 1
                    TestApp.CallMember(TestApp.Main, "InsertCard", cards(i), TestApp.Main.Diagram.FindNode(CStr(i + 1)).OutgoingLinks(0))
                Next
            End Sub)
    End Sub

    ' J18: the frame the controller receives (pairs and checksum &HD5 = low byte of 3+4+&H30+0+&H32+1+&H35+5+&H31+0)
    ' and its answer shown, again on a second download in the same run; the time-out with the controller stopped; the
    ' port error when the line is pulled out during the frame, after which the port is closed, so that with the line
    ' back the next download succeeds; the port error with no port; and a card out of its range opens no download window.
    <Fact>
    Public Sub DownloadSendsTheFrameAndShowsTheAnswer()
        PCCommPortName = "COM3"
        Lay("ON=1", "DELAY=5")
        Assert.Equal("START|ON=1|DELAY=5|END|", TestApp.Run(Function() TestApp.Main.LorriRel.MakeCardToCommandString()).Replace(vbNewLine, "|"))
        Assert.Equal({"4 Cards", "Success"}, Download())
        Assert.True(Line.Printed("Frame of 4 pairs: (&H30,0) (&H32,1) (&H35,5) (&H31,0)"))
        Assert.True(Line.Printed("Checksum &HD5 good, answered &H06"))
        Assert.Equal({"4 Cards", "Success"}, Download())

        Line.Controller.Kill()
        Line.Controller.WaitForExit()
        PCCommPortTimeOut = 1000
        Dim started As Date = Now
        Assert.Equal("Error !", Download()(1))
        Assert.True((Now - started).TotalSeconds >= 1)

        Dim title As String = Nothing
        Dim answer = Sub(box As Form)
                         title = box.Text
                         box.Close()
                     End Sub
        Download(answer, Sub(d) Threading.Tasks.Task.Run(Sub()
                                                            Threading.SpinWait.SpinUntil(Function() d.sp.IsOpen, 10000)
                                                            Line.StopLine()
                                                        End Sub))
        Assert.Equal("Error", title)
        Line.StartController()
        title = Nothing
        Assert.Equal({"4 Cards", "Success"}, Download(answer))
        Assert.Null(title)

        ' The answer handed to the download above, which met no message, takes the port error with no port.
        PCCommPortName = "COM:None"
        Download()
        Assert.Equal("Error", title)
        PCCommPortName = "COM3"

        Lay("DELAY=99")
        Assert.Null(Download())
    End Sub

    ' J19: the Servo 1 dialog of a dropped SERVO1 card moves the servo as its slider moves, and releases it on close.
    <Fact>
    Public Sub ServoDialogMovesTheServoLiveAndReleasesIt()
        PCCommPortName = "COM3"
        Lay()
        TestApp.WhenShown("XtraFuncServo1",
            Sub(f)
                Dim d = CType(f, LORRIREL.XtraFuncServo1)
                d.servo.Value = 8
                TestApp.CallMember(d, "btnOK_Click", d, EventArgs.Empty)
            End Sub)
        TestApp.Run(Sub() TestApp.CallMember(TestApp.Main, "CreateServo1", TestApp.Main.Diagram.FindNode("1").OutgoingLinks(0)))
        Assert.True(Line.Printed("Servo 1 to position 8"))
        Assert.True(Line.Printed("Servo 1 released"))
        Assert.Equal("START|SERVO1=8|END|", TestApp.Run(Function() TestApp.Main.LorriRel.MakeCardToCommandString()).Replace(vbNewLine, "|"))
        TestApp.NewProgram()
    End Sub

    ' J18: Compile's error codes -1 to -4, -5 past 250 codes (with the good text), and the ID card's 1..8 sent as 0..7.
    <Theory>
    <InlineData("START|FOO|END", -1)>
    <InlineData("START|ON|END", -2)>
    <InlineData("START|END=1|END", -2)>
    <InlineData("START|ON=X|END", -3)>
    <InlineData("START|ON=1.5|END", -3)>
    <InlineData("START|DELAY=16|END", -4)>
    <InlineData("START|ID=1|ID=8|END", 0)>
    Public Sub CompileErrorCodesAndIdOffset(text As String, code As Integer)
        Dim card = TestApp.Main.LorriRel
        TestApp.Run(Sub() card.Compile(text.Replace("|", vbNewLine)))
        Assert.Equal(code, card.Errorcode)
        If code = 0 Then
            Assert.Equal({&H4C, 0, &H4C, 7}, {CInt(card.CommandObjCode(2).CmdCodeNum), card.CommandObjCode(2).ParaCodeNum,
                                              card.CommandObjCode(3).CmdCodeNum, card.CommandObjCode(3).ParaCodeNum})
            TestApp.Run(Sub() card.Compile(String.Join(vbNewLine, Enumerable.Repeat("ON=1", 251))))
            Assert.Equal({0, 251}, {card.Errorcode, card.TotalObjNum})
            TestApp.Run(Sub() card.Compile(String.Join(vbNewLine, Enumerable.Repeat("ON=1", 252))))
            Assert.Equal(-5, card.Errorcode)
        End If
    End Sub

    ' J17: the Port dialog lists the COM names here (each a USB serial port to WMI's stand-in), and OK keeps the
    ' chosen port, shown in the status bar, and the new time-out.
    <Fact>
    Public Sub PortDialogListsThePortsAndKeepsTheTimeOut()
        File.WriteAllText("COM12", "")
        Try
            Dim listed As String() = Nothing
            PCCommPortName = "COM12"
            TestApp.WhenShown("FormLorriRel_SetPort",
                Sub(f)
                    Dim d = CType(f, LORRIREL.FormLorriRel_SetPort)
                    listed = d.cmbStartCommPort.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
                    d.cmbStartCommPort.SelectedItem = "COM3"
                    d.TrackBarTimeOut.Value = 5
                    TestApp.CallMember(d, "btnOK_Click", d, EventArgs.Empty)
                End Sub)
            TestApp.Run(Sub() TestApp.CallMember(TestApp.Main, "iPort_ItemClick", Nothing, Nothing))
            Assert.Equal({"COM12", "COM3"}, listed)
            Assert.Equal({"COM3", "5000"}, {PCCommPortName, CStr(PCCommPortTimeOut)})
            Assert.Equal("COM3", TestApp.Main.SB_PORT.Caption)
            Assert.Equal("COM3", ChoiceBestCommPort())
        Finally
            File.Delete("COM12")
        End Try
    End Sub

End Class
