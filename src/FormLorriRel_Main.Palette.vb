' Handles editing of the cards in the main form's program diagram, where each card is a node whose
' layout traits carry its type and command string. Ctrl+C, Ctrl+V and Ctrl+X reach the form as
' KeyPress characters and are routed to CopyCard, PasteCard and CutCard. CopyCard fills
' ModuleLorriRel.CardBuffer, which is shared with the rest of the program. Releasing Delete runs a
' fixed chain of steps: renumber the cards, rebuild the links, re-place each card on the grid
' through LocatePosition, and save history. Each palette handler stores a card name in dragItem,
' shows its status text, and starts a copy drag.
Imports DevExpress.XtraNavBar
Imports System.Runtime.InteropServices
Imports System.Runtime.ConstrainedExecution
Imports System.Security.Permissions
Imports MindFusion.Drawing
Imports System.IO

Partial Public Class FormLorriRel_Main
    Inherits Global.DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Copies the command strings of the selected cards into CardBuffer in two passes, one to count
    ''' and one to fill. Slot 0 holds the count as a string and slots 1 to n hold the strings in
    ''' node-id order. For example, if nodes 2, 3 and 5 are selected and node 5 is an END card, the
    ''' buffer becomes "2", then node 2's string, then node 3's string.
    ''' </summary>
    Private Sub CopyCard()

        On Error Resume Next

        Dim tnode As MindFusion.Diagramming.ShapeNode
        Dim Count As Integer, n As Integer = 0
        Dim ItemType As String

        n = 0
        ' TotalCards is a shared field and is overwritten here with the current node count. Nodes
        ' are then looked up with FindNode using the id strings "1" up to that count.
        TotalCards = Diagram.Nodes.Count
        For Count = 1 To TotalCards

            ' Lets the UI handle pending messages during the scan.
            Application.DoEvents()
            tnode = Diagram.FindNode(Trim(Count.ToString))
            If Not Object.Equals(tnode, Nothing) Then
                If tnode.Selected Then
                    ItemType = tnode.layouttraits(WorkflowItemId)
                    ' START and END cards are never counted or copied, so a paste cannot duplicate
                    ' them.
                    If ItemType = "START" Or ItemType = "END" Then Continue For
                    n += 1
                End If
            End If
        Next

        ' When nothing copyable is selected, the routine returns before the ReDim, so CardBuffer
        ' keeps whatever it held before.
        If n = 0 Then Exit Sub

        ' ReDim without Preserve throws away the previous copy. Size n gives indexes 0 to n, one
        ' slot for the count plus n strings.
        ReDim ModuleLorriRel.CardBuffer(n)
        ModuleLorriRel.CardBuffer(0) = n.ToString
        ' This second pass must apply exactly the same filters as the first, so that n ends at the
        ' count stored in slot 0 and never runs past the array.
        n = 0
        For Count = 1 To TotalCards
            Application.DoEvents()
            tnode = Diagram.FindNode(Trim(Count.ToString))
            If Not Object.Equals(tnode, Nothing) Then
                If tnode.Selected Then
                    ItemType = tnode.layouttraits(WorkflowItemId)
                    If ItemType = "START" Or ItemType = "END" Then Continue For
                    n += 1
                    ' Only the command string is kept. Position and links are not part of the
                    ' buffer.
                    ModuleLorriRel.CardBuffer(n) = tnode.layouttraits(CommandStrings)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Does nothing without at least one selected node. The copy has to run before SendDeleteKey so
    ''' the command strings are read while the nodes still exist.
    ''' </summary>
    Private Sub CutCard()
        If Diagram.Selection.Nodes.Count >= 1 Then
            CopyCard()
            SendDeleteKey()
        End If
    End Sub

    ''' <summary>
    ''' KeyChar values 3, 22 and 24 are the control characters produced by Ctrl+C, Ctrl+V and
    ''' Ctrl+X. The selection is cleared after a copy or a cut but is left alone after a paste.
    ''' </summary>
    Private Sub FormLorriRel_Main_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case Asc(e.KeyChar)
            Case 3  'Copy
                CopyCard()
                Diagram.Selection.Clear()
            Case 22 'Paste
                PasteCard()
            Case 24 'Cut
                CutCard()
                Diagram.Selection.Clear()
        End Select
    End Sub
    ''' <summary>
    ''' Runs on key release, and only when DiagramSelectionRemoveOK is set.
    ''' </summary>
    Private Sub FormLorriRel_Main_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        On Error Resume Next
        ' The steps run in a fixed order: renumber the cards first, because ReLocateCard places
        ' each node from its Tag number; then drop and recreate every link; then reposition the
        ' cards, refresh the total and record history.
        If e.KeyCode = Keys.Delete And DiagramSelectionRemoveOK Then
            Diagram.Selection.Items.Clear()
            ModuleLorriRel.PlayWave(WAVEINDEX_RECYCLE)
            RenumberCardFromBegin()
            RemoveAllLinks()
            CreateAllLinks()
            ReLocateCard()
            DisplayTotalCard()
            SaveHistory()
        End If
    End Sub
    ''' <summary>
    ''' Load order matters. LoadINI runs before anything else, the diagram's routing and undo are
    ''' configured, and the command codes are initialised before any program is opened.
    ''' </summary>
    Private Sub FormLorriRel_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        LoadINI()
        ClearHistory()

        ' Links are rerouted when they are modified or when they cross a node, and they are drawn
        ' in the cascading style.
        Diagram.RoutingOptions.TriggerRerouting = MindFusion.Diagramming.RerouteLinks.WhenModified Or MindFusion.Diagramming.RerouteLinks.WhenIntersectNode
        Diagram.RouteLinks = True
        Diagram.LinkStyle = MindFusion.Diagramming.LinkStyle.Cascading
        Diagram.UndoManager.History.Clear()
        ' The diagram's own undo is cleared and disabled. History is kept instead through
        ' ClearHistory and SaveHistory.
        Diagram.UndoManager.UndoEnabled = False

        LorriRel.InitCommandCode()

        ' LocatePosition builds its grid from view.Height, so the window is restored before a
        ' program is loaded and view_Resize runs.
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal

        Dim str As String
        ' Only a single argument that names an existing file is loaded. Anything else starts a new
        ' program.
        If My.Application.CommandLineArgs.Count = 1 Then
            str = My.Application.CommandLineArgs.Item(0)
            If File.Exists(str) = True Then
                LoadLorriRelProgram(str)
            Else
                NewLorriRelProgram()
            End If
        Else
            NewLorriRelProgram()
        End If
        view_Resize()

    End Sub
    ''' <summary>
    ''' Builds the anchor pattern that decides where links may attach. Coordinates are percentages
    ''' of the node's size. (50,0) is top-centre and accepts only incoming links; (50,100) is
    ''' bottom-centre and accepts only outgoing links. Only the value 1 adds an anchor, so any other
    ''' count leaves that side without one, and two non-1 values give an empty pattern.
    ''' </summary>
    Private Sub CreateNodeShape(ByVal h As MindFusion.Diagramming.ShapeNode, NInNode As Integer, NOutNode As Integer)
        'Alterna la apariencia del nodo y las links de entrada y salida
        On Error Resume Next
        Dim Mylist As New ArrayList

        Mylist.Clear()
        If NInNode = 1 Then
            Dim ap As New MindFusion.Diagramming.AnchorPoint(50, 0, True, False, MindFusion.Diagramming.MarkStyle.Cross)
            Mylist.Add(ap.Clone)
        End If

        If NOutNode = 1 Then
            Dim ap0 As New MindFusion.Diagramming.AnchorPoint(50, 100, False, True, MindFusion.Diagramming.MarkStyle.Cross)
            Mylist.Add(ap0.Clone)
        End If
        h.AnchorPattern = New MindFusion.Diagramming.AnchorPattern(Mylist.ToArray(GetType(MindFusion.Diagramming.AnchorPoint)))
    End Sub

    ''' <summary>
    ''' Maps a 1-based card number to a grid cell that fills column by column. Lx is the number of
    ''' 70-pixel rows that fit the view after a 60-pixel allowance, and columns are 120 pixels
    ''' apart. For example, with view.Height 480, Lx = 420/70 = 6. Card 6 gives Cy 0, which becomes
    ''' row 6 of column 0, so x=20 and y=370. Card 7 gives row 1 of column 1, so x=140 and y=20.
    ''' </summary>
    Private Sub LocatePosition(ByVal cardnumber As Integer, ByRef x As Single, ByRef y As Single)
        On Error Resume Next
        Dim Cx, Cy, Lx As Integer
        ' Assigning the quotient to an Integer rounds it. A height of 500 gives 440/70 = 6.29,
        ' which rounds to 6 rows.
        Lx = (view.Height - 60) / 70

        Cy = cardnumber Mod Lx
        Cx = Int(cardnumber / Lx)
        ' An exact multiple of Lx belongs in the last row of the previous column, not in row 0 of
        ' the next one.
        If Cy = 0 Then
            Cy = Lx
            Cx = Cx - 1
        End If
        x = Cx * 120 + 20

        y = ((Cy) - 1) * 70 + 20
    End Sub

    ''' <summary>
    ''' Moves every node to the grid cell given by its Tag number. If no node has id "1", nothing is
    ''' moved.
    ''' </summary>
    Private Sub ReLocateCard()
        On Error Resume Next
        Dim card As MindFusion.Diagramming.DiagramNode
        Dim value As Integer
        Dim x, y As Single
        Dim n As MindFusion.Diagramming.ShapeNode
        n = Diagram.FindNode("1")
        If Object.Equals(n, Nothing) Then
            Exit Sub
        End If

        For Each card In Diagram.Nodes
            Application.DoEvents()

            ' Val reads the leading number from the Tag, so the Tag must begin with the card's
            ' number.
            value = Val(card.Tag)
            LocatePosition(value, x, y)
            card.Move(x, y)
        Next

        ' Links are rerouted once, after all the moves, and then the view is repainted.
        Diagram.Selection.Clear()
        Diagram.RouteAllLinks()
        view.Refresh()

    End Sub

    ''' <summary>
    ''' Every palette handler follows the same pattern. It stores the card name in the shared
    ''' dragItem. It shows help text from SelectStr, looked up by the card's command number plus 100
    ''' in language IsLang. It then starts a copy drag, and DoDragDrop does not return until the
    ''' drop ends.
    ''' </summary>
    Private Sub cStart_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cStart.LinkPressed
        dragItem = "Start"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cEnd_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cEnd.LinkPressed
        dragItem = "End"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cDelay_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cDelay.LinkPressed
        dragItem = "Delay"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Delay100 gets its own command number from GetCardCmdNumber, separate from Delay's, so it
    ''' also gets its own status text.
    ''' </summary>
    Private Sub cDelay100_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cDelay100.LinkPressed
        dragItem = "Delay100"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cLabel_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cLabel.LinkPressed
        dragItem = "Label"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cGoto_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cGoto.LinkPressed
        dragItem = "Goto"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Only the If and Else palette entries set AloneIf before the drag starts.
    ''' </summary>
    Private Sub cIf_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cIf.LinkPressed
        AloneIf = True
        dragItem = "If"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cElse_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cElse.LinkPressed
        AloneIf = True
        dragItem = "Else"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' EndIf leaves AloneIf at whatever value it already had, unlike If and Else.
    ''' </summary>
    Private Sub cEndIf_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cEndIf.LinkPressed
        dragItem = "EndIf"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cFor_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cFor.LinkPressed
        dragItem = "For"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cNext_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cNext.LinkPressed
        dragItem = "Next"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cSet_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cSet.LinkPressed
        dragItem = "Set"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cOn_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cOn.LinkPressed
        dragItem = "On"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cOff_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cOff.LinkPressed
        dragItem = "Off"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cIn_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cIn.LinkPressed
        dragItem = "In"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cSwitch_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cSwitch.LinkPressed
        dragItem = "Switch"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cIR_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cIR.LinkPressed
        dragItem = "IR"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' The name given to GetCardCmdNumber is the same string that is dragged, so the status text
    ''' always describes the card being dragged.
    ''' </summary>
    Private Sub cSignal_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cSignal.LinkPressed
        dragItem = "Signal"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cSound_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cSound.LinkPressed
        dragItem = "Sound"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cGo_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cGo.LinkPressed
        dragItem = "Go"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cBack_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cBack.LinkPressed
        dragItem = "Back"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cLeft_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cLeft.LinkPressed
        dragItem = "Left"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cRight_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cRight.LinkPressed
        dragItem = "Right"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cStop_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cStop.LinkPressed
        dragItem = "Stop"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cCW_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cCW.LinkPressed
        dragItem = "CW"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cCCW_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cCCW.LinkPressed
        dragItem = "CCW"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cDCStop_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cDCStop.LinkPressed
        dragItem = "DCStop"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cSpeed_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cSpeed.LinkPressed
        dragItem = "Speed"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Speed0 and Speed1 are looked up under their own names, separate from Speed.
    ''' </summary>
    Private Sub cSpeed0_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cSpeed0.LinkPressed
        dragItem = "Speed0"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cSpeed1_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cSpeed1.LinkPressed
        dragItem = "Speed1"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cServo1_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cServo1.LinkPressed
        dragItem = "Servo1"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cServo2_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cServo2.LinkPressed
        dragItem = "Servo2"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cServo3_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cServo3.LinkPressed
        dragItem = "Servo3"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cStep1_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cStep1.LinkPressed
        dragItem = "Step1"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cStep2_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cStep2.LinkPressed
        dragItem = "Step2"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cStep3_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cStep3.LinkPressed
        dragItem = "Step3"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cID_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cID.LinkPressed
        dragItem = "ID"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' The last palette entry follows the same set-caption-then-drag order as the rest.
    ''' </summary>
    Private Sub cReceive_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cReceive.LinkPressed
        dragItem = "Receive"
        SB_Buffer.Caption = ModuleLorriRel.SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

End Class
