' Loads, saves, prints and edits a diagram of numbered cards. Each card node carries its sequence
' number as text in its Tag, and FindNode looks it up by that number. Consecutive numbers are
' joined by a single flow link. TSA files are parsed byte by byte into cards. The native format
' goes through the view's own load and save. After loading, pasting or converting, the code
' rebuilds links from the numbering and resets the undo history. cFile, DiagramModified,
' TotalCards and CardBuffer are shared with the rest of the form.
Imports MindFusion.Diagramming
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraBars
Partial Public Class FormLorriRel_Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private Sub RemoveAllLinks()
        On Error Resume Next
        Dim Cards As DiagramLink

        ' Pumps pending window messages for each link so the form stays responsive during long
        ' removals; On Error Resume Next lets the loop carry on past any error.
        For Each Cards In Diagram.Links
            System.Windows.Forms.Application.DoEvents()
            Diagram.Links.Remove(Cards)
        Next Cards
    End Sub

    Private Sub CreateAllLinks()
        On Error Resume Next
        Dim i As Integer, j As Integer
        Dim nShapeStart As ShapeNode
        Dim nShapeEnd As ShapeNode

        '2. 카드의 링크 구성
        TotalCards = Diagram.Nodes.Count
        ' Links card i to card i+1 only when i has no outgoing link yet. A missing start number is
        ' skipped, but a missing successor ends the chaining: with tags 1, 2, 3, 5 it makes 1→2
        ' and 2→3, then stops at i=3 because 4 is absent.
        For i = 1 To TotalCards - 1
            System.Windows.Forms.Application.DoEvents()
            nShapeStart = Diagram.FindNode(Trim(i.ToString))
            If Not Object.Equals(nShapeStart, Nothing) Then
                j = i + 1
                nShapeEnd = Diagram.FindNode(Trim(j.ToString))
                If Not Object.Equals(nShapeEnd, Nothing) Then
                    If nShapeStart.OutgoingLinks.Count = 0 Then CreateLink(nShapeStart, nShapeEnd, True, "ControlFlow")
                Else
                    Exit For
                End If
            End If
        Next
    End Sub

    'TSA 화일 로드
    Private Sub LoadTSAFile(ByVal fname As String)
        On Error Resume Next
        Dim x As Integer, y As Integer, i As Integer
        Dim bTS_Program() As Byte
        Dim nCards As Integer

        If Dir(fname, FileAttribute.Normal) = "" Then
            Exit Sub
        Else
            bTS_Program = My.Computer.FileSystem.ReadAllBytes(fname)
            ' The card count is a 16-bit little-endian value at bytes 25 and 26; for example, 44
            ' in byte 25 and 1 in byte 26 give 300 cards.
            nCards = bTS_Program(26) * 256 + bTS_Program(25)
            ' A file that can't be read, or holds fewer cards than it announces, is refused with a
            ' message and leaves a new program.
            If UBound(bTS_Program) < nCards * 4 + 31 Then MsgBox(SelectStr(IsLang, 14) & vbNewLine & fname, MsgBoxStyle.Critical, SelectStr(IsLang, 21)) : NewLorriRelProgram() : Exit Sub
            FormWaitCloseOK = False
            FormLorriRel_Wait.Show()

            '1. 독립 카드 구성
            Diagram.ClearAll()
            For i = 1 To nCards
                System.Windows.Forms.Application.DoEvents()
                ' Each card takes four bytes starting at index 32 for card 1. They hold two
                ' big-endian 16-bit values that are passed with the card number to CreateCard.
                x = bTS_Program(i * 4 + 28) * 256 + bTS_Program(i * 4 + 29)
                y = bTS_Program(i * 4 + 30) * 256 + bTS_Program(i * 4 + 31)
                CreateCard(IsLang(), i, x, y)
            Next i

            ' Cards are created without links; chaining happens only after all numbers exist, so
            ' CreateAllLinks can find every successor.
            RemoveAllLinks()
            CreateAllLinks()

            ReLocateCard()
            Diagram.RouteAllLinks()
            view.Refresh()
            cFile = fname
            DisplayCfile()
            DisplayTotalCard()
            FormWaitCloseOK = True

            '최초 버퍼 및 사용내역 구성
            ClearHistory()
            SaveHistory()
            SB_Buffer.Caption = SelectStr(IsLang, 1)
        End If
    End Sub

    '라이브러리에서 Load
    Public Sub LoadLorriRelProgram(ByVal Fname As String)
        On Error Resume Next
        If Trim(Fname) = String.Empty Then Exit Sub
        ' With On Error Resume Next active, a failed load does not throw; the Err.Number test on
        ' the next line is the only failure check.
        view.LoadFromFile(Fname)
        ' A file that can't be read is refused with a message and leaves a new program.
        If Err.Number <> 0 Then MsgBox(SelectStr(IsLang, 14) & vbNewLine & Fname, MsgBoxStyle.Critical, SelectStr(IsLang, 21)) : NewLorriRelProgram() : Exit Sub
        ' Card text is regenerated in the current language only when the diagram has at least two
        ' nodes.
        If Diagram.Nodes.Count >= 2 Then
            ConvertCardText(IsLang)
        End If
        cFile = Fname
        DisplayCfile()
        ReLocateCard()
        view.Refresh()
        DisplayTotalCard()
        '격자선 설정
        If SB_Color.Caption = "Grid" Or SB_Color.Caption = "격자" Or SB_Color.Caption = "グリッド" Then
            SetGrid(True)
        Else
            SetGrid(False)
        End If
        DiagramModified = False
        '최초 버퍼 및 사용내역 구성
        ClearHistory()
        SaveHistory()
        SB_Buffer.Caption = SelectStr(IsLang, 1)
    End Sub

    ''' <summary>
    ''' Maps the language caption to a one-letter code, falling back to "E" for any caption other
    ''' than Korean or Japanese.
    ''' </summary>
    Public Function Lang() As String
        Dim cAppLang As String

        Select Case BiLang.Caption
            Case "Korean"
                cAppLang = "K"
            Case "Japanese"
                cAppLang = "J"
            Case Else
                cAppLang = "E"
        End Select
        Lang = cAppLang
    End Function

    '프로그램 저장: ALLERIO-CARD 구조
    Public Sub SaveLorriRelProgram(ByVal Fname As String)
        On Error Resume Next

        '이름이 없으면 종료
        If Trim(Fname) = String.Empty Then Exit Sub

        ' DiagramModified is cleared only when the save succeeds; a failed save returns before the
        ' flag is touched.
        view.SaveToFile(Fname, True)
        ' A failed save is told, and the program stays unsaved.
        If Err.Number <> 0 Then MsgBox(SelectStr(IsLang, 14) & vbNewLine & Fname, MsgBoxStyle.Critical, SelectStr(IsLang, 21)) : Exit Sub
        DisplayCfile()
        DiagramModified = False
    End Sub

    '기능메뉴 실행
    Private Sub ExecuteAppAction(ByVal action As AppAction)
        On Error Resume Next
        Dim cFilter As String
        Dim cExt As String
        Dim font_K As Font, font_E As Font, font_J As Font

        Select Case action
            Case AppAction.FileNew
                ' New and Open both ask before discarding unsaved changes; answering No leaves the
                ' current diagram untouched.
                If DiagramModified Then
                    If Windows.Forms.MessageBox.Show(Me, SelectStr(IsLang, 2), SelectStr(IsLang, 3), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
                End If
                NewLorriRelProgram()
                DiagramModified = False
            Case AppAction.FileOpen
                If DiagramModified Then
                    If Windows.Forms.MessageBox.Show(Me, SelectStr(IsLang, 2), SelectStr(IsLang, 3), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
                End If
                cFilter = SelectStr(IsLang, 4)

                ofd.Filter = cFilter
                ofd.DefaultExt = "tcard"
                ofd.FileName = String.Empty
                If ofd.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                If Dir(Trim(ofd.FileName), FileAttribute.Normal) = "" Then Exit Sub
                cFile = Trim(ofd.FileName)

                '확장자가 TSA 이면....
                cExt = GetProgramExt(cFile)
                ' The extension test ignores case, so ".tsa" and ".TSA" both take the byte-level
                ' loader.
                If UCase(cExt) = "TSA" Then
                    LoadTSAFile(cFile)
                Else
                    LoadLorriRelProgram(cFile)
                End If
                DiagramModified = False
            Case AppAction.FileSave

                '확장자가 TSA 이면....
                cExt = GetProgramExt(cFile)
                ' The default name and TSA sources both force a Save dialog, so a native save
                ' never overwrites a TSA file. For a TSA source the suggested name is built from
                ' StripExt(cFile) plus ".tcard".
                If cFile = "noname.tcard" Or UCase(cExt) = "TSA" Then
                    cFilter = SelectStr(IsLang, 5)
                    sfd.Filter = cFilter
                    sfd.DefaultExt = "tcard"
                    If cFile = "noname.tcard" Then
                        sfd.FileName = cFile
                    Else
                        sfd.FileName = StripExt(cFile) + ".tcard"
                    End If
                    If sfd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    cFile = sfd.FileName
                    SaveLorriRelProgram(cFile)
                Else
                    SaveLorriRelProgram(cFile)
                End If
            Case AppAction.FileSaveAs
                'Save As 대화상자 생성
                cFilter = SelectStr(IsLang, 5)
                sfd.Filter = cFilter
                sfd.DefaultExt = "tcard"
                sfd.FileName = cFile
                If sfd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                cFile = sfd.FileName
                SaveLorriRelProgram(cFile)
            Case AppAction.FilePrint
                font_K = New Font("굴림", 10, FontStyle.Bold)
                font_E = New Font("Arial", 10, FontStyle.Bold)
                font_J = New Font("MS UI Gothic", 10, FontStyle.Bold)

                view.PrintOptions.RenderTarget = RenderTarget.Printer
                view.PrintOptions.EnableText = True
                view.PrintOptions.DocumentName = cFile
                view.PrintOptions.Scale = 100.0F
                view.PrintOptions.Margins.Left = 10
                view.PrintOptions.Margins.Right = 10
                view.PrintOptions.Margins.Top = 25
                view.PrintOptions.Margins.Bottom = 10
                view.PrintOptions.HeaderFormat = SelectStr(IsLang, 6)

                '폰트 설정
                Select Case IsLang()
                    Case "K"
                        view.Font = font_K
                    Case "J"
                        view.Font = font_J
                    Case Else
                        view.Font = font_E
                End Select

                '프린터 측정 단위 설정
                view.Diagram.MeasureUnit = System.Drawing.GraphicsUnit.Point

                'Print 선택
                view.Print()
                view.Diagram.MeasureUnit = System.Drawing.GraphicsUnit.Pixel
            Case AppAction.SetPort
                FormLorriRel_SetPort.ShowDialog()
            Case AppAction.ZoomIn
                view.ZoomIn()
                ' The status bar is refreshed after every zoom change so it shows the view's
                ' actual zoom factor.
                SB_ZoomFactor.Caption = view.ZoomFactor.ToString + "%"
            Case AppAction.ZoomOut
                view.ZoomOut()
                SB_ZoomFactor.Caption = view.ZoomFactor.ToString + "%"
            Case AppAction.Zoom100
                view.ZoomFactor = 100
                SB_ZoomFactor.Caption = view.ZoomFactor.ToString + "%"
        End Select
    End Sub

    Private Sub FormLorriRel_Main_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        If DiagramModified Then
            ' Answering No cancels the close, but SaveINI still runs either way.
            If Windows.Forms.MessageBox.Show(Me, SelectStr(IsLang, 2), SelectStr(IsLang, 3), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then e.Cancel = True
        End If

        '경로 저장
        SaveINI()
    End Sub

    Private Sub FormLorriRel_Main_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The Delete key clears DiagramSelectionRemoveOK; the code that reads this flag lies
        ' outside this file.
        If e.KeyCode = System.Windows.Forms.Keys.Delete Then
            DiagramSelectionRemoveOK = False
        End If
    End Sub

    '붙여넣기
    Private Sub PasteCard()
        On Error Resume Next
        Dim i As Integer, cCmd As Integer, cParam As Integer, tmpCmd As String, nCards As Integer
        Dim j As Integer
        Dim nShapeStart As ShapeNode
        tmpCmd = ""
        ' Paste needs exactly one selected link and no selected nodes; anything else clears the
        ' selection and does nothing.
        If Diagram.Selection.Nodes.Count <> 0 Or Diagram.Selection.Links.Count <> 1 Then Diagram.Selection.Clear() : Exit Sub
        ' CardBuffer(0) holds the number of buffered cards, and entries 1 to that number hold
        ' their command strings.
        nCards = Val(CardBuffer(0))
        If nCards < 1 Then Exit Sub
        ' The pasted cards take over the number of the selected link's destination card.
        j = Val(Diagram.Selection.Links(0).Destination.Tag)

        '1. 새로운 카드 삽입을 위해 기존 카드번호 조정
        TotalCards = Diagram.Nodes.Count
        Diagram.Links.Remove(Diagram.Selection.Links(0))
        ' Renumbering runs from the highest number down, so a card just shifted is never found and
        ' shifted again. With 5 cards, link 2→3 selected and 2 buffered: 5→7, 4→6, 3→5, and the
        ' new cards become 3 and 4.
        For i = TotalCards To j Step -1
            System.Windows.Forms.Application.DoEvents()
            nShapeStart = Diagram.FindNode(Trim(i.ToString))
            If Not Object.Equals(nShapeStart, Nothing) Then
                nShapeStart.Tag = Trim(Str(Val(nShapeStart.Tag) + nCards))
            End If
        Next

        '2. 버퍼에서 Paste
        For i = 1 To nCards
            System.Windows.Forms.Application.DoEvents()
            ' Each buffered string is split into command name and parameter, and the name is
            ' turned into a command number before the card is created.
            AnalyzeCommandString(CardBuffer(i), tmpCmd, cParam)
            cCmd = LorriRel.GetCardCmdNumber(tmpCmd)
            CreateCard(IsLang(), j + i - 1, cCmd, cParam)
        Next i

        '3. 삽입한 카드와 관련된 링크 구성
        RemoveAllLinks()
        CreateAllLinks()
        PlayWave(WAVEINDEX_INSERT)

        '4. 클릭된 카드에서 링크를 정렬하고 현재 View 를 리프레쉬
        ReLocateCard()
        Diagram.RouteAllLinks()
        view.Refresh()

        '5. 총 카드수 표시
        DisplayTotalCard()
        SaveHistory()
    End Sub

    '카드 명령어 변환
    Private Sub ConvertCard()
        On Error Resume Next
        Dim nShapeStart As ShapeNode
        nShapeStart = Diagram.FindNode("1")
        If Object.Equals(nShapeStart, Nothing) Then Exit Sub
        ' If card 1 reads "START", the text is converted into the current language; otherwise it
        ' is converted to English.
        If nShapeStart.Text = "START" Then
            ConvertCardText(IsLang)
        Else
            ConvertCardText("E")
        End If
        SaveHistory()
        DiagramModified = True
    End Sub

    Private Sub ConvertCardText(ByVal ConvertLang As String)
        Dim cCmd As Integer, cParam As Integer, tmpCmd As String
        Dim j As Integer
        Dim nShapeStart As ShapeNode
        Dim font_K As Font, font_E As Font, font_J As Font
        tmpCmd = ""
        font_K = New Font("굴림", 10, FontStyle.Bold)
        font_E = New Font("Arial", 10, FontStyle.Bold)
        font_J = New Font("MS UI Gothic", 10, FontStyle.Bold)

        TotalCards = Diagram.Nodes.Count
        ' Text is rebuilt from the command string kept in each node's layout traits, not from the
        ' displayed text, so repeated conversions do not compound.
        For j = 1 To TotalCards
            System.Windows.Forms.Application.DoEvents()
            nShapeStart = Diagram.FindNode(Trim(j.ToString))
            If Not Object.Equals(nShapeStart, Nothing) Then
                '1. 명령어 추출
                AnalyzeCommandString(nShapeStart.LayoutTraits.Item(CommandStrings), tmpCmd, cParam)

                '2. 카드번호 추출
                cCmd = LorriRel.GetCardCmdNumber(tmpCmd)

                '3. 화면 표시
                Select Case ConvertLang
                    Case "K"
                        nShapeStart.Font = font_K
                    Case "J"
                        nShapeStart.Font = font_J
                    Case Else
                        nShapeStart.Font = font_E
                End Select

                nShapeStart.Text = CreateCardText(ConvertLang, cCmd, cParam)
            End If
        Next
    End Sub

End Class
