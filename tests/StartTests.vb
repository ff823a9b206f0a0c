Imports Xunit

''' <summary>
''' Checks on the program's UI thread that the started main window holds two nodes, the START node
''' linking to the END node, with the default title and the DELAY command number.
''' </summary>
Public Class StartTests

    ' J1: the program's own start (splash, then the main window) shows a new program.
    <Fact>
    Public Sub StartShowsNewProgramWithStartLinkedToEnd()
        ' Main starts the program on first use and waits until the form's Load has ended, so the
        ' checked diagram is complete.
        Dim form = TestApp.Main
        TestApp.Run(
            Sub()
                Dim first = form.Diagram.FindNode("1")
                Dim last = form.Diagram.FindNode("2")
                Assert.Equal(2, form.Diagram.Nodes.Count)
                Assert.Equal("START", first.LayoutTraits.Item("CS"))
                Assert.Equal("END", last.LayoutTraits.Item("CS"))
                Assert.Same(last, first.OutgoingLinks(0).Destination)
                Assert.Equal("AlleRio-Card V2 : noname.tcard", form.Text)
                Assert.Equal(5, form.LorriRel.GetCardCmdNumber("DELAY"))
            End Sub)
    End Sub

End Class
