' Handles the main form's ribbon, status bar, dock panels and diagram events for a card-based
' program editor built on a MindFusion diagram. Each card is a node numbered in sequence and
' joined to the next card by a control-flow link. Both delete paths, the Delete key and
' right-click, refuse START and END cards and then rebuild the chain: renumber from the start,
' remove and recreate all links, then repair pairs. Pressing a palette card stores its label in
' SB_Buffer and starts a copy drag. Clicking a link while a label is pending reads that caption
' back and calls the matching Create routine. Download checks the card limit, compiles the command
' string, and opens the download dialog only when compilation succeeds.
Imports System.Drawing.Design
Imports System.Runtime.InteropServices
Imports DevExpress.XtraEditors

Imports MindFusion.Common
Imports MindFusion.Diagramming
Imports MindFusion.Diagramming.Layout
Imports MindFusion.Diagramming.Export
Imports MindFusion.Diagramming.Serialization
Imports MindFusion.Diagramming.WinForms
Imports MindFusion.Drawing

Partial Public Class FormLorriRel_Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Actions passed to ExecuteAppAction; the handlers here use the zoom, save-as and print
    ''' members.
    ''' </summary>
    Private Enum AppAction
        FileNew
        FileOpen
        FileClose
        FileSave
        FileSaveAs
        FilePrint
        FilePageSetup
        FilePrintPreview
        SetPort
        SetDownload
        ZoomIn
        ZoomOut
        Zoom100
        EditCut
        EditCutAndAppend
        EditCopy
        EditCopyAndAppend
        EditPaste
        EditDelete
        EditUndo
        EditRedo
    End Enum

    Public Enum CardColor
        _Blue
        _Gray
        _Green
        _Red
        _Sky
        _Violet
        _Yellow
    End Enum

    ''' <summary>
    ''' 카드번호 하드코딩.....
    ''' <remarks>추가 및 삭제에 따른 코딩 변경...</remarks>
    ''' </summary>
    Public Enum CommandCard
        ''' <summary>
        ''' _Dumy takes value 0, so each later member's value equals the number in its trailing
        ''' comment, for example _Goto is 10 and _Or is 45. Inserting or removing a member shifts
        ''' every value after it.
        ''' </summary>
        _Dumy
        _Start '1
        _On '2
        _Off '3
        _In '4
        _Delay '5
        _Servo1 '6
        _Servo2 '7
        _Servo3 '8
        _Label '9
        _Goto '10
        _For  '11
        _Next '12
        _End '13
        _DC_CW        '14
        _DC_CCW        '15
        _If        '16
        _EndIf        '17
        _Else        '18
        _Rx        '19
        _Remocon        '20
        _ID        '21
        _EndRemocon        '22
        _Go        '23
        _Back        '24
        _Left        '25
        _Right        '26
        _Stop        '27
        _AD        '28
        _Set        '29
        _DC_STOP        '30
        _Step1        '31
        _Step2        '32
        _Step3        '33
        _Delay100        '34
        _SW 'SW() 포트입력        '35
        _IR '포트에서 입력되는 리모콘 명령값 리턴        '36
        _SPEED0        '37
        _SPEED1        '38
        _Speed        '39
        _Select        '40
        _Sound        '41
        _Rnd        '42
        _Over        '43
        _Under        '44
        _Or        '45
    End Enum

    ''' <summary>
    ''' One stored card: its command type and a single integer parameter.
    ''' </summary>
    Private Structure RecCardsType
        Dim CardType As Integer
        Dim CardPara As Integer
    End Structure
    ''' <summary>
    ''' Fixed-layout record for VB record file I/O. The attributes give a 25-character Header and a
    ''' Cards array with upper bound 250, which is 251 slots.
    ''' </summary>
    Private Structure TSAfileType
        <VBFixedString(25)> Public Header As String
        Dim TotalCards As Integer
        Dim CurrentCard As Integer
        <VBFixedArray(250)> Dim Cards() As RecCardsType
    End Structure
    '--------------------------------------------------------------------------------
    ' LANROLIA CARD SYSTEM 2.1/không có gì to lớn!
    '--------------------------------------------------------------------------------

    '---------------------------------------------------------------------
    ' Sắp xếp lại liên kết cho các phần tử chèn.....
    '-------------------------------------------------------------------------
    Private Sub Relink()
        ' Makes sure that card I's first outgoing link reaches card I+1. With TotalCards = 4 it
        ' checks the pairs 1-2, 2-3 and 3-4, and it stops at the first number with no node, so a
        ' gap ends the pass early. On Error Resume Next lets any failing lookup or link call fall
        ' through to the next line instead of raising.
        On Error Resume Next
        Dim I As Integer
        Dim N As Integer
        Dim NodeOld As ShapeNode
        Dim NodeNext As ShapeNode
        Dim NodeDes As ShapeNode
        'Lấy phần tử từ bảng
        For I = 1 To TotalCards - 1
            ' DoEvents keeps the window responsive on long chains, but it also lets other queued
            ' events run between steps of the repair.
            System.Windows.Forms.Application.DoEvents()
            NodeOld = Diagram.FindNode(Trim(I.ToString))
            If Not Object.Equals(NodeOld, Nothing) Then
                N = I + 1
                NodeNext = Diagram.FindNode(Trim(N.ToString))
                If Not Object.Equals(NodeNext, Nothing) Then
                    ' Kiểm tra xem nó có nút có tọa độ...
                    If NodeOld.OutgoingLinks.Count = 0 Then
                        ' A card with no outgoing link gets a new control-flow link to the next
                        ' card and nothing else.
                        CreateLink(NodeOld, NodeNext, True, "ControlFlow")
                    Else
                        'Kiểm tra xem liên kết có phải là con trỏ đích hay không....
                        'Nếu tất cả đều giống nhau thì bỏ qua UP.......
                        ' Only the first outgoing link is checked. When it already reaches the
                        ' next card, nothing is changed.
                        NodeDes = NodeOld.OutgoingLinks(0).Destination
                        If Not Object.Equals(NodeDes, NodeNext) Then
                            ' Giải phóng tất cả liên kết này...........
                            Diagram.Links.Remove(NodeOld.OutgoingLinks(0))
                            ' The next card's first incoming link is dropped as well, so the new
                            ' link from this card can replace it; any further incoming links stay.
                            If (NodeNext.IncomingLinks.Count > 0) Then
                                Diagram.Links.Remove(NodeNext.IncomingLinks(0))
                            End If
                            CreateLink(NodeOld, NodeNext, True, "ControlFlow")
                        End If
                    End If
                Else
                    ' Kiểm tra xem mọi thứ có đúng không...........
                    Exit For
                End If
            Else
                ' Kiểm tra xem tất cả các mục có đúng không
                Exit For
            End If
        Next
    End Sub
    '----------------------------------------------------------------------------
    ' xóa phần tử
    '---------------------------------------------------------------------------
    Private Sub Diagram_NodeDeleting(ByVal sender As Object, ByVal e As MindFusion.Diagramming.NodeValidationEventArgs) Handles Diagram.NodeDeleting

        ' Runs before the diagram deletes a node. The check covers every selected node, not only
        ' e.Node, so a multi-selection that includes START or END is refused as a whole.
        On Error Resume Next
        Dim Itemcommand As String
        Dim node As DiagramNode
        Dim OKdel As Boolean = True
        '--------------------------------
        SB_Buffer.Caption = SelectStr(IsLang, 1)
        ' Không cho phép bắt đầu và kết thúc loại phần tử
        For Each node In Diagram.Selection.Nodes

            System.Windows.Forms.Application.DoEvents()
            ' The card's command name is read from LayoutTraits under WorkflowItemId and compared
            ' in English, whatever the UI language is.
            Itemcommand = node.LayoutTraits(WorkflowItemId)
            If Itemcommand = "START" Or Itemcommand = "END" Then
                OKdel = False
            End If
        Next
        If OKdel = False Then
            MsgBox(SelectStr(IsLang, 7), MsgBoxStyle.Critical, SelectStr(IsLang, 8))
            ' Before the delete is cancelled, the sequence is rebuilt from the beginning. Relink
            ' walks cards by consecutive number, so it runs only after renumbering and relinking.
            RenumberCardFromBegin()
            RemoveAllLinks()
            CreateAllLinks()
            Relink()

            ' Cancel leaves every selected node in the diagram.
            e.Cancel = True
        End If
    End Sub

    Private Sub iZoomIn_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iZoomIn.ItemClick
        ExecuteAppAction(AppAction.ZoomIn)
    End Sub

    Private Sub iZoomOut_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iZoomOut.ItemClick
        ExecuteAppAction(AppAction.ZoomOut)
    End Sub

    Private Sub iZoom100_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iZoom100.ItemClick
        ExecuteAppAction(AppAction.Zoom100)
    End Sub

    Private Sub Diagram_NodeClicked(ByVal sender As Object, ByVal e As MindFusion.Diagramming.NodeEventArgs) Handles Diagram.NodeClicked
        ' Right-click is the delete gesture for a single card. The clicked node becomes the only
        ' selection, START and END are refused with a message, and any other card is removed only
        ' after a Yes answer.
        On Error Resume Next
        SB_Buffer.Caption = SelectStr(IsLang, 1)
        If CType(e.MouseButton, Integer) = MouseButtons.Right Then
            Dim node As DiagramNode = e.Node
            Diagram.Selection.Clear()
            node.Selected = True
            Dim ItemCommand As String = node.LayoutTraits(WorkflowItemId)
            If ItemCommand = "START" Or ItemCommand = "END" Then
                MsgBox(SelectStr(IsLang, 7), MsgBoxStyle.Critical, SelectStr(IsLang, 8))
            Else

                ' xóa phần tử khỏi ......
                If MsgBox(SelectStr(IsLang, 9), MsgBoxStyle.Question + MsgBoxStyle.YesNo, SelectStr(IsLang, 10)) = MsgBoxResult.Yes Then
                    PlayWave(WAVEINDEX_RECYCLE)
                    ' After removal the same renumber and link rebuild as in NodeDeleting runs,
                    ' then cards are repositioned and SaveHistory records the result.
                    Diagram.Nodes.Remove(node)
                    Diagram.Selection.Items.Clear()
                    RenumberCardFromBegin()
                    RemoveAllLinks()
                    CreateAllLinks()
                    ReLocateCard()
                    SaveHistory()
                End If
            End If
        End If
    End Sub

    Private Sub iDown_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iDown.ItemClick
        On Error Resume Next
        ' More than 250 nodes is refused before anything is compiled; 250 is also the upper bound
        ' of TSAfileType.Cards.
        If Diagram.Nodes.Count > 250 Then
            MsgBox(SelectStr(IsLang, 11), MsgBoxStyle.Critical, SelectStr(IsLang, 8))
            Exit Sub
        End If
        ' Đảm bảo rằng Zipcommand không trống
        Dim ZipCommand As String = LorriRel.MakeCardToCommandString
        ' An empty command string skips compiling. The download dialog opens only when Compile
        ' leaves Errorcode at 0; otherwise nothing more happens here.
        If ZipCommand <> "" Then
            LorriRel.Compile(ZipCommand)
            If LorriRel.Errorcode = 0 Then
                FrmDownload.ShowDialog()
            End If
        End If
    End Sub

    Private Sub Diagram_ItemRemoved(ByVal sender As Object, ByVal e As MindFusion.Diagramming.ItemEventArgs) Handles Diagram.ItemRemoved
        ' Every removal marks the diagram as modified and resets the status buffer to its idle
        ' string, cancelling any pending card.
        DiagramModified = True
        DiagramSelectionRemoveOK = True
        SB_Buffer.Caption = SelectStr(IsLang, 1)
    End Sub
    '------------------------------------------------------------------
    Private Sub iSaveAs_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iSaveAs.ItemClick
        ExecuteAppAction(AppAction.FileSaveAs)
    End Sub

    Private Sub iPrint_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iPrint.ItemClick
        ExecuteAppAction(AppAction.FilePrint)
    End Sub

    Private Sub panelContainer2_ClosingPanel(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.DockPanelCancelEventArgs) Handles panelContainer2.ClosingPanel
        ' Cancelling ClosingPanel means the user cannot close these dock panels.
        e.Cancel = True
    End Sub

    Private Sub DockPanel_Basic_ClosingPanel(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Docking.DockPanelCancelEventArgs) Handles DockPanel_Basic.ClosingPanel
        e.Cancel = True
    End Sub

    Private Sub DockPanel_Card_ClosingPanel(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.DockPanelCancelEventArgs) Handles DockPanel_Card.ClosingPanel
        e.Cancel = True
    End Sub

    Private Sub view_Resize() Handles view.Resize
        On Error Resume Next

        ' A minimum of 780 by 500 is enforced only in the normal window state; maximized and
        ' minimized sizes are left alone.
        If Me.WindowState = FormWindowState.Normal Then
            If Me.Width < 780 Then
                Me.Width = 780
            End If
            If Me.Height < 500 Then
                Me.Height = 500
            End If
        End If
        ' The view follows ClientPanel, 7 pixels narrower and the same height.
        view.Width = ClientPanel.Width - 7
        view.Height = ClientPanel.Height

    End Sub

    Private Sub FormLorriRel_Main_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Form resizes reuse the view's resize logic, so the minimum size and view fit apply in
        ' both cases.
        view_Resize()
    End Sub

    Private Sub iUndo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iUndo.ItemClick
        ' After undo or redo the selection is cleared and the displayed card count is refreshed to
        ' match the restored diagram.
        ModuleLorriRel.UndoHistory()
        Diagram.Selection.Items.Clear()
        DisplayTotalCard()
    End Sub

    Private Sub iRedo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iRedo.ItemClick
        ModuleLorriRel.RedoHistory()
        Diagram.Selection.Items.Clear()
        DisplayTotalCard()
    End Sub

    Private Sub SendDeleteKey()
        ' Send Delete Key
        Const VK_DELETE As Integer = &H2E

        ' Removal is sent as a Delete key press (virtual-key 0x2E) to the view's window, as if the
        ' user had pressed it. This is how the toolbar's Remove reaches the diagram's own delete
        ' handling and the NodeDeleting check, rather than deleting nodes directly.
        ModuleLorriRel.SendKeyMessage(view.Handle.ToInt32, False, VK_DELETE, &H7F)
    End Sub

    Private Sub iRemove_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iRemove.ItemClick
        SendDeleteKey()
    End Sub

    Private Sub iCut_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iCut.ItemClick
        ' Cut and copy both clear the selection afterwards, so the next action starts with nothing
        ' selected.
        CutCard()
        Diagram.Selection.Clear()
    End Sub

    Private Sub iCopy_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iCopy.ItemClick
        CopyCard()
        Diagram.Selection.Clear()
    End Sub

    Private Sub iPaste_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iPaste.ItemClick
        PasteCard()
    End Sub

    Private Sub iConvert_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iConvert.ItemClick
        ConvertCard()
    End Sub

    Private Sub RibbonControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonControl.MouseUp
        If e.Button = MouseButtons.Right Then
            ' On right-click the ribbon is disabled and re-enabled while LockWindowUpdate suspends
            ' its drawing. Passing 0 releases the lock, so the toggle does not show on screen.
            ModuleLorriRel.LockWindowUpdate(RibbonControl.Handle.ToInt32())
            RibbonControl.Enabled = False
            ModuleLorriRel.LockWindowUpdate(&H0)
            RibbonControl.Enabled = True
        End If
    End Sub
    Private Sub SetGrid(ByVal EnableGrid As Boolean)
        ' Grid on pairs a light gray background, RGB 220,220,220, with the grid lines; grid off
        ' uses plain white. SB_Color's caption comes from the language table and also serves as
        ' the toggle state.
        Dim _backGridColor As MindFusion.Drawing.SolidBrush = New MindFusion.Drawing.SolidBrush(Color.FromArgb(220, 220, 220))
        Dim _backgridWhite As MindFusion.Drawing.SolidBrush = New MindFusion.Drawing.SolidBrush(Color.White)
        If EnableGrid Then
            SB_Color.Caption = SelectStr(IsLang, 12)
            view.Diagram.ShowGrid = True
            view.Diagram.BackBrush = _backGridColor
        Else
            SB_Color.Caption = SelectStr(IsLang, 13)
            view.Diagram.ShowGrid = False
            view.Diagram.BackBrush = _backgridWhite
        End If
    End Sub

    Private Sub SB_Color_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles SB_Color.ItemClick
        ' A caption equal to any of the three grid labels, in English, Korean or Japanese, turns
        ' the grid off. Any other caption turns it on.
        If SB_Color.Caption = "Grid" Or SB_Color.Caption = "격자" Or SB_Color.Caption = "グリッド" Then
            SetGrid(False)
        Else
            SetGrid(True)
        End If
    End Sub

    Private Sub SB_ZoomFactor_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles SB_ZoomFactor.ItemClick
        ' Clicking the zoom readout runs the Zoom100 action.
        ExecuteAppAction(AppAction.Zoom100)
    End Sub

    Private Sub iLanrolia_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iLanrolia.ItemClick
        FormLorriRel_Web.ShowDialog()
    End Sub

    Private Sub RibbonControl_ApplicationButtonDoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonControl.ApplicationButtonDoubleClick
        System.Diagnostics.Process.Start("iexplore.exe", "http://www.vendor.example")
    End Sub

    Private Sub iHelp_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iHelp.ItemClick
        ' Trợ giúp có liên quan đến ngữ cảnh
        Help.ShowHelp(Me, SelectStr(IsLang, 18))
    End Sub

    Private Sub Diagram_EndLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Diagram.EndLoad
        ' After every load the bounds become a 5000 by 3000 area at the origin, replacing whatever
        ' bounds the loaded diagram had.
        Dim NewBounds As New RectangleF()
        NewBounds.Width = 5000
        NewBounds.Height = 3000
        Diagram.Bounds = NewBounds
        SB_Buffer.Caption = SelectStr(IsLang, 1)
    End Sub

    Private Sub Diagram_LinkClicked(ByVal sender As Object, ByVal e As MindFusion.Diagramming.LinkEventArgs) Handles Diagram.LinkClicked
        ' Tạo liên kết và tạo lệnh.....
        Dim link As DiagramLink = e.Link
        Dim exeStr As String
        ' SB_Buffer holds the pending card label; anything but the idle string means a card waits
        ' to be inserted on the clicked link. The caption is turned back into a command number,
        ' and that command's English name selects the Create routine for the link.
        If SB_Buffer.Caption <> SelectStr(IsLang, 1) Then
            exeStr = LorriRel.CardCmd(LorriRel.GetCardCmdNumber(SB_Buffer.Caption)).StrEng
            Select Case exeStr
                Case "START"
                    CreateStart(link)
                Case "END"
                    CreateEnd(link)
                Case "DELAY"
                    CreateDelay(link)
                Case "DELAY100"
                    CreateDelay100(link)
                Case "LABEL"
                    CreateLabel(link)
                Case "GOTO"
                    CreateGoto(link)
                Case "IF"
                    CreateIf(link)
                Case "ELSE"
                    CreateElse(link)
                Case "ENDIF"
                    CreateEndIf(link)
                Case "FOR"
                    CreateFor(link)
                Case "NEXT"
                    CreateNext(link)
                Case "SET"
                    CreateSet(link)
                Case "RANDOM"
                    CreateRandom(link)
                Case "OVER"
                    CreateOver(link)
                Case "UNDER"
                    CreateUnder(link)
                Case "OR"
                    CreateOr(link)
                Case "ON"
                    CreateOn(link)
                Case "OFF"
                    CreateOff(link)
                Case "IN"
                    CreateIn(link)
                Case "SWITCH"
                    CreateSwitch(link)
                Case "IR"
                    CreateIR(link)
                Case "SIGNAL"
                    CreateSignal(link)
                Case "SOUND"
                    CreateSound(link)
                Case "GO"
                    CreateGo(link)
                Case "BACK"
                    CreateBack(link)
                Case "STOP"
                    CreateStop(link)
                Case "LEFT"
                    CreateLeft(link)
                Case "RIGHT"
                    CreateRight(link)
                Case "CW"
                    CreateCW(link)
                Case "CCW"
                    CreateCCW(link)
                Case "DCSTOP"
                    CreateDCStop(link)
                Case "SPEED"
                    CreateSpeed(link)
                Case "SPEED0"
                    CreateSpeed0(link)
                Case "SPEED1"
                    CreateSpeed1(link)
                Case "SERVO1"
                    CreateServo1(link)
                Case "SERVO2"
                    CreateServo2(link)
                Case "SERVO3"
                    CreateServo3(link)
                Case "STEP1"
                    CreateStep1(link)
                Case "STEP2"
                    CreateStep2(link)
                Case "STEP3"
                    CreateStep3(link)
                Case "ID"
                    CreateID(link)
                Case "RECEIVE"
                    CreateReceive(link)
                Case "REMOTE"
                    CreateRemote(link)
                Case "ENDREMOTE"
                    CreateEndRemote(link)
            End Select
            ' The buffer returns to the idle string after every pending click, even when the name
            ' matched no case, so one palette press inserts at most one card.
            SB_Buffer.Caption = SelectStr(IsLang, 1)
        End If
    End Sub

    Private Sub cRnd_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles cRnd.LinkPressed
        dragItem = "Random"
        ' A card's status text is the language string at its command number plus 100. The English
        ' name is then dragged as a copy and kept in dragItem.
        SB_Buffer.Caption = SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Over, Under and Or set AloneIf to True before starting the same kind of drag as Random.
    ''' </summary>
    Private Sub cOver_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles cOver.LinkPressed
        ' Kiểm tra xem Aloneif=true có nghĩa là sắp đi vào.....
        AloneIf = True
        dragItem = "Over"
        SB_Buffer.Caption = SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cUnder_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles cUnder.LinkPressed
        AloneIf = True
        dragItem = "Under"
        SB_Buffer.Caption = SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    Private Sub cOR_LinkPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles cOR.LinkPressed
        AloneIf = True
        dragItem = "Or"
        SB_Buffer.Caption = SelectStr(IsLang, LorriRel.GetCardCmdNumber(dragItem) + 100)
        DoDragDrop(dragItem, DragDropEffects.Copy)
    End Sub

    '-----------------------------------------------------------------------------------
    Private Sub SB_Copyright_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles SB_Copyright.ItemClick
    End Sub
End Class
