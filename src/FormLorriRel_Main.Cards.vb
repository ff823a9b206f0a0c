' Builds and edits the program cards drawn as nodes in the MindFusion diagram, and starts card
' drags from the nav-bar palette. Each card's Tag holds its sequence number as a string, and that
' Tag is the key Diagram.FindNode uses to reach a card for editing and renumbering. A card keeps
' two forms of its command: the Text shown in the user's language, and an English form in the
' CommandStrings layout trait, which CreateCard and ModifyCard both keep in step. Diagram edits
' only set DiagramModified and a status message; ReNumberCardAlongLink must be run to bring the
' Tags back into order along the links.
Imports DevExpress.XtraBars
Imports DevExpress.XtraNavBar
Imports MindFusion.Diagramming
Imports System.Drawing.Drawing2D
Imports System.Management
Imports System.Drawing.Printing

Partial Public Class FormLorriRel_Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Stores the command name in the form-level dragItem and starts a copy drag carrying that same
    ''' string. The status bar shows the string-table entry at the command's number plus 100, so
    ''' command number 7 would show entry 107.
    ''' </summary>
    Private Sub cRemote_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cRemote.LinkPressed
        dragItem = "Remote"
        SB_Buffer.Caption = SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Works like cRemote_LinkPressed, with the EndRemote command name.
    ''' </summary>
    Private Sub cEndRemote_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles cEndRemote.LinkPressed
        dragItem = "EndRemote"
        SB_Buffer.Caption = SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        Me.DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Renumbers card Tags 1, 2, 3… in the order reached by following links from the current card
    ''' "1", then records the node count in TotalCards.
    ''' </summary>
    Private Sub ReNumberCardAlongLink()
        On Error Resume Next
        Dim No As Integer
        Dim SelectNode As ShapeNode
        ' Numbering needs a card already tagged "1" as its start. Without one the sub returns
        ' before TotalCards is updated.
        SelectNode = Diagram.FindNode("1")
        If Object.Equals(SelectNode, Nothing) Then Exit Sub

        No = 1
        ' Only the first outgoing link of each card is followed. Cards off that path keep their
        ' old tags. A link leading back to an earlier card ends the walk once as many cards as the
        ' diagram holds are numbered.
        Do
            ' DoEvents runs on each step so the form keeps processing messages during a long walk.
            Application.DoEvents()
            ' Example: in the chain 1→A→B, card 1 keeps "1", A gets "2", and B, which has no
            ' outgoing link, gets "3" and ends the loop.
            If SelectNode.OutgoingLinks.Count = 0 Then
                SelectNode.Tag = Trim(No.ToString)
                Exit Do
            Else
                SelectNode.Tag = Trim(No.ToString)
                No += 1
                SelectNode = SelectNode.OutgoingLinks(0).Destination
            End If
        Loop While No <= Diagram.Nodes.Count
        ' This counts every node in the diagram, including cards the walk never reached.
        TotalCards = Diagram.Nodes.Count
    End Sub

    ''' <summary>
    ''' Any item added to the diagram, whether a card or a link, marks it unsaved.
    ''' </summary>
    Private Sub Diagram_ItemAdded(sender As Object, e As ItemEventArgs) Handles Diagram.ItemAdded
        SB_Buffer.Caption = SelectStr(IsLang, 1)
        DiagramModified = True
    End Sub

    Private Sub Diagram_LinkModified(sender As Object, e As LinkEventArgs) Handles Diagram.LinkModified
        SB_Buffer.Caption = SelectStr(IsLang, 1)
        DiagramModified = True
    End Sub

    ''' <summary>
    ''' Finds the card by its Tag and replaces its text. The visible Text keeps CardText exactly as
    ''' typed. CommandStrings gets the same text with spaces removed and, outside English mode,
    ''' converted to its English command form.
    ''' </summary>
    Private Sub ModifyCard(CardTag As String, CardText As String)
        On Error Resume Next
        Dim CmdStr As String = ""
        Dim CardCommand As String = ""
        Dim CardPara As Integer = 0
        Dim font_J As Font
        Dim font_K As Font
        Dim SelectNode As ShapeNode

        SelectNode = Diagram.FindNode(CardTag)
        If Object.Equals(SelectNode, Nothing) Then Exit Sub

        ' Example: "X = 5" becomes "X=5" before parsing and conversion.
        Dim tmpCardText As String = RemoveSpace(CardText)
        AnalyzeCommandString(tmpCardText, CardCommand, CardPara)

        If IsLang() <> "E" Then CmdStr = ConvertToEnglish(tmpCardText) Else CmdStr = tmpCardText

        font_K = New Font("굴림", 10.0!, FontStyle.Bold)
        font_J = New Font("MS UI Gothic", 10.0!, FontStyle.Bold)
        ' The font is picked with Lang() here, while the English conversion above tests IsLang().
        ' Languages other than K and J keep the card's current font.
        Select Case Lang()
            Case "K"
                SelectNode.Font = font_K
            Case "J"
                SelectNode.Font = font_J
        End Select

        SelectNode.Text = CardText
        SelectNode.LayoutTraits.Item(CommandStrings) = CmdStr
    End Sub

    ''' <summary>
    ''' Returns the trimmed string with every space character removed, one at a time. For example, "
    ''' A = 1 " gives "A=1". Only the space character is removed, so tabs stay in the result.
    ''' </summary>
    Private Function RemoveSpace(Str As String) As String
        On Error Resume Next
        Dim Position As Integer
        Dim TempStr As String = ""

        TempStr = Trim(Str)
        Do
            Application.DoEvents()
            Position = InStr(TempStr, " ", CompareMethod.Text)
            If Position = 0 Then Exit Do
            TempStr = Strings.Left(TempStr, Position - 1) + Mid(TempStr, Position + 1)
            TempStr = Trim(TempStr)
        Loop
        RemoveSpace = TempStr
    End Function

    ''' <summary>
    ''' Maps a command, with an optional "=value" part, to the English command string from
    ''' LorriRel.CardCmd.
    ''' </summary>
    Private Function ConvertToEnglish(Str As String) As String
        On Error Resume Next
        Dim Copy As String = ""
        Dim Position As Integer = 0
        Dim Command As String
        Dim Value As String
        Dim J As Integer

        Copy = Str
        Position = InStr(Copy, "=")

        ' Position > 1 needs at least one character before "=". A string that starts with "=" is
        ' looked up whole in the Else branch.
        If Position > 1 Then
            Command = Trim(Strings.Left(Copy, Position - 1))
            ' Val keeps only the leading number, so "12ab" gives "12" and a non-numeric value
            ' gives "0". The Double is then turned back into a string for Value.
            Value = Val(Mid(Copy, Position + 1))
            J = LorriRel.GetCardCmdNumber(Command)
            Copy = LorriRel.CardCmd(J).StrEng + "=" + Value
        Else
            ' With no "=", the whole string is taken as the command name.
            J = LorriRel.GetCardCmdNumber(Str)
            Copy = LorriRel.CardCmd(J).StrEng
        End If

        ConvertToEnglish = Copy
    End Function


    ''' <summary>
    ''' Creates one card node at defaultPosition for the given command number (passed as a string),
    ''' labelled in Lang, tagged with CardNum, with its image and English command string taken from
    ''' LorriRel.CardCmd.
    ''' </summary>
    Private Sub CreateCard(Lang As String, CardNum As Integer, CardCommand As String, CardPara As Integer)
        On Error Resume Next
        Dim Node As ShapeNode = Diagram.Factory.CreateShapeNode(defaultPosition, MindFusion.Diagramming.Shapes.Rectangle)
        Dim font_J As Font
        Dim font_K As Font
        ' Anchor coordinates are percentages of the node's bounds. Top-centre accepts only
        ' incoming links and bottom-centre only outgoing links, so links attach top to bottom.
        Dim anchors1 As AnchorPoint = New AnchorPoint(50, 0, True, False, MarkStyle.Cross)
        Dim anchors2 As AnchorPoint = New AnchorPoint(50, 100, False, True, MarkStyle.Cross)

        Dim anchorArray As ArrayList = New ArrayList()
        anchorArray.Clear()

        ' The clones give the pattern its own point objects rather than the local instances.
        anchorArray.Add(anchors1.Clone)
        anchorArray.Add(anchors2.Clone)

        font_K = New Font("굴림", 10.0!, FontStyle.Bold)
        font_J = New Font("MS UI Gothic", 10.0!, FontStyle.Bold)
        Select Case Lang
            Case "K"
                Node.Font = font_K
            Case "J"
                Node.Font = font_J
        End Select

        ' Only the move handle is enabled, so a card can be dragged but not resized.
        Node.EnabledHandles = AdjustmentHandles.Move
        Node.TextColor = Color.White
        Node.TextFormat.Alignment = StringAlignment.Center
        Node.TextFormat.LineAlignment = StringAlignment.Center
        Node.ShadowColor = Color.Gray
        Node.ShadowOffsetX = 2
        Node.ShadowOffsetY = 2

        'WorkFlow를 위한 Trait 설정        
        Node.LayoutTraits.Item(WorkflowItemId) = "Activity"
        ' Every new card copies the diagram's Tag into its PairStart trait.
        Node.LayoutTraits.Item(PairStart) = Diagram.Tag
        Node.ImageAlign = MindFusion.Drawing.ImageAlign.Stretch
        ' ColorType from the command table selects which image in ImageCollection_Card fills the
        ' card.
        Node.Image = ImageCollection_Card.Images(LorriRel.CardCmd(CardCommand).ColorType)

        Node.AnchorPattern = New AnchorPattern(anchorArray.ToArray(GetType(AnchorPoint)))
        ' This Tag is the key ModifyCard and ReNumberCardAlongLink look the card up by.
        Node.Tag = Trim(CardNum.ToString)
        Node.LayoutTraits.Item(CommandStrings) = LorriRel.CardCmd(CardCommand).StrEng

        ' Each listed command takes its label from the string table at its number plus 200, with
        ' the string added numerically: "5" gives entry 205. A command not listed here leaves Text
        ' unset.
        Select Case CardCommand
            Case CommandCard._Start
                Node.Text = SelectStr(Lang, CardCommand + 200)
                ' Only a Start card numbered 1 is marked "START" for the workflow. A Start card
                ' elsewhere stays an "Activity".
                If CardNum = 1 Then
                    Node.LayoutTraits.Item(WorkflowItemId) = "START"
                End If
            Case CommandCard._End
                Node.Text = SelectStr(Lang, CardCommand + 200)
                Node.LayoutTraits.Item(WorkflowItemId) = "Activity"
            Case CommandCard._On
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Off
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._In
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._SW
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._IR
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Delay
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Delay100
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._For
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Set
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._ID
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Speed
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._SPEED0
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._SPEED1
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Step1
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Step2
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Step3
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Servo1
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Servo2
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Servo3
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Go
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Back
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._EndIf
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Stop
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Rx
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._EndRemocon
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Left
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Right
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._AD
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Sound
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._DC_CW
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._DC_CCW
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._DC_STOP
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Label
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Goto
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Remocon
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._If
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Else
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Next
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Rnd
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Over
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Under
                Node.Text = SelectStr(Lang, CardCommand + 200)
            Case CommandCard._Or
                Node.Text = SelectStr(Lang, CardCommand + 200)

        End Select

        ' A label ending in "=" takes a parameter. With label "X=" and CardPara 3, the card shows
        ' "X=3", and its CommandStrings trait gets "=3" appended to the English form.
        If Strings.Right(Node.Text, 1) = "=" Then
            Node.Text += Trim(CardPara.ToString)
            Node.LayoutTraits.Item(CommandStrings) += "=" + Trim(CardPara.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Returns the label CreateCard would give a listed command: the string-table entry at the
    ''' command number plus 200, with CardPara appended when the entry ends in "=". No node is
    ''' created.
    ''' </summary>
    Private Function CreateCardText(Lang As String, CardCommand As String, CardPara As Integer) As String
        On Error Resume Next
        Dim tmpCardText As String = ""

        tmpCardText = SelectStr(Lang, CardCommand + 200)
        If Strings.Right(tmpCardText, 1) = "=" Then
            tmpCardText += Trim(CardPara.ToString)
        End If

        CreateCardText = tmpCardText
    End Function

End Class
