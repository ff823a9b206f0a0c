' Handles editing of command cards in the diagram, routes the file-related ribbon clicks to
' ExecuteAppAction, and renumbers card tags into a gap-free sequence. A double-click reads the
' card's command keyword and number, copies the number into a form-level field shared with that
' command's dialog, and shows the dialog modally. On confirmation it rewrites the card through
' ModifyCard; otherwise it restores the field. RtnButton is the only channel for the dialog's
' result, so it must be preset to cancel before each ShowDialog call.
Imports MindFusion.Diagramming
Imports MindFusion.Diagramming.Layout
Imports DevExpress.XtraBars
Imports DevExpress.XtraNavBar
Partial Public Class FormLorriRel_Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm


    ''' <summary>
    ''' Because of On Error Resume Next, any error raised by the parser, a dialog or ModifyCard is
    ''' silently skipped and execution carries on with the next statement. A failure therefore never
    ''' reaches the user.
    ''' </summary>
    Private Sub diag_NodeDoubleClicked(ByVal sender As Object, ByVal e As NodeEventArgs) Handles Diagram.NodeDoubleClicked
        On Error Resume Next
        Dim WhatString As String = ""
        Dim WhatValue As Integer
        Dim OldValue As Integer = 0
        WhatValue = 0
        ' Sets the status bar from localized string 1 on every double-click, even when the node
        ' turns out not to be an editable card.
        SB_Buffer.Caption = SelectStr(IsLang, 1)

        ' Reads the command text stored in the node's layout traits under the CommandStrings key
        ' and expects the keyword and number back in the two locals. If the call fails or leaves
        ' them untouched, they stay empty and zero.
        AnalyzeCommandString(e.Node.LayoutTraits.Item(CommandStrings), WhatString, WhatValue)

        ' An empty keyword means the node carries no editable command, and this includes the case
        ' where the parse above raised an error. The node is deselected and nothing else changes.
        If WhatString = "" Then
            e.Node.Selected = False
            Exit Sub
        End If

        ' UCase makes the keyword match case-insensitive. A keyword that is not listed matches no
        ' Case, so the double-click has no effect beyond the status text. For example, a DELAY
        ' card whose parsed value is 5 stores 5 in DelaySecond before the dialog opens, so the
        ' dialog can show it. If the user confirms, the card becomes localized string 205 followed
        ' by the trimmed value.
        Select Case UCase(WhatString)

            ' Each branch follows the same four steps: preset RtnButton to cancel, save the shared
            ' field, load it with the card's value, then show the dialog. Because of the preset,
            ' closing the dialog without it setting RtnButtonOK counts as a cancel.
            Case "DELAY"
                RtnButton = RtnButtonCancel
                OldValue = DelaySecond
                DelaySecond = WhatValue
                XtraFuncDelay.ShowDialog()

                ' Only RtnButtonOK counts as confirmation. Any other value is treated as cancel and
                ' restores the saved field, so a cancelled edit leaves the form state as it was.
                If RtnButton = RtnButtonOK Then
                    ' The node's Tag tells ModifyCard which card to rewrite. The new caption is
                    ' the localized prefix joined to the number with no separator added here.
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 205) + Trim(DelaySecond.ToString))
                Else
                    DelaySecond = OldValue
                End If
            ' DELAY100 has its own field and dialog, separate from DELAY, and uses prefix 234.
            Case "DELAY100"
                RtnButton = RtnButtonCancel
                OldValue = DelaySecond100
                DelaySecond100 = WhatValue
                XtraFuncDelay100.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 234) + Trim(DelaySecond100.ToString))
                Else
                    DelaySecond100 = OldValue
                End If

            ' LABEL and GOTO both stage their value in PositionNumber and differ only in dialog
            ' and prefix (209 versus 210).
            Case "LABEL"
                RtnButton = RtnButtonCancel
                OldValue = PositionNumber
                PositionNumber = WhatValue
                XtraFuncLabel.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 209) + Trim(PositionNumber.ToString))
                Else
                    PositionNumber = OldValue
                End If

            Case "GOTO"
                RtnButton = RtnButtonCancel
                OldValue = PositionNumber
                PositionNumber = WhatValue
                XtraFuncGoto.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 210) + Trim(PositionNumber.ToString))
                Else
                    PositionNumber = OldValue
                End If

            ' IF, OVER, UNDER, OR, ELSE and REMOTE all share InnerValue. The restore on cancel
            ' keeps an edit of one card type from leaving a value behind for the next.
            Case "IF"
                RtnButton = RtnButtonCancel
                OldValue = InnerValue
                InnerValue = WhatValue
                XtraFuncIf.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 216) + Trim(InnerValue.ToString))
                Else
                    InnerValue = OldValue
                End If

            Case "OVER"
                RtnButton = RtnButtonCancel
                OldValue = InnerValue
                InnerValue = WhatValue
                XtraFuncIfOver.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 243) + Trim(InnerValue.ToString))
                Else
                    InnerValue = OldValue
                End If

            Case "UNDER"
                RtnButton = RtnButtonCancel
                OldValue = InnerValue
                InnerValue = WhatValue
                XtraFuncIfUnder.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 244) + Trim(InnerValue.ToString))
                Else
                    InnerValue = OldValue
                End If


            Case "OR"
                RtnButton = RtnButtonCancel
                OldValue = InnerValue
                InnerValue = WhatValue
                XtraFuncIfOr.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 245) + Trim(InnerValue.ToString))
                Else
                    InnerValue = OldValue
                End If

            Case "ELSE"
                RtnButton = RtnButtonCancel
                OldValue = InnerValue
                InnerValue = WhatValue
                XtraFuncElse.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 218) + Trim(InnerValue.ToString))
                Else
                    InnerValue = OldValue
                End If

            ' The repeat count for a FOR card goes through ForCount and is written back with
            ' prefix 211.
            Case "FOR"
                RtnButton = RtnButtonCancel
                OldValue = ForCount
                ForCount = WhatValue
                XtraFuncFor.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 211) + Trim(ForCount.ToString))
                Else
                    ForCount = OldValue
                End If

            ' SET stages its value in SetValue and writes prefix 229 on confirmation.
            Case "SET"
                RtnButton = RtnButtonCancel
                OldValue = SetValue
                SetValue = WhatValue
                XtraFuncSet.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 229) + Trim(SetValue.ToString))
                Else
                    SetValue = OldValue
                End If

            ' ON and OFF share SelectOutPort and use prefixes 202 and 203.
            Case "ON"
                RtnButton = RtnButtonCancel
                OldValue = SelectOutPort
                SelectOutPort = WhatValue
                XtraFuncOn.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 202) + Trim(SelectOutPort.ToString))
                Else
                    SelectOutPort = OldValue
                End If

            Case "OFF"
                RtnButton = RtnButtonCancel
                OldValue = SelectOutPort
                SelectOutPort = WhatValue
                XtraFuncOff.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 203) + Trim(SelectOutPort.ToString))
                Else
                    SelectOutPort = OldValue
                End If

            ' IN, SWITCH and IR all use SelectInPort.
            Case "IN"
                RtnButton = RtnButtonCancel
                OldValue = SelectInPort
                SelectInPort = WhatValue
                XtraFuncIn.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 204) + Trim(SelectInPort.ToString))
                Else
                    SelectInPort = OldValue
                End If

            ' SWITCH opens the same XtraFuncIn dialog as IN but writes prefix 235 instead of 204,
            ' so the two card types differ only in their caption text.
            Case "SWITCH"
                RtnButton = RtnButtonCancel
                OldValue = SelectInPort
                SelectInPort = WhatValue
                XtraFuncIn.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 235) + Trim(SelectInPort.ToString))
                Else
                    SelectInPort = OldValue
                End If

            ' IR keeps SelectInPort but has its own dialog and prefix 236.
            Case "IR"
                RtnButton = RtnButtonCancel
                OldValue = SelectInPort
                SelectInPort = WhatValue
                XtraFuncIR.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 236) + Trim(SelectInPort.ToString))
                Else
                    SelectInPort = OldValue
                End If

            ' SIGNAL stores its value in SignalPortNumber and writes prefix 228.
            Case "SIGNAL"
                RtnButton = RtnButtonCancel
                OldValue = SignalPortNumber
                SignalPortNumber = WhatValue
                XtraFuncSignal.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 228) + Trim(SignalPortNumber.ToString))
                Else
                    SignalPortNumber = OldValue
                End If

            ' SOUND stores its value in SoundNumber and writes prefix 241.
            Case "SOUND"
                RtnButton = RtnButtonCancel
                OldValue = SoundNumber
                SoundNumber = WhatValue
                XtraFuncSound.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 241) + Trim(SoundNumber.ToString))
                Else
                    SoundNumber = OldValue
                End If

            ' GO, BACK, LEFT and RIGHT share RobotDelaySecond, each with its own dialog and
            ' prefixes 223 to 226.
            Case "GO"
                RtnButton = RtnButtonCancel
                OldValue = RobotDelaySecond
                RobotDelaySecond = WhatValue
                XtraFuncGo.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 223) + Trim(RobotDelaySecond.ToString))
                Else
                    RobotDelaySecond = OldValue
                End If

            Case "BACK"
                RtnButton = RtnButtonCancel
                OldValue = RobotDelaySecond
                RobotDelaySecond = WhatValue
                XtraFuncBack.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 224) + Trim(RobotDelaySecond.ToString))
                Else
                    RobotDelaySecond = OldValue
                End If

            Case "LEFT"
                RtnButton = RtnButtonCancel
                OldValue = RobotDelaySecond
                RobotDelaySecond = WhatValue
                XtraFuncLeft.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 225) + Trim(RobotDelaySecond.ToString))
                Else
                    RobotDelaySecond = OldValue
                End If

            Case "RIGHT"
                RtnButton = RtnButtonCancel
                OldValue = RobotDelaySecond
                RobotDelaySecond = WhatValue
                XtraFuncRight.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 226) + Trim(RobotDelaySecond.ToString))
                Else
                    RobotDelaySecond = OldValue
                End If

            ' CW, CCW and DCSTOP share DCmotorNumber and write prefixes 214, 215 and 230.
            Case "CW"
                RtnButton = RtnButtonCancel
                OldValue = DCmotorNumber
                DCmotorNumber = WhatValue
                XtraFuncDC_CW.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 214) + Trim(DCmotorNumber.ToString))
                Else
                    DCmotorNumber = OldValue
                End If

            Case "CCW"
                RtnButton = RtnButtonCancel
                OldValue = DCmotorNumber
                DCmotorNumber = WhatValue
                XtraFuncDC_CCW.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 215) + Trim(DCmotorNumber.ToString))
                Else
                    DCmotorNumber = OldValue
                End If

            Case "DCSTOP"
                RtnButton = RtnButtonCancel
                OldValue = DCmotorNumber
                DCmotorNumber = WhatValue
                XtraFuncDC_STOP.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 230) + Trim(DCmotorNumber.ToString))
                Else
                    DCmotorNumber = OldValue
                End If

            ' SPEED, SPEED0 and SPEED1 all edit SpeedValue through separate dialogs, with prefixes
            ' 239, 237 and 238.
            Case "SPEED"
                RtnButton = RtnButtonCancel
                OldValue = SpeedValue
                SpeedValue = WhatValue
                XtraFuncSpeed.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 239) + Trim(SpeedValue.ToString))
                Else
                    SpeedValue = OldValue
                End If

            Case "SPEED0"
                RtnButton = RtnButtonCancel
                OldValue = SpeedValue
                SpeedValue = WhatValue
                XtraFuncSpeed0.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 237) + Trim(SpeedValue.ToString))
                Else
                    SpeedValue = OldValue
                End If

            Case "SPEED1"
                RtnButton = RtnButtonCancel
                OldValue = SpeedValue
                SpeedValue = WhatValue
                XtraFuncSpeed1.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 238) + Trim(SpeedValue.ToString))
                Else
                    SpeedValue = OldValue
                End If

            ' Each servo card has its own field (Servo1Value to Servo3Value) and prefixes 206 to
            ' 208.
            Case "SERVO1"
                RtnButton = RtnButtonCancel
                OldValue = Servo1Value
                Servo1Value = WhatValue
                XtraFuncServo1.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 206) + Trim(Servo1Value.ToString))
                Else
                    Servo1Value = OldValue
                End If

            Case "SERVO2"
                RtnButton = RtnButtonCancel
                OldValue = Servo2Value
                Servo2Value = WhatValue
                XtraFuncServo2.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 207) + Trim(Servo2Value.ToString))
                Else
                    Servo2Value = OldValue
                End If

            Case "SERVO3"
                RtnButton = RtnButtonCancel
                OldValue = Servo3Value
                Servo3Value = WhatValue
                XtraFuncServo3.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 208) + Trim(Servo3Value.ToString))
                Else
                    Servo3Value = OldValue
                End If

            ' STEP1 to STEP3 share a single StepValue field, with prefixes 231 to 233.
            Case "STEP1"
                RtnButton = RtnButtonCancel
                OldValue = StepValue
                StepValue = WhatValue
                XtraFuncStep1.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 231) + Trim(StepValue.ToString))
                Else
                    StepValue = OldValue
                End If

            Case "STEP2"
                RtnButton = RtnButtonCancel
                OldValue = StepValue
                StepValue = WhatValue
                XtraFuncStep2.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 232) + Trim(StepValue.ToString))
                Else
                    StepValue = OldValue
                End If

            Case "STEP3"
                RtnButton = RtnButtonCancel
                OldValue = StepValue
                StepValue = WhatValue
                XtraFuncStep3.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 233) + Trim(StepValue.ToString))
                Else
                    StepValue = OldValue
                End If


            ' ID cards edit IDnumber and are written back with prefix 221.
            Case "ID"
                RtnButton = RtnButtonCancel
                OldValue = IDnumber
                IDnumber = WhatValue
                XtraFuncID.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 221) + Trim(IDnumber.ToString))
                Else
                    IDnumber = OldValue
                End If

            ' REMOTE reuses InnerValue like the IF family but has its own dialog and prefix 220.
            Case "REMOTE"
                RtnButton = RtnButtonCancel
                OldValue = InnerValue
                InnerValue = WhatValue
                XtraFuncRemote.ShowDialog()

                If RtnButton = RtnButtonOK Then
                    ModifyCard(e.Node.Tag, SelectStr(IsLang, 220) + Trim(InnerValue.ToString))
                Else
                    InnerValue = OldValue
                End If

        End Select
    End Sub

    ''' <summary>
    ''' The ribbon handlers in this group do no work themselves; they only pass an AppAction value
    ''' to ExecuteAppAction.
    ''' </summary>
    Private Sub iNew_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iNew.ItemClick
        ExecuteAppAction(AppAction.FileNew)
    End Sub
    Private Sub iSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iSave.ItemClick
        ExecuteAppAction(AppAction.FileSave)
    End Sub
    Private Sub iOpen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iOpen.ItemClick
        ExecuteAppAction(AppAction.FileOpen)
    End Sub
    Private Sub iPort_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iPort.ItemClick
        ExecuteAppAction(AppAction.SetPort)
    End Sub
    Private Sub iPrint_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ExecuteAppAction(AppAction.FilePrint)
    End Sub

    ''' <summary>
    ''' Me.Close raises the form's closing events. Any error those handlers raise here is suppressed
    ''' by On Error Resume Next.
    ''' </summary>
    Private Sub iExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iExit.ItemClick
        On Error Resume Next
        Me.Close()

    End Sub

    ''' <summary>
    ''' Assigns consecutive tags 1, 2, 3 and so on to cards in the order of their current numeric
    ''' tags, closing any gaps. It works in two passes: one finds the highest tag, the other walks
    ''' every number up to it.
    ''' </summary>
    Private Sub RenumberCardFromBegin()
        On Error Resume Next
        Dim CardValue As Integer
        Dim DValue As Integer

        Dim mNode As DiagramNode

        Dim MaxValue As Integer = 0
        CardValue = 1
        DValue = 1

        Dim TempNode As MindFusion.Diagramming.ShapeNode

        ' Val turns each tag into a number. A tag that is not numeric gives 0 and never raises
        ' MaxValue, and an empty diagram leaves MaxValue at 0.
        For Each mNode In Diagram.Nodes
            ' DoEvents lets the window process pending messages during the scan, so events can run
            ' in the middle of this loop.
            System.Windows.Forms.Application.DoEvents()
            If Val(mNode.Tag) > MaxValue Then
                MaxValue = Val(mNode.Tag)
            End If
        Next
        CardValue = 1
        DValue = 1
        ' The loop body runs at least once, so even with MaxValue 0 the number 1 is probed once.
        ' For example, tags 1, 3 and 4 give MaxValue 4. Probing 1 keeps tag 1, probing 2 finds
        ' nothing, probing 3 renames that node to 2, and probing 4 renames it to 3.
        Do
            System.Windows.Forms.Application.DoEvents()
            TempNode = Diagram.FindNode(Trim(DValue.ToString))
            ' A node is renamed only when a card exists for the current DValue, so gaps advance
            ' DValue but not CardValue.
            If Not Object.Equals(TempNode, Nothing) Then
                ' CardValue never exceeds DValue, so a renamed node always gets a number that has
                ' already been probed. It is never found again later in the walk.
                TempNode.Tag = Trim(CardValue.ToString)
                CardValue = CardValue + 1
            End If
            DValue = DValue + 1
        Loop Until DValue > MaxValue

        ' TotalCards is the full node count, which includes nodes with non-numeric tags that the
        ' walk never renumbered. It can therefore exceed the highest tag assigned.
        TotalCards = Diagram.Nodes.Count
    End Sub
End Class
