' J24 through the stand-in for the Windows calls (stubs/win32): the kernel32 INI functions behind LoadINI and SaveINI.
Imports System.IO
Imports Xunit
Imports LORRIREL.ModuleLorriRel

Public Class Win32Tests

    ' J24: SaveINI writes the window, palette, port and time-out to allerio.ini; LoadINI brings them back. Both work on
    ' the form that My.Forms gives on the thread they run on, so that form is the one checked. A window's new bounds
    ' come back from X a moment later, hence the waits; without a window manager Mono reports a size with assumed
    ' borders, so the size is checked in the file, and its coming back across a restart by hand.
    <Fact>
    Public Sub SaveIniThenLoadIniBringsSettingsBack()
        Dim path As String = IO.Path.Combine(TestApp.Run(Function() Application.StartupPath), "allerio.ini")
        Dim kept As String = If(File.Exists(path), File.ReadAllText(path), Nothing)
        Dim form = TestApp.Run(Function() LORRIREL.My.MyProject.Forms.FormLorriRel_Main)
        Dim bounds = TestApp.Run(Function() form.Bounds)
        Dim panel = TestApp.Run(Function() form.panelContainer2.Width)
        Dim port = PCCommPortName, timeOut = PCCommPortTimeOut
        Try
            TestApp.Run(Sub()
                            form.WindowState = FormWindowState.Normal
                            form.SetBounds(40, 30, 900, 640)
                            form.panelContainer2.Width = 150
                            PCCommPortName = "COM5"
                            PCCommPortTimeOut = 7000
                        End Sub)
            Assert.True(TestApp.Eventually(Function() TestApp.Run(Function() form.Bounds.Width = 900)))
            Dim saved = TestApp.Run(Function() form.Bounds)
            TestApp.Run(Sub() SaveINI())
            Dim ini As New LORRIREL.ClassINI
            ini.SetFile(Application.StartupPath & "\allerio.ini")
            Assert.Equal(saved.Width.ToString, ini.GetString("AlleRio-Card_Windows", "Width", ""))
            Assert.Equal("150", ini.GetString("AlleRio-Card_Windows", "PanelSize", ""))
            Assert.Equal("7000", ini.GetString("Setting", "PortTimeOut", ""))

            TestApp.Run(Sub()
                            form.SetBounds(5, 6, 950, 700)
                            form.panelContainer2.Width = 120
                            PCCommPortName = "COM1"
                            PCCommPortTimeOut = 3000
                        End Sub)
            Assert.True(TestApp.Eventually(Function() TestApp.Run(Function() form.Bounds.Width = 950)))
            TestApp.Run(Sub() LoadINI())
            Assert.Equal(saved.Left, TestApp.Run(Function() form.Left))
            Assert.Equal(saved.Top, TestApp.Run(Function() form.Top))
            Assert.Equal(150, TestApp.Run(Function() form.panelContainer2.Width))
            Assert.Equal("COM5", PCCommPortName)
            Assert.Equal("COM5", TestApp.Run(Function() form.SB_PORT.Caption))
            Assert.Equal(7000, PCCommPortTimeOut)
        Finally
            TestApp.Run(Sub()
                            form.Bounds = bounds
                            form.panelContainer2.Width = panel
                            form.SB_PORT.Caption = port
                        End Sub)
            PCCommPortName = port
            PCCommPortTimeOut = timeOut
            If kept Is Nothing Then File.Delete(path) Else File.WriteAllText(path, kept)
        End Try
    End Sub

End Class
