' Jobs of the main window that pass through neither the diagram's editing nor the controller: import, convert,
' language, print, help, news, the maker's site and exit.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports Xunit

Public Class ProgramTests

    Private ReadOnly Form As LORRIREL.FormLorriRel_Main = TestApp.Main

    Public Sub New()
        TestApp.NewProgram()
    End Sub

    Private Function Texts() As String
        Return TestApp.Run(Function() String.Join("|", Enumerable.Range(1, Form.Diagram.Nodes.Count).Select(Function(i) CType(Form.Diagram.FindNode(CStr(i)), MindFusion.Diagramming.ShapeNode).Text)))
    End Function

    ' Waits for a file that a stand-in writes to hold text.
    Private Shared Function Recorded(ByVal file As String, ByVal text As String) As Boolean
        Return TestApp.Eventually(Function() IO.File.ReadAllText(file).Contains(text))
    End Function

    ' J12 and J13: a TAMI Studio program (a count low byte first at 25, then from 32 a command and a parameter, high
    ' byte first, for each card) becomes linked cards behind the Wait window; Convert then rewrites every card's text
    ' from its command.
    <Fact>
    Public Sub ImportTsaProgramThenConvertTheCardsText()
        Dim tsa As String = Path.Combine(Path.GetTempPath(), "import-test.tsa")
        Dim bytes(47) As Byte
        bytes(25) = 4
        Dim cards As Integer(,) = {{1, 0}, {2, 1}, {5, 5}, {13, 0}}
        For i As Integer = 0 To 3
            bytes(32 + i * 4 + 1) = CByte(cards(i, 0))
            bytes(32 + i * 4 + 3) = CByte(cards(i, 1))
        Next
        File.WriteAllBytes(tsa, bytes)
        Try
            TestApp.Run(Sub() TestApp.CallMember(Form, "LoadTSAFile", tsa))
            Assert.Equal("START|ON=1|DELAY=5|END", Texts())
            Assert.True(TestApp.Run(Function() Enumerable.Range(1, 3).All(Function(i) Form.Diagram.FindNode(CStr(i)).OutgoingLinks(0).Destination Is Form.Diagram.FindNode(CStr(i + 1)))))
            Assert.True(Form.FormWaitCloseOK)
            Assert.EndsWith("import-test.tsa", Form.Text)

            TestApp.Run(Sub()
                            For Each node As MindFusion.Diagramming.ShapeNode In Form.Diagram.Nodes
                                If node.Text <> "START" Then node.Text = "?"
                            Next
                            TestApp.CallMember(Form, "iConvert_ItemClick", Nothing, Nothing)
                        End Sub)
            Assert.Equal("START|ON=1|DELAY=5|END", Texts())

            ' A file cut short (four cards announced, two there) says so and leaves a new program.
            File.WriteAllBytes(tsa, bytes.Take(40).ToArray())
            Dim title As String = Nothing
            TestApp.WhenShown("MessageBoxForm", Sub(box)
                                                    title = box.Text
                                                    box.Close()
                                                End Sub)
            TestApp.Run(Sub() TestApp.CallMember(Form, "LoadTSAFile", tsa))
            Assert.Equal("Error", title)
            Assert.Equal("START|END", Texts())
            Assert.EndsWith("noname.tcard", Form.Text)
        Finally
            File.Delete(tsa)
            TestApp.NewProgram()
        End Try
    End Sub

    ' J14: the language is the form's BiLang caption from the culture's resources: Korean gives Korean cards and
    ' status texts, and back in English the English ones.
    <Fact>
    Public Sub LanguageFollowsTheCulturesResources()
        Dim resources As New ComponentResourceManager(GetType(LORRIREL.FormLorriRel_Main))
        Try
            TestApp.Run(Sub()
                            resources.ApplyResources(Form.BiLang, "BiLang", New CultureInfo("ko-KR"))
                            Form.DiagramModified = False
                            TestApp.CallMember(Form, "NewLorriRelProgram")
                        End Sub)
            Assert.Equal("K", TestApp.Run(Function() Form.Lang()))
            Assert.Equal("비어있음", Form.SB_Buffer.Caption)
            Assert.Equal(TestApp.Run(Function() LORRIREL.ModuleLorriRel.SelectStr("K", 201) & "|" & LORRIREL.ModuleLorriRel.SelectStr("K", 213)), Texts())
        Finally
            TestApp.Run(Sub() resources.ApplyResources(Form.BiLang, "BiLang", CultureInfo.InvariantCulture))
            TestApp.NewProgram()
        End Try
        Assert.Equal("E", TestApp.Run(Function() Form.Lang()))
        Assert.Equal("START|END", Texts())
    End Sub

    ' J20: Print sends the program to the default printer (a CUPS PDF printer here) and puts the units back.
    <Fact>
    Public Sub PrintMakesAPdfOnTheDefaultPrinter()
        Dim pdfs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        Dim before As Integer = If(Directory.Exists(pdfs), Directory.GetFiles(pdfs, "*.pdf").Length, 0)
        TestApp.Run(Sub() TestApp.CallMember(Form, "iPrint_ItemClick_1", Nothing, Nothing))
        Assert.Equal("<%D> - %P Page", Form.view.PrintOptions.HeaderFormat)
        Assert.Equal(GraphicsUnit.Pixel, Form.Diagram.MeasureUnit)
        Dim deadline As Date = Now.AddSeconds(20)
        Do Until (Directory.Exists(pdfs) AndAlso Directory.GetFiles(pdfs, "*.pdf").Length > before) OrElse Now > deadline
            Threading.Thread.Sleep(200)
        Loop
        Assert.True(Directory.GetFiles(pdfs, "*.pdf").Length > before)
    End Sub

    ' J21 and J23: Help opens the language's help file in the help viewer, and a double click on the application
    ' button the maker's site in the browser; here both are the browser stand-in, which records what it was given.
    <Fact>
    Public Sub HelpAndMakersSiteOpenTheirViewers()
        Dim browser As String = Path.GetFullPath(Path.Combine("..", "stubs", "browser"))
        Dim record As String = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("IEXPLORE_LOG", record)
        Environment.SetEnvironmentVariable("PATH", browser & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Path.Combine(browser, "iexplore.exe"))
        Try
            TestApp.Run(Sub() TestApp.CallMember(Form, "iHelp_ItemClick", Nothing, Nothing))
            Assert.True(Recorded(record, "allerio-card.chm"))
            Assert.True(File.Exists(Path.Combine("help", "allerio-card.chm")))
            TestApp.Run(Sub() TestApp.CallMember(Form, "RibbonControl_ApplicationButtonDoubleClick", Nothing, EventArgs.Empty))
            Assert.True(Recorded(record, "http://www.vendor.example"))
        Finally
            File.Delete(record)
        End Try
    End Sub

    ' J22: News opens the news window (no page can show here).
    <Fact>
    Public Sub NewsOpensTheNewsWindow()
        Dim shown As Boolean = False
        TestApp.WhenShown("FormLorriRel_Web", Sub(f)
                                                  shown = True
                                                  f.Close()
                                              End Sub)
        TestApp.Run(Sub() TestApp.CallMember(Form, "iLanrolia_ItemClick", Nothing, Nothing))
        Assert.True(shown)
    End Sub

    ' J25: Exit with unsaved changes asks first; No keeps the window open; the settings are saved either way.
    <Fact>
    Public Sub ExitWithChangesAsksAndNoKeepsTheWindow()
        Dim ini As String = Path.Combine(Application.StartupPath, "allerio.ini")
        File.Delete(ini)
        Dim question As String = Nothing
        TestApp.WhenShown("MessageBoxForm", Sub(box)
                                                question = box.Text
                                                box.DialogResult = DialogResult.No
                                            End Sub)
        TestApp.Run(Sub()
                        Form.DiagramModified = True
                        TestApp.CallMember(Form, "iExit_ItemClick", Nothing, Nothing)
                    End Sub)
        Assert.Equal("Verify", question)
        Assert.True(TestApp.Run(Function() Form.Visible AndAlso Not Form.IsDisposed))
        Assert.True(File.Exists(ini))
        TestApp.Run(Sub() Form.DiagramModified = False)
    End Sub

End Class
