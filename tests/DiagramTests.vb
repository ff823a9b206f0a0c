' J3-J5, J7-J11, J15, J16 and the rules they rest on (numbering along the links, relinking after a delete, the
' history steps), each through the handlers the user's action reaches in the running program (TestApp).
Imports System.IO
Imports System.Reflection
Imports DevExpress.XtraNavBar
Imports MindFusion.Diagramming
Imports Xunit
Imports LORRIREL.ModuleLorriRel

Public Class DiagramTests
    Implements IDisposable

    Private Shared ReadOnly M As LORRIREL.FormLorriRel_Main = TestApp.Main
    Private Shared Boxed As String

    Public Sub New()
        TestApp.NewProgram()
    End Sub

    ' Leaves nothing unsaved, so no later test meets the unsaved-changes prompt.
    Public Sub Dispose() Implements IDisposable.Dispose
        TestApp.NewProgram()
    End Sub

    ' Lays the given cards one after another behind START (as RobotTests does), each by InsertCard.
    Private Shared Sub Lay(ParamArray cards As String())
        TestApp.Run(Sub()
                        For i As Integer = 0 To cards.Length - 1
                            TestApp.CallMember(M, "InsertCard", cards(i), LinkFrom(CStr(i + 1)))
                        Next
                    End Sub)
    End Sub

    Private Shared Function Card(tag As String) As DiagramNode
        Return M.Diagram.FindNode(tag)
    End Function

    Private Shared Function LinkFrom(tag As String) As DiagramLink
        Return Card(tag).OutgoingLinks(0)
    End Function

    ' The cards' commands along the links from card "1", checking on the way that every card is on that chain,
    ' numbered 1, 2, 3... in its order and laid out in that order down the first column (20 + 70 per card).
    Private Shared Function Chain() As String
        Return TestApp.Run(
            Function()
                Dim names As New List(Of String)
                Dim n As DiagramNode = Card("1")
                Do While n IsNot Nothing AndAlso names.Count <= M.Diagram.Nodes.Count
                    names.Add(CStr(n.LayoutTraits.Item("CS")))
                    Assert.Equal(CStr(names.Count), CStr(n.Tag))
                    Assert.Equal(New PointF(20, 20 + 70 * (names.Count - 1)), n.Bounds.Location)
                    n = If(n.OutgoingLinks.Count = 0, Nothing, n.OutgoingLinks(0).Destination)
                Loop
                Assert.Equal(M.Diagram.Nodes.Count, names.Count)
                Return String.Join("|", names)
            End Function)
    End Function

    ' Selects the cards and links named by tag ("3") or by the tag of their origin card ("3>").
    Private Shared Sub SelectOnly(ParamArray items As String())
        TestApp.Run(Sub()
                        M.Diagram.Selection.Clear()
                        For Each i In items
                            If i.EndsWith(">") Then LinkFrom(i.TrimEnd(">"c)).Selected = True Else Card(i).Selected = True
                        Next
                        M.view.Focus()
                    End Sub)
    End Sub

    ' The program's text number n in its language (on the window's thread, whose default form instance it reads).
    Private Shared Function Say(n As Integer) As String
        Return TestApp.Run(Function() SelectStr(IsLang, n))
    End Function

    Private Shared Sub Click(handler As String)
        TestApp.Run(Sub() TestApp.CallMember(M, handler, Nothing, Nothing))
    End Sub

    ' Answers the next message box with the given button; Boxed then holds its title.
    Private Shared Sub Reply(answer As DialogResult)
        Boxed = Nothing
        TestApp.WhenShown("MessageBoxForm", Sub(f)
                                                Boxed = f.Text
                                                f.DialogResult = answer
                                            End Sub)
    End Sub

    ' Answers the next card dialog of that type with OK, after setup has chosen its value.
    Private Shared Sub Ok(typeName As String, setup As Action(Of Form))
        TestApp.WhenShown(typeName, Sub(f)
                                        setup(f)
                                        TestApp.CallMember(f, "btnOK_Click", f, EventArgs.Empty)
                                    End Sub)
    End Sub

    ' Drops a palette item's data at a point of the diagram (diagram units), as the end of a drag does.
    Private Shared Sub Drop(data As String, doc As PointF)
        TestApp.Run(Sub()
                        Dim zero As PointF = M.view.ClientToDoc(Point.Empty), k As Single = M.view.ZoomFactor / 100
                        Dim screen As Point = M.view.PointToScreen(Point.Round(New PointF((doc.X - zero.X) * k, (doc.Y - zero.Y) * k)))
                        TestApp.CallMember(M, "view_DragDrop", M.view, New DragEventArgs(New DataObject(data), 0, screen.X, screen.Y, DragDropEffects.Copy, DragDropEffects.Copy))
                    End Sub)
    End Sub

    ' A point on the link leaving a card: below the card, above the next one.
    Private Shared Function OnLinkFrom(tag As String) As PointF
        Return TestApp.Run(Function()
                               Dim o = Card(tag).Bounds, d = LinkFrom(tag).Destination.Bounds
                               Return New PointF(o.X + o.Width / 2, (o.Bottom + d.Top) / 2)
                           End Function)
    End Function

    ' Presses a palette item as the mouse does (the nav bar raises its LinkPressed, whose handler starts a drag) and
    ' lets the button go over an empty strip of the ribbon, which ends the drag without a drop.
    Private Shared Sub Press(item As NavBarItem)
        Dim raise As MethodInfo = GetType(NavBarItem).GetMethod("PressLink", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim pressed As IAsyncResult = M.BeginInvoke(New Action(Sub() raise.Invoke(item, {New NavBarItemLink(item)})))
        Dim p As Point = TestApp.Run(Function() M.RibbonControl.PointToScreen(New Point(M.RibbonControl.Width \ 2, 5)))
        For i As Integer = 1 To 20
            If pressed.AsyncWaitHandle.WaitOne(500) Then Exit For
            For Each act In {"mousemove " & p.X & " " & p.Y, "mousedown 1", "mouseup 1"}
                Process.Start("xdotool", act).WaitForExit()
            Next
        Next
        M.EndInvoke(pressed)
    End Sub

    ' Answers the program's file dialog (Mono's) with a path, as typed into its name box, and its OK button.
    Private Shared Sub FileDialogAnswer(path As String)
        TestApp.WhenShown("DialogForm", Sub(f)
                                            Dim controls = f.Controls.Cast(Of Control)()
                                            controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                            controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                                        End Sub)
    End Sub

    ' J3: with changes unsaved, New asks first: No keeps the cards, Yes makes the new program (START -> END).
    <Fact>
    Public Sub NewProgramAsksBeforeDroppingChanges()
        Lay("ON=1")
        Assert.True(M.DiagramModified)
        Reply(DialogResult.No)
        Click("iNew_ItemClick")
        Assert.Equal(Say(3), Boxed)
        Assert.Equal("START|ON=1|END", Chain())
        Reply(DialogResult.Yes)
        Click("iNew_ItemClick")
        Assert.NotNull(Boxed)
        Assert.Equal("START|END", Chain())
        Assert.False(M.DiagramModified)
        Assert.Equal(1L, HistoryStep)
    End Sub

    ' J4: a drop on a link opens the card's dialog; OK inserts the card there, numbered, laid out and kept as a
    ' history step; FOR brings its NEXT. A drop beside the links places nothing.
    <Fact>
    Public Sub DropOnLinkPlacesCardAndForGetsItsNext()
        Ok("XtraFuncDelay", Sub(f) CType(f, LORRIREL.XtraFuncDelay).cbSecond.SelectedIndex = 4)
        Drop("Delay", OnLinkFrom("1"))
        Assert.Equal("START|DELAY=5|END", Chain())
        Ok("XtraFuncFor", Sub(f) CType(f, LORRIREL.XtraFuncFor).cbCount.SelectedIndex = 2)
        Drop("For", OnLinkFrom("2"))
        Assert.Equal("START|DELAY=5|FOR=3|Next|END", Chain())
        Assert.Equal({3L, 3L}, {HistoryStep, HistoryCurrent})
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "history", "allerio_card_history.3")))
        Assert.EndsWith("5", M.SB_TotalCards.Caption)
        Drop("Stop", New PointF(600, 400))
        Assert.Equal(5, TestApp.Run(Function() M.Diagram.Nodes.Count))
    End Sub

    ' J4's rule for conditions: a dropped If gets its ENDIF, also below a FOR ... NEXT (whose name holds "OR"), but none
    ' below an IF still open.
    <Fact>
    Public Sub DroppedIfGetsItsEndIfUnlessAnIfIsOpen()
        Ok("XtraFuncFor", Sub(f) CType(f, LORRIREL.XtraFuncFor).cbCount.SelectedIndex = 2)
        Drop("For", OnLinkFrom("1"))
        For Each slot In {"3", "4"}
            Ok("XtraFuncIf", Sub(f) CType(f, LORRIREL.XtraFuncIf).cbValue.SelectedIndex = 1)
            Drop("If", OnLinkFrom(slot))
        Next
        Assert.Equal("START|FOR=3|Next|IF=1|IF=1|EndIf|END", Chain())
    End Sub

    ' J5: pressing a palette item leaves its card waiting in the status bar; a click on a link places it there and
    ' clears the wait, so a second click places nothing. The Random card, whose palette name once missed the table.
    <Fact>
    Public Sub PressThenClickLinkPlacesCard()
        Press(M.cRnd)
        Assert.Equal(Say(100 + 42), M.SB_Buffer.Caption) ' the hint of card 42, RANDOM
        TestApp.Run(Sub() TestApp.CallMember(M, "Diagram_LinkClicked", M.Diagram, New LinkEventArgs(LinkFrom("1"), MouseButtons.Left)))
        Assert.Equal("START|RANDOM|END", Chain())
        Assert.Equal(Say(1), M.SB_Buffer.Caption)
        TestApp.Run(Sub() TestApp.CallMember(M, "Diagram_LinkClicked", M.Diagram, New LinkEventArgs(LinkFrom("1"), MouseButtons.Left)))
        Assert.Equal("START|RANDOM|END", Chain())
    End Sub

    ' J7: a right click asks first (No keeps the card, Yes deletes it and relinks the rest in order); the Delete key
    ' (ribbon Remove sends it to the view) deletes the selection; START and END are refused with a message, on a
    ' right click and in a selection.
    <Fact>
    Public Sub DeleteByRightClickAndDeleteKeyRefusingStartAndEnd()
        Lay("ON=1", "DELAY=5", "OFF=1", "STOP")
        Dim rightClick = Sub(tag As String) TestApp.Run(Sub() TestApp.CallMember(M, "Diagram_NodeClicked", M.Diagram, New NodeEventArgs(Card(tag), MouseButtons.Right)))
        Reply(DialogResult.No)
        rightClick("3")
        Assert.Equal(Say(10), Boxed)
        Assert.Equal("START|ON=1|DELAY=5|OFF=1|STOP|END", Chain())
        Reply(DialogResult.Yes)
        rightClick("3")
        Assert.Equal("START|ON=1|OFF=1|STOP|END", Chain())
        Reply(DialogResult.OK)
        rightClick("1")
        Assert.Equal(Say(8), Boxed)
        Assert.Equal("START|ON=1|OFF=1|STOP|END", Chain())

        SelectOnly("2", "4")
        Click("iRemove_ItemClick")
        Assert.Equal("START|OFF=1|END", Chain())
        Reply(DialogResult.OK)
        SelectOnly("2", "3")
        Click("iRemove_ItemClick")
        Assert.Equal(Say(8), Boxed)
        Assert.Equal("START|OFF=1|END", Chain())
    End Sub

    ' J8: copy (ribbon) and cut (Ctrl+X) fill the buffer with the selected cards; paste (Ctrl+V, ribbon) puts them
    ' onto the one selected link, and onto nothing when a card is selected too.
    <Fact>
    Public Sub CutCopyPasteOntoTheSelectedLink()
        Lay("ON=1", "OFF=1")
        Dim key = Sub(c As Integer) TestApp.Run(Sub() TestApp.CallMember(M, "FormLorriRel_Main_KeyPress", M, New KeyPressEventArgs(ChrW(c))))
        SelectOnly("1", "2")
        Click("iCopy_ItemClick")
        Assert.Equal({"1", "ON=1"}, CardBuffer)
        SelectOnly("3>")
        key(22)
        Assert.Equal("START|ON=1|OFF=1|ON=1|END", Chain())
        SelectOnly("3")
        key(24)
        Assert.Equal({"1", "OFF=1"}, CardBuffer)
        Assert.Equal("START|ON=1|ON=1|END", Chain())
        SelectOnly("2", "1>")
        Click("iPaste_ItemClick")
        Assert.Equal("START|ON=1|ON=1|END", Chain())
        Assert.Empty(M.Diagram.Selection.Items)
        SelectOnly("1>")
        Click("iPaste_ItemClick")
        Assert.Equal("START|OFF=1|ON=1|ON=1|END", Chain())
    End Sub

    ' J9 and the history steps: undo goes back a step at a time and stops at the first, redo forward and stops at
    ' the newest; an unlinked diagram is not kept as a step.
    <Fact>
    Public Sub UndoAndRedoStopAtTheEnds()
        Lay("ON=1", "DELAY=5")
        For Each expected In {"START|ON=1|END", "START|END", "START|END"}
            Click("iUndo_ItemClick")
            Assert.Equal(expected, Chain())
        Next
        Assert.Equal(1L, HistoryCurrent)
        For Each expected In {"START|ON=1|END", "START|ON=1|DELAY=5|END", "START|ON=1|DELAY=5|END"}
            Click("iRedo_ItemClick")
            Assert.Equal(expected, Chain())
        Next
        Assert.Equal({3L, 3L}, {HistoryStep, HistoryCurrent})

        TestApp.Run(Sub()
                        M.Diagram.Links.Remove(LinkFrom("2"))
                        SaveHistory()
                    End Sub)
        Assert.Equal(3L, HistoryStep)
        Assert.False(File.Exists(Path.Combine(Application.StartupPath, "history", "allerio_card_history.4")))

        ' A change made after an undo is the step after the one it was made on, and undo goes back to that one.
        Click("iUndo_ItemClick")
        Click("iUndo_ItemClick")
        Lay("OFF=2")
        Click("iUndo_ItemClick")
        Assert.Equal("START|END", Chain())
        Assert.Equal(2L, HistoryStep)
    End Sub

    ' J10, J11: Save As writes the .tcard named in its dialog, Save then writes it again without asking, and Open
    ' (its dialog answered) brings the cards back as saved, with nothing unsaved and one history step.
    <Fact>
    Public Sub SaveAsSaveAndOpenRoundTrip()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "lorrirel-diagram-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file1 As String = Path.Combine(dir, "prog.tcard")
        Try
            Lay("ON=1")
            FileDialogAnswer(file1)
            Click("iSaveAs_ItemClick")
            Assert.True(File.Exists(file1))
            Assert.EndsWith("prog.tcard", M.Text)
            Assert.False(M.DiagramModified)
            Lay("ON=1", "DELAY=5")
            Click("iSave_ItemClick")
            Assert.False(M.DiagramModified)

            TestApp.NewProgram()
            FileDialogAnswer(file1)
            Click("iOpen_ItemClick")
            Assert.Equal("START|ON=1|DELAY=5|ON=1|END", Chain())
            Assert.EndsWith("prog.tcard", M.Text)
            Assert.False(M.DiagramModified)
            Assert.Equal(1L, HistoryStep)

            ' A save that fails (its folder gone) says so and leaves the program unsaved; a damaged file opened says
            ' so and leaves a new program.
            Lay("OFF=1")
            Directory.Delete(dir, True)
            Reply(DialogResult.OK)
            Click("iSave_ItemClick")
            Assert.Equal(Say(21), Boxed)
            Assert.True(M.DiagramModified)
            Directory.CreateDirectory(dir)
            Click("iSave_ItemClick")
            Assert.False(M.DiagramModified)
            Dim damaged As String = Path.Combine(dir, "damaged.tcard")
            File.WriteAllText(damaged, "<diagram")
            FileDialogAnswer(damaged)
            Reply(DialogResult.OK)
            Click("iOpen_ItemClick")
            Assert.Equal(Say(21), Boxed)
            Assert.Equal("START|END", Chain())
            Assert.EndsWith("noname.tcard", M.Text)
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

    ' J15: zoom in and out by 10%, back to 100% from the ribbon and from the status bar, shown in the status bar.
    <Fact>
    Public Sub ZoomShowsItsFactorInTheStatusBar()
        Dim zoom = Function(handler As String) As String
                       Click(handler)
                       Assert.Equal(M.view.ZoomFactor.ToString() & "%", M.SB_ZoomFactor.Caption)
                       Return M.SB_ZoomFactor.Caption
                   End Function
        Assert.Equal("110%", zoom("iZoomIn_ItemClick"))
        zoom("iZoomOut_ItemClick")
        Assert.Equal("90%", zoom("iZoomOut_ItemClick"))
        Assert.Equal("100%", zoom("iZoom100_ItemClick"))
        zoom("iZoomIn_ItemClick")
        Assert.Equal("100%", zoom("SB_ZoomFactor_ItemClick"))
    End Sub

    ' J16: the status bar's grid item switches the grid and its caption, and a new program keeps the choice.
    <Fact>
    Public Sub GridSwitchesAndStaysForANewProgram()
        Dim was As Boolean = M.Diagram.ShowGrid
        For Each shown In {Not was, was}
            Click("SB_Color_ItemClick")
            TestApp.NewProgram()
            Assert.Equal(shown, M.Diagram.ShowGrid)
            Assert.Equal(Say(If(shown, 12, 13)), M.SB_Color.Caption)
            Assert.Equal(If(shown, Color.FromArgb(220, 220, 220), Color.White), M.Diagram.BackBrush.Color)
        Next
    End Sub

    ' The numbering rule: a moved card (NodeModified) has all cards numbered again along the links, whatever their
    ' tags were, and laid back in place. (Closing the gaps a delete leaves, RenumberCardFromBegin, is J7's.) With a link
    ' leading back (END to ON=1, as a file may hold), the numbering ends once each card has its number.
    <Fact>
    Public Sub MovedCardIsNumberedAlongTheLinks()
        Lay("ON=1", "OFF=1")
        TestApp.Run(Sub()
                        Card("2").Tag = "9" : Card("3").Tag = "2" : Card("4").Tag = "5"
                        Card("1").Move(300, 300)
                        TestApp.CallMember(M, "diag_NodeModified", M.Diagram, New NodeEventArgs(Card("1"), MouseButtons.Left))
                    End Sub)
        Assert.Equal("START|ON=1|OFF=1|END", Chain())

        Dim cards = TestApp.Run(Function() {Card("1"), Card("2"), Card("3"), Card("4")})
        Dim moved As IAsyncResult = M.BeginInvoke(New Action(
            Sub()
                TestApp.CallMember(M, "CreateLink", cards(3), cards(1), True, "ControlFlow")
                TestApp.CallMember(M, "diag_NodeModified", M.Diagram, New NodeEventArgs(cards(0), MouseButtons.Left))
            End Sub))
        Assert.True(moved.AsyncWaitHandle.WaitOne(10000))
        Assert.Equal({"1", "2", "3", "4"}, TestApp.Run(Function() cards.Select(Function(c) CStr(c.Tag)).ToArray()))
    End Sub

End Class
