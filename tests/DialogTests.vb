' Issue 5's tests of the card dialogs: J6, editing a card through its dialog; and the list rule for every dialog
' with a list (or, lacking one, radio buttons): item i reads as the value that the dialog's Load selects index i for,
' in the unit that its OK stores, and the items cover the command's range in ClassCard.InitCommandCode.
Imports MindFusion.Diagramming
Imports Xunit

Public Class DialogTests

    ' J6: a double click on a DELAY card opens XtraFuncDelay preset to the card's value; Cancel leaves the card as it
    ' was, OK rewrites it with the value chosen.
    <Fact>
    Public Sub DoubleClickEditsTheCardThroughItsDialog()
        TestApp.NewProgram()
        Dim main = TestApp.Main
        Try
            TestApp.Run(Sub() TestApp.CallMember(main, "InsertCard", "DELAY=5", main.Diagram.FindNode("1").OutgoingLinks(0)))
            For Each ok As Boolean In {False, True}
                Dim preset As String = Nothing
                TestApp.WhenShown("XtraFuncDelay",
                    Sub(f)
                        Dim d = CType(f, LORRIREL.XtraFuncDelay)
                        Try
                            preset = d.cbSecond.SelectedItem?.ToString()
                            d.cbSecond.SelectedIndex = 7
                            If ok Then d.btnOK.PerformClick() Else d.btnCancel.PerformClick()
                        Finally
                            If d.Visible Then d.Close()
                        End Try
                    End Sub)
                Dim card = TestApp.Run(Function() CType(main.Diagram.FindNode("2"), ShapeNode))
                TestApp.Run(Sub() TestApp.CallMember(main, "diag_NodeDoubleClicked", main.Diagram, New NodeEventArgs(card)))
                Assert.Equal("5", preset)
                Assert.Equal(If(ok, 1, 0), main.RtnButton)
                Dim expected As String = If(ok, "DELAY=8", "DELAY=5")
                Assert.Equal({expected, expected}, TestApp.Run(Function() {card.Text, CStr(card.LayoutTraits.Item("CS"))}))
                Assert.Equal(3, TestApp.Run(Function() main.Diagram.Nodes.Count))
            Next
            Assert.Equal("START|DELAY=8|END|", TestApp.Run(Function() main.LorriRel.MakeCardToCommandString()).Replace(vbNewLine, "|"))
        Finally
            TestApp.NewProgram()
        End Try
    End Sub

    ' J4's REMOTE dialog: its boxes A, B and C exclude each other; with Up and A checked, a click on B leaves B alone
    ' checked, and OK keeps B's code for Up, 5.
    <Fact>
    Public Sub RemoteBoxClickedClearsTheOtherAndKeepsItsCode()
        Dim main = TestApp.Main
        Dim kept = main.InnerValue
        Dim boxes As Boolean() = Nothing
        TestApp.WhenShown("XtraFuncRemote",
            Sub(f)
                Dim d = CType(f, LORRIREL.XtraFuncRemote)
                Try
                    d.CheckBoxA.Checked = True
                    d.CheckBoxB.Checked = True
                    boxes = {d.CheckBoxA.Checked, d.CheckBoxB.Checked}
                    TestApp.CallMember(d, "btnOK_Click", d, EventArgs.Empty)
                Finally
                    If d.Visible Then d.Close()
                End Try
            End Sub)
        Try
            TestApp.Run(Sub()
                            main.InnerValue = 1
                            LORRIREL.My.MyProject.Forms.XtraFuncRemote.ShowDialog()
                        End Sub)
            Assert.Equal({False, True}, boxes)
            Assert.Equal(5, main.InnerValue)
        Finally
            main.InnerValue = kept
        End Try
    End Sub

    ' A dialog's choices: its list's items, or where it has none its radio buttons in name order; each with its
    ' text and whether it is the one selected.
    Private Shared Function Choices(d As Form) As List(Of (Text As String, Chosen As Boolean))
        Dim all = Descendants(d).ToList()
        Dim list = all.OfType(Of ComboBox)().SingleOrDefault()
        If list IsNot Nothing Then
            Return list.Items.Cast(Of Object)().Select(Function(o, i) (o.ToString(), i = list.SelectedIndex)).ToList()
        End If
        Return all.OfType(Of RadioButton)().OrderBy(Function(r) r.Name).Select(Function(r) (r.Text, r.Checked)).ToList()
    End Function

    Private Shared Function Descendants(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    ' The list rule, for each dialog (its default instance, as the program shows it): the field that its Load reads
    ' and its OK writes, the command whose range ClassCard gives, the value that Load selects index 0 for, and the
    ' factor OK multiplies the item by. For each index: set the field to its value, show the dialog, read the item
    ' selected, press OK; the item reads as the value, OK stores it, it lies in the range; the items reach ParaMax.
    ' Finding: the first commit's designers of GO, BACK, LEFT and RIGHT add ten items (0.0 to 0.9 s, values 0 to 9, as
    ' their Load comments say) while ClassCard takes 0 to 15; for these the items reach 9 (upTo).
    <Theory>
    <InlineData("XtraFuncDelay", "DelaySecond", "DELAY", 1, 1)>
    <InlineData("XtraFuncDelay100", "DelaySecond100", "DELAY100", 1, 10)>
    <InlineData("XtraFuncGo", "RobotDelaySecond", "GO", 0, 10, 9)>
    <InlineData("XtraFuncBack", "RobotDelaySecond", "BACK", 0, 10, 9)>
    <InlineData("XtraFuncLeft", "RobotDelaySecond", "LEFT", 0, 10, 9)>
    <InlineData("XtraFuncRight", "RobotDelaySecond", "RIGHT", 0, 10, 9)>
    <InlineData("XtraFuncDC_CW", "DCmotorNumber", "CW", 0, 1)>
    <InlineData("XtraFuncDC_CCW", "DCmotorNumber", "CCW", 0, 1)>
    <InlineData("XtraFuncDC_STOP", "DCmotorNumber", "DCSTOP", 0, 1)>
    <InlineData("XtraFuncFor", "ForCount", "FOR", 1, 1)>
    <InlineData("XtraFuncLabel", "PositionNumber", "LABEL", 0, 1)>
    <InlineData("XtraFuncGoto", "PositionNumber", "GOTO", 0, 1)>
    <InlineData("XtraFuncID", "IDnumber", "ID", 1, 1)>
    <InlineData("XtraFuncIf", "InnerValue", "IF", 0, 1)>
    <InlineData("XtraFuncElse", "InnerValue", "ELSE", 0, 1)>
    <InlineData("XtraFuncIfOver", "InnerValue", "OVER", 0, 1)>
    <InlineData("XtraFuncIfUnder", "InnerValue", "UNDER", 0, 1)>
    <InlineData("XtraFuncIfOr", "InnerValue", "OR", 0, 1)>
    <InlineData("XtraFuncRemote", "InnerValue", "REMOTE", 0, 1)>
    <InlineData("XtraFuncSet", "SetValue", "SET", 0, 1)>
    <InlineData("XtraFuncSignal", "SignalPortNumber", "SIGNAL", 0, 1)>
    <InlineData("XtraFuncSound", "SoundNumber", "SOUND", 0, 1)>
    <InlineData("XtraFuncSpeed", "SpeedValue", "SPEED", 1, 1)>
    <InlineData("XtraFuncSpeed0", "SpeedValue", "SPEED0", 1, 1)>
    <InlineData("XtraFuncSpeed1", "SpeedValue", "SPEED1", 1, 1)>
    <InlineData("XtraFuncStep1", "StepValue", "STEP1", 1, 1)>
    <InlineData("XtraFuncStep2", "StepValue", "STEP2", 1, 1)>
    <InlineData("XtraFuncStep3", "StepValue", "STEP3", 1, 1)>
    <InlineData("XtraFuncOn", "SelectOutPort", "ON", 0, 1)>
    <InlineData("XtraFuncOff", "SelectOutPort", "OFF", 0, 1)>
    <InlineData("XtraFuncIn", "SelectInPort", "IN", 0, 1)>
    <InlineData("XtraFuncSwitch", "SelectInPort", "SWITCH", 0, 1)>
    <InlineData("XtraFuncIR", "SelectInPort", "IR", 0, 1)>
    Public Sub ListItemsAgreeWithLoadOkAndTheRange(dialog As String, field As String, command As String, first As Integer, times As Integer, Optional upTo As Integer = -1)
        TestApp.NewProgram()
        Dim main = TestApp.Main
        Dim cmd = main.LorriRel.CardCmd(main.LorriRel.GetCardCmdNumber(command))
        Dim store = main.GetType().GetField(field)
        Dim kept = store.GetValue(main)
        Dim count As Integer = 1
        Dim index As Integer = 0
        Try
            Do While index < count
                Dim value As Integer = first + index
                Dim selected As Integer = -1
                Dim item As String = Nothing
                TestApp.WhenShown(dialog,
                    Sub(d)
                        Try
                            Dim items = Choices(d)
                            count = items.Count
                            selected = items.FindIndex(Function(c) c.Chosen)
                            If selected >= 0 Then item = items(selected).Text
                            TestApp.CallMember(d, "btnOK_Click", d, EventArgs.Empty)
                        Finally
                            If d.Visible Then d.Close()
                        End Try
                    End Sub)
                TestApp.Run(Sub()
                                main.RtnButton = 0
                                store.SetValue(main, value)
                                CType(CallByName(LORRIREL.My.MyProject.Forms, dialog, CallType.Get), Form).ShowDialog()
                            End Sub)
                Assert.True(index = selected, $"{dialog}: Load selects index {selected} for value {value}, not {index}")
                Assert.True(item IsNot Nothing AndAlso Math.Abs(Val(item.Split(" "c).Last()) * times - value) < 0.000001,
                            $"{dialog}: item {index} ""{item}"" does not read as {value / times}")
                Assert.Equal(1, main.RtnButton)
                Assert.Equal(value, CInt(store.GetValue(main)))
                Assert.InRange(value, cmd.ParaMin, cmd.ParaMax)
                index += 1
            Loop
            If upTo < 0 Then upTo = cmd.ParaMax
            Assert.True(first + count - 1 = upTo, $"{dialog}: {count} items reach {first + count - 1}, {command} takes up to {cmd.ParaMax}")
        Finally
            store.SetValue(main, kept)
            TestApp.NewProgram()
        End Try
    End Sub

End Class
