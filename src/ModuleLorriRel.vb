' Shared helpers for a card-based diagram editor. They play sound files, cut file names apart,
' keep undo/redo snapshots of the main form's diagram, save window and serial-port settings to an
' INI file, find serial ports through WMI, and return interface text by language code. Undo/redo
' works as a numbered file chain: SaveHistory writes snapshot N in the startup "history" folder,
' UndoHistory and RedoHistory move HistoryCurrent within 1..HistoryStep and reload through
' LoadHistory, and ClearHistory empties the folder and resets both counters. PCCommPortName is
' filled by LoadINI and written back by SaveINI.
Option Explicit On

Imports MindFusion.Diagramming

Module ModuleLorriRel
  ''' <summary>
  ''' The ANSI entry point is used, so the String lParam is marshalled as an ANSI string buffer.
  ''' </summary>
  Private Declare Function SendMessage Lib "user32.dll" _
  Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, _
  ByVal wParam As Integer, ByVal lParam As String) As Integer
  Declare Function LockWindowUpdate Lib "user32" (ByVal hwndLock As Int32) As Int32
  Const WM_KEYDOWN As Integer = &H100
  Const WM_KEYUP As Integer = &H101
  Const WM_CHAR As Integer = &H102
  ''' <summary>
  ''' Key into each diagram node's LayoutTraits. SaveHistory upper-cases the stored value and
  ''' compares it with "START" and "END" to tell the two terminal cards apart from all other cards.
  ''' </summary>
  Private Const CommandStrings As String = "CS"  'Command Strings Index Name in .LayoutTraits.Item

  '=============================================================
  Public Const WAVEINDEX_START As Int32 = 0
  Public Const WAVEINDEX_BALLOON As Int32 = 1
  Public Const WAVEINDEX_CHORD As Int32 = 2
  Public Const WAVEINDEX_DING As Int32 = 3
  Public Const WAVEINDEX_EXCLAMATION As Int32 = 4
  Public Const WAVEINDEX_INSERT As Int32 = 5
  Public Const WAVEINDEX_RECYCLE As Int32 = 6
  '=============================================================
  Public PCCommPortName As String = "COM1"
  ''' <summary>
  ''' Loaded from and saved to the INI "Setting" section as "PortTimeOut", with 3000 as the default
  ''' in both places.
  ''' </summary>
  Public PCCommPortTimeOut As Int32 = 3000
  Public cDir As String = "C:\"
  Public cFile As String = "noname.tcard"
  ''' <summary>
  ''' The snapshot number currently shown. Undo and redo keep it between 1 and HistoryStep, and 0
  ''' means no numbered snapshot has been taken.
  ''' </summary>
  Public HistoryCurrent As Int64 = 0
  ''' <summary>
  ''' Highest snapshot number in the active undo chain. Slot 0 is kept for SaveCurrent and
  ''' LoadCurrent and is never counted here.
  ''' </summary>
  Public HistoryStep As Int64 = 0
  Public CardBuffer(0) As String
  '=============================================================
  Public ProgramStart As Boolean = False

  ''' <summary>
  ''' Builds "&lt;startup&gt;\sound\&lt;name&gt;.wav" from the index. An index outside 0..6 returns
  ''' without playing anything.
  ''' </summary>
  Public Sub PlayWave(ByVal WaveIndex As Int32)
    Dim WaveFile As String
    Dim WaveName As String
    WaveFile = Application.StartupPath
    If Right$(WaveFile, 1) <> "\" Then WaveFile = WaveFile & "\"
    WaveFile = WaveFile & "sound\"
    WaveName = ""
    Select Case WaveIndex
      Case WAVEINDEX_START
        WaveName = "start.wav"
      Case WAVEINDEX_BALLOON
        WaveName = "balloon.wav"
      Case WAVEINDEX_CHORD
        WaveName = "chord.wav"
      Case WAVEINDEX_DING
        WaveName = "ding.wav"
      Case WAVEINDEX_EXCLAMATION
        WaveName = "exclamation.wav"
      Case WAVEINDEX_INSERT
        WaveName = "insert.wav"
      Case WAVEINDEX_RECYCLE
        WaveName = "recycle.wav"
      Case Else
        Exit Sub
    End Select
    WaveFile = WaveFile & WaveName
    My.Computer.Audio.Play(WaveFile)
  End Sub

  ''' <summary>
  ''' Returns the text after the last "/" by stepping InStr forward from each slash it finds. For
  ''' example, "a/b/c.wav" gives "c.wav", input with no slash comes back unchanged, and a trailing
  ''' slash gives "".
  ''' </summary>
  Public Function StripWeb(ByVal t As String) As String
    Dim PosChar As Int32
    Dim oldPosChar As Int32
    Dim w As String
    w = t
    PosChar = InStr(t, "/")
    Do Until PosChar = 0
      oldPosChar = PosChar
      PosChar = InStr(oldPosChar + 1, t, "/")
    Loop
    If oldPosChar > 0 Then w = Mid(t, oldPosChar + 1)
    StripWeb = w
  End Function

  ''' <summary>
  ''' Simulates one keystroke on the window: key-down with the virtual-key code, WM_CHAR with the
  ''' character code, then key-up. When CtrlKey is set, the sequence is wrapped in Control
  ''' (&amp;H11) down and up. SendMessage is synchronous, so each message is handled before the next
  ''' one is sent.
  ''' </summary>
  Public Sub SendKeyMessage(ByVal hwnd As Integer, ByVal CtrlKey As Boolean, ByVal KeysCode As Integer, ByVal KeyCode As Integer)
    If CtrlKey Then SendMessage(hwnd, WM_KEYDOWN, &H11, "0")
    SendMessage(hwnd, WM_KEYDOWN, KeysCode, "0")
    SendMessage(hwnd, WM_CHAR, KeyCode, "0")
    SendMessage(hwnd, WM_KEYUP, KeysCode, "0")
    If CtrlKey Then SendMessage(hwnd, WM_KEYUP, &H11, "0")
  End Sub

  ''' <summary>
  ''' Deletes the whole history folder for good, including slot 0, and recreates it empty. The
  ''' counters are reset so the next SaveHistory writes snapshot 1.
  ''' </summary>
  Public Sub ClearHistory()
    Dim Path As String
    Path = Application.StartupPath
    If Right$(Path, 1) <> "\" Then Path = Path & "\"
    Path = Path & "history"
    If System.IO.Directory.Exists(Path) = True Then
      My.Computer.FileSystem.DeleteDirectory(Path, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
    End If
    My.Computer.FileSystem.CreateDirectory(Path)
    HistoryCurrent = 0
    HistoryStep = 0
  End Sub

  ''' <summary>
  ''' Takes a snapshot only when every card is connected: START needs an outgoing link, END needs an
  ''' incoming link, and every other card needs both. On Error Resume Next means a failure anywhere,
  ''' including the save itself, is skipped silently.
  ''' </summary>
  Public Sub SaveHistory()
    On Error Resume Next
    Dim Diagram_Enable As Boolean = True
    With FormLorriRel_Main.Diagram
      Dim s As MindFusion.Diagramming.DiagramNode
      For Each s In .Nodes
        ' Keeps the interface responsive while large diagrams are checked.
        Application.DoEvents()
        If UCase(s.LayoutTraits.Item(CommandStrings)) = "START" Then
          If s.OutgoingLinks.Count = 0 Then
            Diagram_Enable = False
            Exit For
          Else
            ' A connected START card skips the general both-directions test below, because a START
            ' card has no incoming link.
            Continue For
          End If
        End If
        If UCase(s.LayoutTraits.Item(CommandStrings)) = "END" Then
          If s.IncomingLinks.Count = 0 Then
            Diagram_Enable = False
            Exit For
          Else
            ' A connected END card skips the general test in the same way, because it has no
            ' outgoing link.
            Continue For
          End If
        End If
        If (s.IncomingLinks.Count = 0) Or (s.OutgoingLinks.Count = 0) Then
          Diagram_Enable = False
          Exit For
        End If
      Next s
    End With
    If Not Diagram_Enable Then Exit Sub
    Dim Path As String
    Path = Application.StartupPath
    If Right$(Path, 1) <> "\" Then Path = Path & "\"
    Path = Path & "history"
    ' The new number is always one past the current position, so any redo steps beyond it are
    ' dropped. For example, with step 5 and current 3 after two undos, saving writes snapshot 4,
    ' and step becomes 4, so the old snapshot 5 can no longer be reached by redo.
    HistoryStep = HistoryCurrent + 1
    HistoryCurrent = HistoryStep
    Dim FileName As String
    If Not (System.IO.Directory.Exists(Path)) Then System.IO.Directory.CreateDirectory(Path)
    FileName = Path & "\allerio_card_history." & Trim(HistoryStep.ToString())
    ' Any old file with this number is removed first, so the diagram save starts from a fresh
    ' file.
    If System.IO.File.Exists(FileName) = True Then System.IO.File.Delete(FileName)
    FormLorriRel_Main.Diagram.SaveToFile(FileName)
  End Sub

  ''' <summary>
  ''' Writes slot 0, which sits outside the undo chain. The counters are left unchanged and the
  ''' diagram is not checked for connections.
  ''' </summary>
  Public Sub SaveCurrent()
    Dim Path As String
    Path = Application.StartupPath
    If Right$(Path, 1) <> "\" Then Path = Path & "\"
    Path = Path & "history"
    Dim FileName As String
    FileName = Path & "\allerio_card_history.0"
    If Not (System.IO.Directory.Exists(Path)) Then System.IO.Directory.CreateDirectory(Path)
    If System.IO.File.Exists(FileName) = True Then System.IO.File.Delete(FileName)
    FormLorriRel_Main.Diagram.SaveToFile(FileName)
  End Sub

  ''' <summary>
  ''' Loads the snapshot HistoryCurrent points to, but only when it lies within 1..HistoryStep. If
  ''' the file is missing, the diagram is left unchanged.
  ''' </summary>
  Public Sub LoadHistory()
    If HistoryCurrent > HistoryStep Then Exit Sub
    If HistoryCurrent < 1 Then Exit Sub
    Dim Path As String
    Path = Application.StartupPath
    If Right$(Path, 1) <> "\" Then Path = Path & "\"
    Path = Path & "history"
    Dim FileName As String
    FileName = Path & "\allerio_card_history." & Trim(HistoryCurrent.ToString())
    If System.IO.File.Exists(FileName) = True Then FormLorriRel_Main.Diagram.LoadFromFile(FileName)
  End Sub

  ''' <summary>
  ''' Restores the slot-0 snapshot written by SaveCurrent, if that file exists.
  ''' </summary>
  Public Sub LoadCurrent()
    Dim Path As String
    Path = Application.StartupPath
    If Right$(Path, 1) <> "\" Then Path = Path & "\"
    Path = Path & "history"
    Dim FileName As String
    FileName = Path & "\allerio_card_history.0"
    If System.IO.File.Exists(FileName) = True Then FormLorriRel_Main.Diagram.LoadFromFile(FileName)
  End Sub

  ''' <summary>
  ''' Steps back one snapshot. For example, current 3 becomes 2 and loads file .2. At current 1 the
  ''' value would drop to 0, so it is clamped back to 1 and nothing is reloaded, which makes
  ''' snapshot 1 the oldest state undo can reach.
  ''' </summary>
  Public Sub UndoHistory()
    HistoryCurrent = HistoryCurrent - 1
    If HistoryCurrent < 1 Then
      HistoryCurrent = 1
    Else
      LoadHistory()
    End If
  End Sub

  ''' <summary>
  ''' Steps forward one snapshot. When current already equals HistoryStep, it is clamped there and
  ''' nothing is reloaded.
  ''' </summary>
  Public Sub RedoHistory()
    HistoryCurrent = HistoryCurrent + 1
    If HistoryCurrent > HistoryStep Then
      HistoryCurrent = HistoryStep
    Else
      LoadHistory()
    End If
  End Sub

  ''' <summary>
  ''' Returns everything before the last backslash, for example "C:\p\a.tcard" gives "C:\p". A name
  ''' with no backslash, or with one only at position 1, gives "".
  ''' </summary>
  Public Function GetDir(ByVal CompleteFname As String) As String
    Dim Str As String = String.Empty
    Dim PosChar As Int32
    Str = CompleteFname
    PosChar = InStrRev(Str, "\")
    If PosChar > 1 Then
      Str = Left(Str, PosChar - 1)
    Else
      Str = ""
    End If
    GetDir = Str
  End Function

  ''' <summary>
  ''' Returns the text after the last backslash, for example "C:\p\a.tcard" gives "a.tcard". Input
  ''' with no backslash comes back unchanged.
  ''' </summary>
  Public Function StripPath(t As String) As String
    Dim p        As Integer
    Dim PosChar      As Integer
    Dim r       As String '/* stripped filespec */
    r = t
    PosChar = InStr(t, "\")
    Do Until PosChar = 0
      p = PosChar
      PosChar = InStr(p + 1, t, "\")

    Loop
    If p > 0 Then r = Mid$(t, p + 1)

    StripPath = r
  End Function

  ''' <summary>
  ''' Cuts from the last dot onward, for example "a.tcard" gives "a" and ".tcard" gives "". Text
  ''' with no dot comes back unchanged.
  ''' </summary>
  Public Function StripExt(t As String) As String
    Dim PosChar As Integer
    Dim Str As String = String.Empty
    PosChar = InStrRev(t, ".")
    If PosChar >= 1 Then
      Str = Left(t, PosChar - 1)
    Else
      Str = t
    End If

    StripExt = Str
  End Function

  ''' <summary>
  ''' Removes the path, then keeps the text before the last dot: "C:\p\noname.tcard" gives "noname".
  ''' The dot must come after the first character, so "noname" or ".ini" give "".
  ''' </summary>
  Public Function GetProgramName(ByVal CompleteFname As String) As String
    Dim Str As String = String.Empty
    Dim PosChar As Int32
    Str = StripPath(CompleteFname)
    PosChar = InStrRev(Str, ".")
    If PosChar > 1 Then
      Str = Left(Str, PosChar - 1)
    Else
      Str = ""
    End If
    GetProgramName = Str
  End Function

  ''' <summary>
  ''' Uses the same path and dot rules as GetProgramName but keeps what follows the dot:
  ''' "noname.tcard" gives "tcard", and a name with no usable dot gives "".
  ''' </summary>
  Public Function GetProgramExt(ByVal CompleteFname As String) As String
    Dim Str As String = String.Empty
    Dim PosChar As Int32
    Str = StripPath(CompleteFname)
    PosChar = InStrRev(Str, ".")
    If PosChar > 1 Then
      Str = Mid(Str, PosChar + 1)
    Else
      Str = ""
    End If
    GetProgramExt = Str
  End Function

  ''' <summary>
  ''' Shows texts 19 and 20 on separate lines, with text 21 as the caption, all in the current
  ''' language.
  ''' </summary>
  Public Sub PortError()
    Dim Msg As String = SelectStr(IsLang, 19) & vbCrLf
    Msg = Msg & SelectStr(IsLang, 20)
    MsgBox(Msg, MsgBoxStyle.Critical, SelectStr(IsLang, 21))
  End Sub

  ''' <summary>
  ''' Reads "allerio.ini" from the startup folder. Val turns a non-numeric entry into 0 instead of
  ''' raising an error.
  ''' </summary>
  Public Sub LoadINI()
    Dim Str As String = String.Empty
    Dim TempStr As String = String.Empty
    Dim INI As ClassINI
    INI = New ClassINI
    Str = Application.StartupPath
    If Right$(Str, 1) <> "\" Then Str = Str & "\"
    Str = Str & "allerio.ini"
    INI.SetFile(Str)

    TempStr = "AlleRio-Card_Windows"
    FormLorriRel_Main.Left = CInt(Val(INI.GetString(TempStr, "Left", "0")))
    FormLorriRel_Main.Top = CInt(Val(INI.GetString(TempStr, "Top", "0")))
    FormLorriRel_Main.Width = CInt(Val(INI.GetString(TempStr, "Width", "1000")))
    FormLorriRel_Main.Height = CInt(Val(INI.GetString(TempStr, "Height", "700")))
    ' The stored number is applied directly as the form's window state.
    FormLorriRel_Main.WindowState = CInt(Val(INI.GetString(TempStr, "State", "0")))
    FormLorriRel_Main.panelContainer2.Width = CInt(Val(INI.GetString(TempStr, "PanelSize", "120")))

    TempStr = "Setting"
    PCCommPortName = INI.GetString(TempStr, "ControllerPort", "COM:None")
    If PCCommPortName = "COM:None" Then
      ' With no saved port, the first USB serial port WMI reports is chosen. The result can be
      ' "None" when no such port is found.
      PCCommPortName = ChoiceBestCommPort()
    End If
    PCCommPortTimeOut = CInt(Val(INI.GetString(TempStr, "PortTimeOut", "3000")))
    FormLorriRel_Main.SB_PORT.Caption = PCCommPortName
  End Sub

  ''' <summary>
  ''' Writes the same keys LoadINI reads, so the two must stay in step.
  ''' </summary>
  Public Sub SaveINI()
    Dim IniFile As String = String.Empty
    Dim TempStr As String = String.Empty
    Dim INI As ClassINI
    INI = New ClassINI
    IniFile = Application.StartupPath
    If Right$(IniFile, 1) <> "\" Then IniFile = IniFile & "\"
    IniFile = IniFile & "allerio.ini"
    INI.SetFile(IniFile)

    TempStr = "AlleRio-Card_Windows"
    ' Str puts a leading space before non-negative numbers, and Trim removes it before writing.
    INI.WriteString(TempStr, "State", Trim(Str(FormLorriRel_Main.WindowState)))
    ' The state is saved first and the form is then set to Normal, so the position and size
    ' written next are the normal bounds rather than maximized or minimized ones. Reordering these
    ' lines would save the wrong geometry.
    FormLorriRel_Main.WindowState = FormWindowState.Normal
    INI.WriteString(TempStr, "Left", Trim(Str(FormLorriRel_Main.Left)))
    INI.WriteString(TempStr, "Top", Trim(Str(FormLorriRel_Main.Top)))
    INI.WriteString(TempStr, "Width", Trim(Str(FormLorriRel_Main.Width)))
    INI.WriteString(TempStr, "Height", Trim(Str(FormLorriRel_Main.Height)))
    INI.WriteString(TempStr, "PanelSize", Trim(Str(FormLorriRel_Main.panelContainer2.Width)))

    TempStr = "Setting"
    INI.WriteString(TempStr, "ControllerPort", PCCommPortName)
    INI.WriteString(TempStr, "PortTimeOut", Trim(Str(PCCommPortTimeOut)))
  End Sub

  ''' <summary>
  ''' SelectStr recognises only "K" and "J"; any other code returns English text.
  ''' </summary>
  Public Function IsLang() As String
    IsLang = FormLorriRel_Main.Lang()
  End Function

  ''' <summary>
  ''' Scans Plug and Play device names for "(COM" and keeps the port part. For example, "USB Serial
  ''' Port (COM3)" becomes "(COM3)" and then "COM3" once the first and last characters are removed.
  ''' </summary>
  Public Sub SearchCommPort(ByRef TotalCommPort As Int32, ByRef CommPortName() As String)
    Dim i As Int32 = 0
    Try
      ' 장치 관리자에 시리얼 포트 있다
      Dim objSearcher As System.Management.ManagementObjectSearcher = _
                   New System.Management.ManagementObjectSearcher( _
                   "root\CIMV2", "SELECT * FROM Win32_PnPEntity")

      ' 모든 시리얼 포트에 대한 루프
      Dim queryCollection As System.Management.ManagementObjectCollection = objSearcher.Get()
      For Each objItem As System.Management.ManagementObject In queryCollection
        ' "com"을 찾아라
        ' 다음은 장치 관리자에서 전형적인 모양 "통신 포트 COM'번호'."
        Dim s As String = CType(objItem.Properties("Name").Value, String)
        ' InStr is 1-based and returns 0 when the text is absent, so devices without a COM port
        ' are skipped.
        Dim Pos As Int32 = InStr(s, "(COM")
        If Pos > 0 Then
          ' COM 문자열 비트를 자른다
          s = Mid(s, Pos)

          ' 포트 번호 앞 및 뒤에 "("와")"을 제거
          s = Mid(s, 2, s.Length - 2).Trim()
          ' At most 32 names are stored at indexes 0..31, so the caller's array must have at least
          ' 32 slots.
          If i >= 32 Then Exit For
          CommPortName(i) = s
          i = i + 1
        End If
      Next

      ' When no port is found the count is set to 0. If a ManagementException is caught,
      ' TotalCommPort keeps the caller's value.
      If i = 0 Then
        TotalCommPort = 0
        Exit Sub
      End If
      TotalCommPort = i
      If TotalCommPort > 32 Then
        TotalCommPort = 32
      End If

    Catch ex As System.Management.ManagementException
      ' 사용자가 아마도 Windows 2000 이상을 실행하지 않는다.
    End Try
  End Sub

  ''' <summary>
  ''' Asks root\WMI for serial port names and returns the upper-cased port of the first entry whose
  ''' InstanceName starts with "USB". Otherwise it returns "None"; On Error Resume Next also turns
  ''' query failures into "None".
  ''' </summary>
  Public Function ChoiceBestCommPort() As String
    On Error Resume Next
    Dim objWMIService As System.Management.ManagementObjectSearcher
    Dim objItems As System.Management.ManagementObjectCollection
    Dim objItem As System.Management.ManagementObject = Nothing
    Dim Str As String = "None"

    objWMIService = New System.Management.ManagementObjectSearcher("root\WMI", "SELECT InstanceName, PortName FROM MSSerial_PortName")
    objItems = objWMIService.Get()
    For Each objItem In objItems
      If Left(objItem("InstanceName").ToString(), 3) = "USB" Then
        Str = UCase(objItem("PortName").ToString())
        Exit For
      End If
    Next
    objWMIService.Dispose()
    objWMIService = Nothing
    objItem.Dispose()
    objItem = Nothing
    ChoiceBestCommPort = Str
  End Function

  ''' <summary>
  ''' Checks the name against the system port list, ignoring case. It then opens and closes
  ''' that port with 100 ms pauses. Any exception gives False.
  ''' </summary>
  Public Function UseCommPort(ByVal CommPortStr As String) As Boolean
    ' Yes holds the real result. UseCommPort is first used only to mark that the name was found in
    ' the system list, and is then overwritten by Yes at the end.
    Dim Yes As Boolean = False
    UseCommPort = False
    Dim i As Int32
    Try
      Dim TotalPort As Int32 = My.Computer.Ports.SerialPortNames.Count
      If TotalPort = 0 Then
        Yes = False
      Else
        For i = 0 To (TotalPort - 1)
          If My.Computer.Ports.SerialPortNames(i).ToLower = CommPortStr.ToLower Then
            UseCommPort = True
            Exit For
          End If
        Next
      End If
      If UseCommPort Then
        ' Using disposes the port even if opening it throws, so an exception only changes the
        ' result to False.
        Using sp As System.IO.Ports.SerialPort = My.Computer.Ports.OpenSerialPort(CommPortStr)
          If Not sp.IsOpen Then sp.Open()
          System.Threading.Thread.Sleep(100)
          If sp.IsOpen Then sp.Close()
          System.Threading.Thread.Sleep(100)
          Yes = True
        End Using
      End If
    Catch ex As Exception
      Yes = False
    End Try
    UseCommPort = Yes
  End Function

  ''' <summary>
  ''' Looks up text first by language code, then by number. Numbers 1–21 are fixed interface texts,
  ''' 100–199 read card command text at CardCmd(n-100), and 200–299 read CardTxt(n-200), using the
  ''' field for the language. For example, ("J", 105) returns CardCmd(5).StrJpn. Any other number
  ''' returns "".
  ''' </summary>
  Public Function SelectStr(ByVal LangStr As String, ByVal StrNum As Int32) As String
    Dim Str As String = ""
    Select Case LangStr
      Case "K" '한국어
        Select Case StrNum
          Case 1
            Str = "비어있음"
          Case 2
            Str = "프로그램이 변경되었습니다. 저장하지 않고 계속 진행하시겠습니까 ?"
          Case 3
            Str = "확인"
          Case 4
            ' File-dialog filter: pairs of display text and pattern separated by "|".
            Str = "ALLERIO Card 프로그램 (*.tcard)|*.tcard|TAMI Studio 프로그램 (*.tsa)|*.tsa|모든 파일 (*.*)|*.*"
          Case 5
            Str = "ALLERIO Card 프로그램 (*.tcard)|*.tcard|모든 파일 (*.*)|*.*"
          Case 6
            Str = "<%D> - %P 페이지"
          Case 7
            Str = "시작과 종료 카드는 삭제할 수 없습니다."
          Case 8
            Str = "확인"
          Case 9
            Str = "카드를 삭제하시겠습니까 ?"
          Case 10
            Str = "삭제"
          Case 11
            Str = "프로그램에서 사용하는 명령어 카드는 250장을 넘을 수 없습니다."
          Case 12
            Str = "격자"
          Case 13
            Str = "흰색"
          Case 14
            Str = "에러 !"
          Case 15
            Str = "성공"
          Case 16
            Str = "카드"
          Case 17
            Str = "총 카드수 : "
          Case 18
            ' A help file path relative to the program, chosen per language.
            Str = "help\allerio-card_k.chm"
          Case 19
            Str = "포트 오류 !"
          Case 20
            Str = "포트 확인 후 재설정합니다."
          Case 21
            Str = "오류"
          ' These ranges index arrays on the main form's LorriRel object, so that object must be
          ' set up before these numbers are requested.
          Case 100 To 199
            Str = FormLorriRel_Main.LorriRel.CardCmd(StrNum - 100).StrKor
          Case 200 To 299
            Str = FormLorriRel_Main.LorriRel.CardTxt(StrNum - 200).StrKor
        End Select
      Case "J" '일본어
        Select Case StrNum
          Case 1
            Str = "空"
          Case 2
            Str = "このプログラムは修正されました。 保存しないで終了しますか？"
          Case 3
            Str = "確認"
          Case 4
            Str = "ALLERIO Card プログラム (*.tcard)|*.tcard|TAMI Studio プログラム (*.tsa)|*.tsa|全てのファイル (*.*)|*.*"
          Case 5
            Str = "ALLERIO Card プログラム (*.tcard)|*.tcard|全てのファイル (*.*)|*.*"
          Case 6
            Str = "<%D> - %P ページ"
          Case 7
            Str = "スタートまたはエンドの命令語カードは削除できません。"
          Case 8
            Str = "警告"
          Case 9
            Str = "命令語カードを削除しますか？"
          Case 10
            Str = "削除"
          Case 11
            Str = "プログラムにおいて命令語カードの数は最大２５０枚までです。"
          Case 12
            Str = "グリッド"
          Case 13
            Str = "白"
          Case 14
            Str = "エラー !"
          Case 15
            Str = "成功"
          Case 16
            Str = "枚"
          Case 17
            Str = "命令語カード総数 : "
          Case 18
            Str = "help\allerio-card_j.chm"
          Case 19
            Str = "ポートエラー"
          Case 20
            Str = "ポートを確認後、正しく設定してください。"
          Case 21
            Str = "エラー"
          Case 100 To 199
            Str = FormLorriRel_Main.LorriRel.CardCmd(StrNum - 100).StrJpn
          Case 200 To 299
            Str = FormLorriRel_Main.LorriRel.CardTxt(StrNum - 200).StrJpn
        End Select
      ' Any language code other than "K" or "J" falls through to these English texts.
      Case Else
        Select Case StrNum
          Case 1
            Str = "Empty"
          Case 2
            Str = "This program is modified. Do you want to continue ?"
          Case 3
            Str = "Verify"
          Case 4
            Str = "ALLERIO Card Program (*.tcard)|*.tcard|TAMI Studio Program (*.tsa)|*.tsa|All Files (*.*)|*.*"
          Case 5
            Str = "ALLERIO Card Program (*.tcard)|*.tcard|All Files (*.*)|*.*"
          Case 6
            Str = "<%D> - %P Page"
          Case 7
            Str = "START or END card can't delete."
          Case 8
            Str = "Warning"
          Case 9
            Str = "Delete card ?"
          Case 10
            Str = "Delete"
          Case 11
            Str = "Command cards in a program can't be used for more than 250."
          Case 12
            Str = "Grid"
          Case 13
            Str = "White"
          Case 14
            Str = "Error !"
          Case 15
            Str = "Success"
          Case 16
            Str = "Cards"
          Case 17
            Str = "Total Cards : "
          Case 18
            Str = "help\allerio-card.chm"
          Case 19
            Str = "Port Error !"
          Case 20
            Str = "Check and reset port."
          Case 21
            Str = "Error"
          Case 100 To 199
            Str = FormLorriRel_Main.LorriRel.CardCmd(StrNum - 100).StrEng
          Case 200 To 299
            Str = FormLorriRel_Main.LorriRel.CardTxt(StrNum - 200).StrEng
        End Select

    End Select
    SelectStr = Str
  End Function

End Module
