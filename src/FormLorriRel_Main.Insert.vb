' Builds and edits the card program drawn in the MindFusion diagram. InsertCard splits an existing
' link with a command card, and for block commands also adds a closing card. NewLorriRelProgram
' resets the diagram to a single Start → End pair. CreateLink makes the uniformly styled links
' both rely on, and the palette handlers start drag-and-drop with a command name. The pieces share
' form state: Diagram.Tag, the TotalCards counter, dragItem, the SB_Buffer caption and the undo
' history. After each structural change they renumber, relocate, route, refresh, recount and save
' history, in that order.
Imports System.Runtime.InteropServices
Imports MindFusion.Diagramming
Imports DevExpress.XtraBars
Imports DevExpress.XtraNavBar

Partial Public Class FormLorriRel_Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Definitions"

    'Layout traits
#End Region

#Region "INSERT Card Logic"
    ''' <summary>
    ''' Splices a new card into the given link, so that origin -&gt; new card -&gt; destination. For
    ''' a loop (FOR), a remote (REMOTE) or an unpaired condition (IF, ELSE, OVER, UNDER, OR), it also
    ''' adds the closing card between the new card and the destination. Any exception is caught here
    ''' and discarded.
    ''' </summary>
    Private Sub InsertCard(ByVal CommandString As String, ByVal link As DiagramLink)
        Try
            Dim parentNode As ShapeNode, childNode As ShapeNode
            With link
                parentNode = .Origin
                childNode = .Destination
            End With
            Dim ConvertCmd As String = "" 'Input Window Command
            Dim earlierNode As ShapeNode
            ' The new card's number is the parent's number plus one, read from the parent's Tag
            ' string: a parent tagged "3" gives 4. This local hides the form-level TotalCards
            ' counter that NewLorriRelProgram maintains.
            Dim TotalCards As Integer = Val(parentNode.Tag) + 1 'Total Number of this card
            Dim Xpos As Single, Ypos As Single
            ' The coordinates are only provisional, because ReLocateCard repositions every card at
            ' the end of the method.
            LocatePosition(TotalCards, Xpos, Ypos) 'Get the position of the node inserted
            Dim VarName As String = ""
            Dim VarValue As Integer = 0

            ' Spaces are stripped before parsing, so "FOR 3" and "FOR3" parse alike. The name that
            ' AnalyzeCommandString puts in VarName is what identifies the command.
            Dim tempCommandString As String = RemoveSpace(CommandString)
            AnalyzeCommandString(tempCommandString, VarName, VarValue)
            Dim CmdNumber As Integer = LorriRel.GetCardCmdNumber(VarName)
            ' An unknown command returns here, before any node is created or the link is removed,
            ' so the diagram is left unchanged.
            If CmdNumber < 1 Or CmdNumber > LorriRel.Total_Command Then
                Return
            End If
            ' The CommandStrings trait always holds the English form, while the visible text set
            ' below keeps the user's original CommandString, spaces included.
            If IsLang() <> "E" Then
                ConvertCmd = ConvertToEnglish(tempCommandString)
            Else
                ConvertCmd = tempCommandString
            End If
            Dim sNode As ShapeNode = Diagram.Factory.CreateShapeNode(Xpos, Ypos, 80, 50, Shapes.Rectangle)

            ' Every card gets one anchor at top centre that accepts only incoming links and one at
            ' bottom centre that allows only outgoing links, which keeps the chain flowing top to
            ' bottom.
            Dim APattern As ArrayList = New ArrayList
            APattern.Clear()
            Dim anchor1 As AnchorPoint = New AnchorPoint(50, 0, True, False)
            APattern.Add(anchor1.Clone)
            Dim anchor2 As AnchorPoint = New AnchorPoint(50, 100, False, True)
            APattern.Add(anchor2.Clone)

            ' The connector type must be read before the link is removed. The link into the new
            ' card inherits it, while every link leaving the new cards is "ControlFlow".
            Dim ConnectorType As String = link.LayoutTraits.Item(Connector).ToString
            Diagram.Links.Remove(link)

            ' Only Korean and Japanese set a font; for any other language the node keeps its
            ' default font.
            Dim font_K As Font
            font_K = New Font("굴림", 10, FontStyle.Bold)
            Dim font_J As Font
            font_J = New Font("MS UI Gothic", 10, FontStyle.Bold)
            Select Case IsLang()
                Case "K"
                    sNode.Font = font_K
                Case "J"
                    sNode.Font = font_J
            End Select
            sNode.Text = CommandString
            sNode.EnabledHandles = AdjustmentHandles.Move
            sNode.TextColor = Color.White
            sNode.TextFormat.Alignment = StringAlignment.Center
            sNode.TextFormat.LineAlignment = StringAlignment.Center
            sNode.ShadowColor = Color.Gray
            sNode.ShadowOffsetX = 2
            sNode.ShadowOffsetY = 2

            ' PairStart copies whatever Diagram.Tag holds at this moment. CommandStrings is the
            ' trait the IF/ELSE scan below reads from earlier cards.
            sNode.LayoutTraits(WorkflowItemId) = "Activity"
            sNode.LayoutTraits(PairStart) = Diagram.Tag
            sNode.LayoutTraits(CommandStrings) = ConvertCmd

            sNode.ImageAlign = MindFusion.Drawing.ImageAlign.Stretch
            ' The card picture is picked by the command's ColorType, so commands sharing a colour
            ' type share a picture.
            sNode.Image = ImageCollection_Card.Images(LorriRel.CardCmd(CmdNumber).ColorType)
            sNode.AnchorPattern = New AnchorPattern(APattern.ToArray(GetType(AnchorPoint)))
            ' True means a closing card will be added unless the scan below finds an earlier
            ' condition card.
            Dim alone_if As Boolean = True
            ' For IF and ELSE, cards are walked backwards by number from the one just above this
            ' slot. Reaching an ENDIF first means any earlier condition is closed, so a closing
            ' card is still added. Reaching any IF/ELSE/OVER/UNDER/OR style card first suppresses
            ' the closing card. A missing number ends the walk with the default kept.
            If CmdNumber = CommandCard._If Or CmdNumber = CommandCard._Else Then
                For i As Integer = TotalCards - 1 To 1 Step -1
                    ' DoEvents lets the form process pending messages on each step of the walk, so
                    ' other event handlers can run in the middle of this insert.
                    Application.DoEvents()
                    earlierNode = Diagram.FindNode(Trim(i.ToString))
                    If Equals(earlierNode, Nothing) Then Exit For
                    ' UCase makes the English forms match regardless of case; the Korean and
                    ' Japanese spellings are listed beside them because the stored text may be in
                    ' any of the three.
                    Dim cardCommand As String = UCase(earlierNode.LayoutTraits(CommandStrings))
                    Select Case cardCommand
                        Case "만약끝", "ENDIF", "もし終"
                            'X 만약 다음에 초과 명령 있을 수 없다 Break
                            Exit For
                        Case Else
                            ' These are substring tests, so a card such as "IF(A>5)" matches
                            ' through "IF". "OR" counts only when it starts the text, while the
                            ' others match anywhere. ENDIF spellings never reach here because the
                            ' Case above catches them first.
                            If InStr(cardCommand, "만약") Or InStr(cardCommand, "IF") Or InStr(cardCommand, "もし") Or
                            InStr(cardCommand, "아니면") Or InStr(cardCommand, "ELSE") Or InStr(cardCommand, "でなければ") Or
                            InStr(cardCommand, "초과") Or InStr(cardCommand, "OVER") Or InStr(cardCommand, "以上") Or
                            InStr(cardCommand, "미만") Or InStr(cardCommand, "UNDER") Or InStr(cardCommand, "以下") Or
                            InStr(cardCommand, "또는") Or InStr(cardCommand, "OR") = 1 Or InStr(cardCommand, "または") Then
                                alone_if = False
                                Exit For
                            End If
                    End Select
                Next
            End If
            ' The form-level AloneIf flag suppresses the closing card for exactly one insertion
            ' and is cleared at once, so it does not carry over to the next insert.
            If AloneIf = True Then
                alone_if = False
                AloneIf = False
            End If
            ' OVER, UNDER and OR skip the backward scan, so they get an EndIf unless AloneIf
            ' was set.
            If CmdNumber = CommandCard._For Or (alone_if = True And (CmdNumber = CommandCard._If Or CmdNumber = CommandCard._Else Or CmdNumber = CommandCard._Over Or CmdNumber = CommandCard._Under Or CmdNumber = CommandCard._Or)) Or CmdNumber = CommandCard._Remocon Then
                ' The closing card is created at the same provisional spot as the new card;
                ' ReLocateCard separates them later.
                Dim endNode As ShapeNode = Diagram.Factory.CreateShapeNode(Xpos, Ypos, 80, 50, Shapes.Rectangle)
                Select Case Lang()
                    Case "K"
                        endNode.Font = font_K
                    Case "J"
                        endNode.Font = font_J
                End Select
                ' The English closing command is fixed per command family: Next for FOR, EndIf for
                ' every condition, EndRemote for REMOTE. The closing card uses the opening
                ' command's ColorType, so the pair looks matched.
                Select Case CmdNumber
                    Case CommandCard._For
                        endNode.Text = SelectStr(IsLang(), 112)
                        endNode.LayoutTraits.Item(CommandStrings) = "Next"
                    Case CommandCard._If, CommandCard._Else, CommandCard._Over, CommandCard._Under, CommandCard._Or
                        endNode.Text = SelectStr(IsLang(), 117)
                        endNode.LayoutTraits.Item(CommandStrings) = "EndIf"
                    Case CommandCard._Remocon
                        endNode.Text = SelectStr(IsLang(), 122)
                        endNode.LayoutTraits.Item(CommandStrings) = "EndRemote"
                End Select
                endNode.EnabledHandles = AdjustmentHandles.Move
                endNode.TextColor = Color.White
                endNode.TextFormat.Alignment = StringAlignment.Center
                endNode.TextFormat.LineAlignment = StringAlignment.Center
                endNode.ShadowColor = Color.Gray
                endNode.ShadowOffsetX = 2
                endNode.ShadowOffsetY = 2
                endNode.LayoutTraits(WorkflowItemId) = "Activity"
                endNode.LayoutTraits(PairStart) = Diagram.Tag

                endNode.ImageAlign = MindFusion.Drawing.ImageAlign.Stretch
                endNode.Image = ImageCollection_Card.Images(LorriRel.CardCmd(CmdNumber).ColorType)
                endNode.AnchorPattern = New AnchorPattern(APattern.ToArray(GetType(AnchorPoint)))

                ' The chain becomes parent → card → closing card → child, and only the first link
                ' keeps the original connector type.
                CreateLink(parentNode, sNode, True, ConnectorType)
                CreateLink(sNode, endNode, True, "ControlFlow")
                CreateLink(endNode, childNode, True, "ControlFlow")
            Else
                CreateLink(parentNode, sNode, True, ConnectorType)
                CreateLink(sNode, childNode, True, "ControlFlow")
            End If
            ' Cards are renumbered along the links before they are relocated and links rerouted,
            ' because numbering and placement both depend on the new chain. History is saved last,
            ' so the snapshot includes the final layout.
            PlayWave(WAVEINDEX_INSERT)
            ReNumberCardAlongLink()
            ReLocateCard()
            Diagram.RouteAllLinks()
            view.Refresh()
            DisplayTotalCard()
            SaveHistory()
            SB_Buffer.Caption = SelectStr(IsLang(), 1)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "New AlleRio Card Program Starts with Start node and ends with End node"
    ''' <summary>
    ''' On Error Resume Next means a failing step is skipped and the rest still runs, so a partial
    ''' program can result.
    ''' </summary>
    Private Sub NewLorriRelProgram()
        On Error Resume Next
        Diagram.ClearAll()
        ' Start's PairStart and End's PairEnd are both assigned while Diagram.Tag is still 0, so
        ' the two nodes share that pair value.
        Diagram.Tag = 0 'Pick up Pair begin and end node
        ' Start is tagged "1" and End "2". Diagram.Tag then becomes "2", and that value reaches
        ' the PairStart of cards inserted later.
        TotalCards = 1  'Total nos. of card

        Dim StartNode As ShapeNode = Diagram.Factory.CreateShapeNode(defaultPosition, Shapes.Rectangle)
        Dim font_K As Font
        font_K = New Font("굴림", 10, FontStyle.Bold)
        Dim font_J As Font
        font_J = New Font("MS UI Gothic", 10, FontStyle.Bold)


        ' The anchor pattern is the same as in InsertCard: incoming links at top centre, outgoing
        ' links at bottom centre.
        Dim APattern As ArrayList
        APattern = New ArrayList
        Dim anchor1 As AnchorPoint = New AnchorPoint(50, 0, True, False)
        Dim anchor2 As AnchorPoint = New AnchorPoint(50, 100, False, True)
        APattern.Clear()
        APattern.Add(anchor1.Clone)
        APattern.Add(anchor2.Clone)
        Select Case IsLang()
            Case "K"
                StartNode.Font = font_K
            Case "J"
                StartNode.Font = font_J
        End Select
        StartNode.Text = SelectStr(IsLang(), 201)
        StartNode.EnabledHandles = AdjustmentHandles.Move
        StartNode.TextColor = Color.White
        StartNode.TextFormat.Alignment = StringAlignment.Center
        StartNode.TextFormat.LineAlignment = StringAlignment.Center

        StartNode.ShadowColor = Color.Gray
        StartNode.ShadowOffsetX = 2
        StartNode.ShadowOffsetY = 2

        StartNode.LayoutTraits(WorkflowItemId) = "START"
        StartNode.LayoutTraits(CommandStrings) = "START"
        StartNode.LayoutTraits(PairStart) = Diagram.Tag

        StartNode.Tag = Trim(TotalCards.ToString)

        StartNode.ImageAlign = MindFusion.Drawing.ImageAlign.Stretch
        StartNode.Image = ImageCollection_Card.Images(LorriRel.CardCmd(CommandCard._Start).ColorType)
        StartNode.AnchorPattern = New AnchorPattern(APattern.ToArray(GetType(AnchorPoint)))
        TotalCards += 1
        '####################
        Dim EndNode As ShapeNode = Diagram.Factory.CreateShapeNode(defaultPosition, Shapes.Rectangle)
        Select Case IsLang()
            Case "K"
                EndNode.Font = font_K
            Case "J"
                EndNode.Font = font_J
        End Select
        EndNode.Text = SelectStr(IsLang(), 213)
        EndNode.EnabledHandles = AdjustmentHandles.Move
        EndNode.TextColor = Color.White
        EndNode.TextFormat.Alignment = StringAlignment.Center
        EndNode.TextFormat.LineAlignment = StringAlignment.Center

        EndNode.ShadowColor = Color.Gray
        EndNode.ShadowOffsetX = 2
        EndNode.ShadowOffsetY = 2

        EndNode.LayoutTraits(PairEnd) = Diagram.Tag
        EndNode.LayoutTraits(WorkflowItemId) = "END"
        EndNode.LayoutTraits(CommandStrings) = "END"

        EndNode.Tag = Trim(TotalCards.ToString)

        EndNode.ImageAlign = MindFusion.Drawing.ImageAlign.Stretch
        EndNode.Image = ImageCollection_Card.Images(LorriRel.CardCmd(CommandCard._End).ColorType)
        EndNode.AnchorPattern = New AnchorPattern(APattern.ToArray(GetType(AnchorPoint)))

        ' A new program is a single ControlFlow link, which InsertCard later splits as cards are
        ' added.
        CreateLink(StartNode, EndNode, True, "ControlFlow")
        view.Behavior = Behavior.Modify
        Diagram.Tag = Trim(TotalCards.ToString)
        ' A new program takes the default file name, which DisplayCfile puts into the window
        ' title.
        cFile = "noname.tcard"
        DisplayCfile()
        ReLocateCard()
        DisplayTotalCard()
        ' The grid setting is read from the status-bar caption, which may be in any of the three
        ' languages, so all three spellings are checked.
        If SB_Color.Caption = "Grid" Or SB_Color.Caption = "격자" Or SB_Color.Caption = "グリッド" Then
            SetGrid(True)
        Else
            SetGrid(False)
        End If
        ' History is cleared and the empty program saved as the first entry, so undo cannot step
        ' back past this point.
        DiagramModified = False
        ClearHistory()
        SaveHistory()
        SB_Buffer.Caption = SelectStr(IsLang(), 1)
    End Sub
#End Region

#Region "Display Card File"
    ''' <summary>
    ''' The title shows only the file name, without its folder, after the fixed product label.
    ''' </summary>
    Private Sub DisplayCfile()
        Me.Text = "AlleRio-Card V2 : " + StripPath(cFile)
    End Sub
#End Region

#Region " Display Total Card"
    ''' <summary>
    ''' Diagram.Nodes.Count counts every node, so Start, End and closing cards are all included in
    ''' the total.
    ''' </summary>
    Private Sub DisplayTotalCard()
        SB_TotalCards.Caption = SelectStr(IsLang(), 17) + Trim(Diagram.Nodes.Count.ToString)
    End Sub
#End Region

#Region "Create Activity when a dialog box appears"
    ''' <summary>
    ''' Splits the link with a bare Process shape that gets no number tag, font or image, then opens
    ''' in-place text editing on it. The connector type is kept on the incoming link, exactly as
    ''' InsertCard does.
    ''' </summary>
    Private Sub CreateActivity(ByVal link As DiagramLink)
        On Error Resume Next
        Dim parentNode As ShapeNode
        Dim childNode As ShapeNode
        With link
            parentNode = .Origin
            childNode = .Destination

            Dim ConnectorType As String = .LayoutTraits.Item(Connector).ToString
            Diagram.Links.Remove(link)
            Dim newshape As ShapeNode = Diagram.Factory.CreateShapeNode(defaultPosition, Shapes.Process)

            newshape.LayoutTraits(WorkflowItemId) = "Activity"

            CreateLink(parentNode, newshape, True, ConnectorType)
            CreateLink(newshape, childNode, True, "ControlFlow")
            view.BeginEdit(newshape)
        End With
    End Sub
#End Region

#Region "CreateLink"
    ''' <summary>
    ''' Gives every link the same wide gray look without arrowheads and a vertical cascading route.
    ''' logicID goes into the Connector trait, which InsertCard and CreateActivity read back when
    ''' they split this link. acceptActivities is stored in the link's Tag.
    ''' </summary>
    Private Function CreateLink(ByVal n1 As ShapeNode, ByVal n2 As ShapeNode, ByVal acceptActivities As Boolean, ByVal logicID As String) As DiagramLink
        On Error Resume Next
        Dim lnk As DiagramLink
        lnk = Diagram.Factory.CreateDiagramLink(n1, n2)
        lnk.Tag = acceptActivities

        lnk.Pen.Width = 15
        lnk.Pen.Color = Color.Gray
        lnk.HeadPen.Color = Color.White
        lnk.Pen.DashStyle = Drawing2D.DashStyle.Solid
        lnk.BaseShape = ArrowHead.None
        lnk.HeadShape = ArrowHead.None
        lnk.LayoutTraits(Connector) = logicID
        lnk.Style = LinkStyle.Cascading
        lnk.CascadeOrientation = Orientation.Vertical

        lnk.Route()

        Return lnk
    End Function
#End Region

#Region "LinkPressed -> DragDrop"
    ''' <summary>
    ''' Each palette handler sets dragItem, shows the help text at the command's number plus 100 in
    ''' the status bar, and starts a copy drag that carries the command name as its data.
    ''' </summary>
    Private Sub bOn_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bOn.LinkPressed
        dragItem = "On"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
    Private Sub bOff_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bOff.LinkPressed
        dragItem = "Off"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub bIn_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bIn.LinkPressed
        dragItem = "In"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
    Private Sub bDelay_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bDelay.LinkPressed
        dragItem = "Delay"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
    Private Sub bFor_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bFor.LinkPressed
        dragItem = "For"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
    Private Sub bGo_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bGo.LinkPressed
        dragItem = "Go"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
    Private Sub bBack_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bBack.LinkPressed
        dragItem = "Back"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
    Private Sub bStop_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bStop.LinkPressed
        dragItem = "Stop"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
    Private Sub bLeft_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bLeft.LinkPressed
        dragItem = "Left"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub bRight_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bRight.LinkPressed
        dragItem = "Right"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
    Private Sub bCW_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bCW.LinkPressed
        dragItem = "CW"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
    Private Sub bCCW_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bCCW.LinkPressed
        dragItem = "CCW"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
    Private Sub bDCStop_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bDCStop.LinkPressed
        dragItem = "DCStop"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' The name set here must be one GetCardCmdNumber recognises, so renaming a command means
    ''' changing it in these handlers too.
    ''' </summary>
    Private Sub bLabel_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bLabel.LinkPressed
        dragItem = "Label"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
    Private Sub bGoto_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles bGoto.LinkPressed
        dragItem = "Goto"
        SB_Buffer.Caption = SelectStr(IsLang(), LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub
#End Region

End Class
