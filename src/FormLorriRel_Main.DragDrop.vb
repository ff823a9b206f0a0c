' Turns a dragged command name into a card placed on a diagram link. A navigation-bar link press
' starts a drag that carries a command string such as "If". view_DragOver allows a copy only over
' a link whose Tag converts to True, and view_DragDrop maps the string to one Create method. Most
' Create methods reset the shared RtnButton, show a modal dialog, and call InsertCard only if
' RtnButton came back as RtnButtonOK, using a SelectStr text plus a value field the dialog left
' behind; eight insert fixed text with no dialog. Node edits, view resizes and
' AnalyzeCommandString, which splits "Name=Value" text, complete the shared card handling.
Imports MindFusion.Diagramming
Imports MindFusion.Diagramming.Layout
Imports MindFusion.Common
Imports MindFusion.Drawing

Imports System
Imports Microsoft.Win32
Imports DevExpress.XtraEditors

Imports System.Data.OleDb
Imports MindFusion.Diagramming.Export
Imports System.Management
Imports System.Runtime.InteropServices

Partial Public Class FormLorriRel_Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm



    Private Sub bIf_LinkPressed(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bIf.LinkPressed
        ' dragItem is also the drag payload, so this string must match the "If" case in
        ' view_DragDrop, or the drop adds no card.
        dragItem = "If"
        ' catch the dragged button
        ' and store it for the drag and drop operation
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        ' DoDragDrop does not return until the drop ends or is cancelled, so view_DragOver and
        ' view_DragDrop run while this call is still active.
        DoDragDrop(dragItem, DragDropEffects.Copy)
        ' perform the drag and drop operation
    End Sub

    ''' <summary>
    ''' Returns the link under the current drag position, or Nothing when no link lies within the
    ''' tolerance. It is shared by the DragOver and DragDrop handlers, so both apply the same hit
    ''' test.
    ''' </summary>
    Private Function LinkFromDragEvent(ByVal e As DragEventArgs) As DiagramLink

        '' Get the point where the user initiated the drag and drop operation
        '' and convert it to document coordinates
        Dim pt As Point = view.PointToClient(New Point(e.X, e.Y))
        Dim docPt As PointF = view.ClientToDoc(pt)
        '' Find the link under the mouse cursor (mouse pointer).
        '' Allow for a small margin of error.

        Return Diagram.GetLinkAt(docPt, 2)
    End Function

    ''' <summary>
    ''' Runs repeatedly as the mouse moves, so the cursor shows a copy only while it is over a link
    ''' that can accept a card.
    ''' </summary>
    Private Sub view_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles view.DragOver
        Dim link As DiagramLink = LinkFromDragEvent(e)
        Try
            ' A Nothing Tag converts to False, so untagged links refuse the drop. A Tag that
            ' cannot convert throws, and the Catch leaves the effect unchanged.
            If Not link Is Nothing AndAlso CBool(link.Tag) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each Create method receives the target link and decides, often through a dialog, whether a
    ''' card is actually inserted.
    ''' </summary>
    Private Sub view_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles view.DragDrop
        On Error Resume Next
        '' the dragged command item is dropped on a link,
        '' then the card is added to the diagram
        e.Effect = DragDropEffects.None
        ' The same link test as in view_DragOver is repeated here because the drop position is
        ' checked again independently of the last DragOver.
        Dim link As DiagramLink = LinkFromDragEvent(e)
        If Not link Is Nothing AndAlso CBool(link.Tag) Then
            e.Effect = DragDropEffects.Copy
            ' The payload is read as a String, which is the type passed to DoDragDrop in
            ' bIf_LinkPressed.
            Dim dataString As String = e.Data.GetData(GetType(String)).ToString

            ' A payload string that matches no case inserts nothing, but the status caption below
            ' is still reset.
            Select Case dataString
                Case "Start"
                    CreateStart(link)
                Case "End"
                    CreateEnd(link)
                Case "Delay"
                    CreateDelay(link)
                Case "Delay100"
                    CreateDelay100(link)

                Case "Label"
                    CreateLabel(link)
                Case "Goto"
                    CreateGoto(link)
                Case "If"
                    CreateIf(link)
                Case "Else"
                    CreateElse(link)
                Case "EndIf"
                    CreateEndIf(link)
                Case "For"
                    CreateFor(link)
                Case "Next"
                    CreateNext(link)
                Case "Set"
                    CreateSet(link)
                Case "Random"
                    CreateRandom(link)
                Case "Over"
                    CreateOver(link)
                Case "Under"
                    CreateUnder(link)
                Case "Or"
                    CreateOr(link)
                Case "On"
                    CreateOn(link)
                Case "Off"
                    CreateOff(link)
                Case "In"
                    CreateIn(link)
                Case "Switch"
                    CreateSwitch(link)
                Case "IR"
                    CreateIR(link)

                Case "Signal"
                    CreateSignal(link)
                Case "Sound"
                    CreateSound(link)


                Case "Go"
                    CreateGo(link)
                Case "Back"
                    CreateBack(link)
                Case "Stop"
                    CreateStop(link)
                Case "Left"
                    CreateLeft(link)
                Case "Right"
                    CreateRight(link)

                Case "CW"
                    CreateCW(link)
                Case "CCW"
                    CreateCCW(link)
                Case "DCStop"
                    CreateDCStop(link)

                Case "Speed"
                    CreateSpeed(link)
                Case "Speed0"
                    CreateSpeed0(link)
                Case "Speed1"
                    CreateSpeed1(link)

                Case "Servo1"
                    CreateServo1(link)
                Case "Servo2"
                    CreateServo2(link)
                Case "Servo3"
                    CreateServo3(link)

                Case "Step1"
                    CreateStep1(link)
                Case "Step2"
                    CreateStep2(link)
                Case "Step3"
                    CreateStep3(link)

                Case "ID"
                    CreateID(link)
                Case "Receive"
                    CreateReceive(link)

                Case "Remote"
                    CreateRemote(link)
                Case "EndRemote"
                    CreateEndRemote(link)

            End Select
            ' Restores the idle status text (SelectStr index 1) that replaced the command caption
            ' shown while dragging.
            SB_Buffer.Caption = SelectStr(IsLang(), 1)
        End If


    End Sub

    ''' <summary>
    ''' Template shared by the dialog-based Create methods: reset RtnButton, show the modal dialog,
    ''' and insert only on OK.
    ''' </summary>
    Private Sub CreateOn(ByVal link As DiagramLink)

        ' RtnButton is reset before the dialog because the OK check only works if the dialog
        ' changes it. Without the reset, an OK left over from an earlier dialog would insert a
        ' card even after a cancel.
        RtnButton = RtnButtonCancel
        XtraFuncOn.ShowDialog()
        If RtnButton = RtnButtonOK Then
            ' The card text is the SelectStr prefix followed by the port number as text. For
            ' example, if SelectOutPort is 3, the text is the entry 202 prefix followed by "3".
            InsertCard(SelectStr(IsLang(), 202) + Trim(SelectOutPort.ToString), link)
        End If
    End Sub

    Private Sub CreateOff(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncOff.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 203) + Trim(SelectOutPort.ToString), link)
        End If
    End Sub


    ''' <summary>
    ''' Input-style cards (In, Switch, IR) read SelectInPort, while On and Off read SelectOutPort.
    ''' </summary>
    Private Sub CreateIn(ByVal link As DiagramLink)
        RtnButton = RtnButtonCancel
        XtraFuncIn.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 204) + Trim(SelectInPort.ToString), link)
        End If
    End Sub

    Private Sub CreateSwitch(ByVal link As DiagramLink)
        RtnButton = RtnButtonCancel
        XtraFuncSwitch.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 235) + Trim(SelectInPort.ToString), link)
        End If
    End Sub

    Private Sub CreateIR(ByVal link As DiagramLink)
        RtnButton = RtnButtonCancel
        XtraFuncIR.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 236) + Trim(SelectInPort.ToString), link)
        End If
    End Sub


    ''' <summary>
    ''' Delay and Delay100 keep separate value fields (DelaySecond and DelaySecond100), so one
    ''' dialog's value does not appear on the other card.
    ''' </summary>
    Private Sub CreateDelay(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncDelay.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 205) + Trim(DelaySecond.ToString), link)
        End If
    End Sub

    Private Sub CreateDelay100(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncDelay100.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 234) + Trim(DelaySecond100.ToString), link)
        End If
    End Sub

    ''' <summary>
    ''' The For card stores ForCount. The matching Next card is a separate fixed-text card created
    ''' by CreateNext.
    ''' </summary>
    Private Sub CreateFor(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncFor.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 211) + Trim(ForCount.ToString), link)
        End If
    End Sub


    Private Sub CreateSet(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncSet.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 229) + Trim(SetValue.ToString), link)
        End If
    End Sub

    Private Sub CreateID(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncID.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 221) + Trim(IDnumber.ToString), link)
        End If
    End Sub

    ''' <summary>
    ''' Speed, Speed0 and Speed1 all read the same SpeedValue field, so each card shows whatever
    ''' value its own dialog last left there.
    ''' </summary>
    Private Sub CreateSpeed(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncSpeed.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 239) + Trim(SpeedValue.ToString), link)
        End If
    End Sub

    Private Sub CreateSpeed0(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncSpeed0.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 237) + Trim(SpeedValue.ToString), link)
        End If
    End Sub

    Private Sub CreateSpeed1(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncSpeed1.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 238) + Trim(SpeedValue.ToString), link)
        End If
    End Sub
    ''' <summary>
    ''' Step1 to Step3 share StepValue, while the three servo cards below each have their own value
    ''' field.
    ''' </summary>
    Private Sub CreateStep1(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncStep1.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 231) + Trim(StepValue.ToString), link)
        End If
    End Sub

    Private Sub CreateStep2(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncStep2.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 232) + Trim(StepValue.ToString), link)
        End If
    End Sub

    Private Sub CreateStep3(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncStep3.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 233) + Trim(StepValue.ToString), link)
        End If
    End Sub


    Private Sub CreateServo1(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncServo1.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 206) + Trim(Servo1Value.ToString), link)
        End If
    End Sub


    Private Sub CreateServo2(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncServo2.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 207) + Trim(Servo2Value.ToString), link)
        End If
    End Sub

    Private Sub CreateServo3(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncServo3.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 208) + Trim(Servo3Value.ToString), link)
        End If
    End Sub

    ''' <summary>
    ''' Go, Back, Left and Right all use RobotDelaySecond as the number appended to the card text.
    ''' </summary>
    Private Sub CreateGo(ByVal link As DiagramLink)


        RtnButton = RtnButtonCancel
        XtraFuncGo.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 223) + Trim(RobotDelaySecond.ToString), link)
        End If
    End Sub

    Private Sub CreateBack(ByVal link As DiagramLink)


        RtnButton = RtnButtonCancel
        XtraFuncBack.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 224) + Trim(RobotDelaySecond.ToString), link)
        End If
    End Sub


    ''' <summary>
    ''' Start inserts its card directly, with no dialog and no RtnButton check.
    ''' </summary>
    Private Sub CreateStart(ByVal link As DiagramLink)

        InsertCard(SelectStr(IsLang(), 201), link)

    End Sub
    ''' <summary>
    ''' Like CreateStart, the following fixed-text cards (End, EndIf, Random, Next, Stop, Receive,
    ''' EndRemote) carry no parameter.
    ''' </summary>
    Private Sub CreateEnd(ByVal link As DiagramLink)
        InsertCard(SelectStr(IsLang(), 213), link)
    End Sub
    Private Sub CreateEndIf(ByVal link As DiagramLink)
        InsertCard(SelectStr(IsLang(), 217), link)
    End Sub

    Private Sub CreateRandom(ByVal link As DiagramLink)
        InsertCard(SelectStr(IsLang(), 242), link)
    End Sub

    Private Sub CreateNext(ByVal link As DiagramLink)
        InsertCard(SelectStr(IsLang(), 212), link)
    End Sub

    Private Sub CreateStop(ByVal link As DiagramLink)
        InsertCard(SelectStr(IsLang(), 227), link)
    End Sub

    Private Sub CreateReceive(ByVal link As DiagramLink)
        InsertCard(SelectStr(IsLang(), 219), link)
    End Sub

    Private Sub CreateEndRemote(ByVal link As DiagramLink)
        InsertCard(SelectStr(IsLang(), 222), link)
    End Sub

    Private Sub CreateLeft(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncLeft.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 225) + Trim(RobotDelaySecond.ToString), link)

        End If
    End Sub
    Private Sub CreateRight(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncRight.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 226) + Trim(RobotDelaySecond.ToString), link)

        End If
    End Sub

    ''' <summary>
    ''' The Signal card's appended number is SignalPortNumber, as set by its dialog.
    ''' </summary>
    Private Sub CreateSignal(ByVal link As DiagramLink)


        RtnButton = RtnButtonCancel
        XtraFuncSignal.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 228) + Trim(SignalPortNumber.ToString), link)
        End If
    End Sub

    Private Sub CreateSound(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncSound.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 241) + Trim(SoundNumber.ToString), link)
        End If
    End Sub

    ''' <summary>
    ''' CW, CCW and DCStop share DCmotorNumber and differ only in dialog and SelectStr index.
    ''' </summary>
    Private Sub CreateCW(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncDC_CW.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 214) + Trim(DCmotorNumber.ToString), link)
        End If
    End Sub

    Private Sub CreateCCW(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncDC_CCW.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 215) + Trim(DCmotorNumber.ToString), link)
        End If
    End Sub

    Private Sub CreateDCStop(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncDC_STOP.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 230) + Trim(DCmotorNumber.ToString), link)
        End If
    End Sub

    ''' <summary>
    ''' Label and Goto both append PositionNumber, so a Goto refers to a label through this shared
    ''' number.
    ''' </summary>
    Private Sub CreateLabel(ByVal link As DiagramLink)
        RtnButton = RtnButtonCancel
        XtraFuncLabel.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 209) + Trim(PositionNumber.ToString), link)
        End If


    End Sub


    Private Sub CreateGoto(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncGoto.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 210) + Trim(PositionNumber.ToString), link)
        End If

    End Sub

    ''' <summary>
    ''' Remote, If, Over, Under, Or and Else all append InnerValue; only the dialog and prefix index
    ''' differ.
    ''' </summary>
    Private Sub CreateRemote(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncRemote.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 220) + Trim(InnerValue.ToString), link)
        End If

    End Sub

    Private Sub CreateIf(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncIf.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 216) + Trim(InnerValue.ToString), link)
        End If
    End Sub

    Private Sub CreateOver(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncIfOver.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 243) + Trim(InnerValue.ToString), link)
        End If
    End Sub

    Private Sub CreateUnder(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncIfUnder.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 244) + Trim(InnerValue.ToString), link)
        End If
    End Sub

    Private Sub CreateOr(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncIfOr.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 245) + Trim(InnerValue.ToString), link)
        End If
    End Sub


    ''' <summary>
    ''' Else goes through a dialog and appends InnerValue, unlike EndIf, which is fixed text.
    ''' </summary>
    Private Sub CreateElse(ByVal link As DiagramLink)

        RtnButton = RtnButtonCancel
        XtraFuncElse.ShowDialog()
        If RtnButton = RtnButtonOK Then
            InsertCard(SelectStr(IsLang(), 218) + Trim(InnerValue.ToString), link)
        End If

    End Sub

    Private Sub view_Resize(sender As System.Object, e As System.EventArgs) Handles view.Resize
        ' Nothing is relocated while the form is minimized. Every other resize repositions the
        ' cards.
        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
        ReLocateCard()

    End Sub
    ''' <summary>
    ''' Runs after a node is changed in the diagram and rebuilds the derived state in a fixed order.
    ''' </summary>
    Private Sub diag_NodeModified(ByVal sender As Object, ByVal e As NodeEventArgs) Handles Diagram.NodeModified
        ' Marks the diagram as changed before anything else in this handler runs.
        DiagramModified = True
        ' Numbering is rebuilt along the links first, then positions are recomputed, and the view
        ' is refreshed only after both steps.
        ReNumberCardAlongLink()
        ReLocateCard()
        view.Refresh()
        ' The card total is redisplayed after the changes above, and the status caption then
        ' returns to the idle text.
        DisplayTotalCard()
        SB_Buffer.Caption = SelectStr(IsLang(), 1)
    End Sub
    ''' <summary>
    ''' Splits a card text into a command name and an integer parameter, both returned through ByRef
    ''' arguments. When there is no usable "=", the parameter stays -1.
    ''' </summary>
    Private Sub AnalyzeCommandString(ByVal CommandString As String, ByRef Command As String, ByRef CommandPara As Integer)
        On Error Resume Next

        ' The outputs are set before any early exit, so every path returns at least "" and -1.
        Command = "" : CommandPara = -1
        ' InStr is 1-based and returns 0 when there is no "=".
        Dim EqualMarkPosition As Integer = InStr(CommandString, "=")
        ' A text shorter than two characters, such as "X", leaves Command as "" rather than "X".
        If CommandString.Length < 2 Then Exit Sub
        ' The position must be above 1, so text starting with "=" is handled by the Else branch.
        ' For example, "=5" gives Command "=5" and a parameter of -1.
        If EqualMarkPosition > 1 Then
            ' For "Delay=5", "=" is at position 6, so the first 5 characters give Command "Delay".
            ' Trim also turns "Delay =5" into "Delay".
            Command = Trim(Microsoft.VisualBasic.Left(CommandString, EqualMarkPosition - 1))
            ' Val reads the leading number and ignores spaces, so "= 12abc" gives 12 and "=abc"
            ' gives 0. Val's Double result is rounded on assignment to Integer, so "=7.6" gives 8.
            CommandPara = Val(Microsoft.VisualBasic.Mid(CommandString, EqualMarkPosition + 1))
        Else
            ' Text with no "=", such as "End", becomes the whole command with no parameter.
            Command = Trim(CommandString) : CommandPara = -1
        End If

    End Sub

End Class
