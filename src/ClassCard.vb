' Holds the card command table and a small text compiler that turns typed program lines into pairs
' of command byte and parameter byte. InitCommandCode fills CardCmd and CardTxt at indices 0 to 45
' and then sets the default values, so it must run before Compile or GetCardCmdNumber can match
' any name. Compile calls Make_Line, which splits the text into the 1-based Linetxt array.
' MakeObjCode then checks each line against CardCmd and appends pairs to CommandObjCode through
' AddCode. It stops at the first bad line and leaves a negative Errorcode. MakeCardToCommandString
' builds the reverse input: it joins the command string stored on each diagram node of the main
' form into CR LF separated text that Compile can read.
Imports MindFusion.Diagramming

Public Class ClassCard

    ''' <summary>
    ''' Each member's value is the index of that command in CardCmd and CardTxt, not the byte sent
    ''' to the device. For example, Card_ID counts up to 21 and MakeObjCode compares it with the
    ''' matched index cmdnum. Inserting a member shifts every later value, so the table indices must
    ''' move with it.
    ''' </summary>
    Public Enum cmdCardType
        Card_Dumy = 0
        Card_Start = 1
        Card_On
        Card_Off
        Card_In
        Card_Delay
        Card_Servo1
        Card_Servo2
        Card_Servo3
        Card_Label
        Card_Goto
        Card_For
        Card_Next
        Card_End
        Card_DC_CW
        Card_DC_CCW
        Card_If
        Card_EndIf
        Card_Else
        Card_Rx
        Card_Remocon
        Card_ID
        Card_EndRemocon
        Card_Go
        Card_Back
        Card_Left
        Card_Right
        Card_Stop
        Card_AD
        Card_Set
        Card_DC_STOP

        Card_Step1
        Card_Step2
        Card_Step3

        Card_Delay100
        Card_SW
        Card_IR

        '  10진카드는 속도는 1~5 까지 2개12345D(속도-1값세팅)
        Card_SPEED0
        Card_SPEED1
        Card_Speed
        Card_Select
        Card_Sound
        Card_Rnd

        Card_Over
        Card_Under
        Card_Or
    End Enum

    ''' <summary>
    ''' These values are stored as Integer in CardCommandType.ColorType.
    ''' </summary>
    Public Enum CardColor
        _Blue = 0
        _Gray
        _Green
        _Red
        _Sky
        _Violet
        _Yellow
    End Enum

    Structure CardCommandType
        ''' <summary>
        ''' Code is the byte written to CmdCodeNum for this command. ParaMin and ParaMax form an
        ''' inclusive range that MakeObjCode checks only when ParaUseOK is True.
        ''' </summary>
        Public Code As Byte
        Public StrEng As String
        Public StrKor As String
        Public StrJpn As String
        Public ParaUseOK As Boolean
        Public ParaMax As Integer
        Public ParaMin As Integer
        Public ColorType As Integer
        Public NoCard As Boolean
        ''' <summary>
        ''' DefaultValue is filled by Initialize_Defaultvalue, which runs at the end of
        ''' InitCommandCode.
        ''' </summary>
        Public DefaultValue As Integer
    End Structure


    ''' <summary>
    ''' The CardCmd and CardTxt arrays take their size (0 to 45) from this field's value when the
    ''' instance is built. Every lookup loop runs from 1 to this field, so it must not grow past
    ''' that size. Slot 0 is never searched.
    ''' </summary>
    Public Total_Command As Integer = 45 '실제 사용 커맨드 개수
    ''' <summary>
    ''' This key reads each diagram node's LayoutTraits entry in MakeCardToCommandString.
    ''' </summary>
    Private Const CommandStrings As String = "CS"

    Public CardCmd(Total_Command) As CardCommandType


    '--------------------------------------------------------------------
    'Text to ObjectCode Region

    'TEXT 입력용 명령어
    Structure CardTextType
        ''' <summary>
        ''' These are the text-entry spellings. Parameter commands end in "=", and some have a space
        ''' before it, such as "SERVO1 =". MakeObjCode does not read them. It trims the part before
        ''' "=" and matches it against the CardCmd names, so both spellings parse the same way.
        ''' </summary>
        Public StrEng As String
        Public StrKor As String
        Public StrJpn As String
    End Structure

    '사용되는 명령어는 총 45개이지만, sound를 위해서 가변인수 사용 (sound ="" 포함하여)
    Public CardTxt(Total_Command) As CardTextType

    Structure CommandCodeType
        ''' <summary>
        ''' One compiled instruction: the command's Code byte and its validated parameter, or 0 when
        ''' the command takes no parameter.
        ''' </summary>
        Public CmdCodeNum As Byte
        Public ParaCodeNum As Byte
    End Structure
    ''' <summary>
    ''' AddCode fills this array from index 1 and leaves slot 0 unused. MakeObjCode refuses to start
    ''' a line once TotalObjNum exceeds 250, and each line adds at most one pair, so at most 251
    ''' entries are written, which fits in the 257 slots.
    ''' </summary>
    Public CommandObjCode(256) As CommandCodeType
    ''' <summary>
    ''' AddCode increments TotalObjNum and CurrentObjNum together. MakeObjCode sets both to 0 before
    ''' it compiles, so after a run they hold the same count.
    ''' </summary>
    Public TotalObjNum As Integer
    Public CurrentObjNum As Integer
    ''' <summary>
    ''' Errorcode is 0 after a clean compile. On failure it holds -1 (unknown command), -2
    ''' (parameter missing or not allowed), -3 (parameter not a whole number), -4 (parameter out of
    ''' range) or -5 (too many instructions). The messages are in DisplayMakeError.
    ''' </summary>
    Public Errorcode As Integer


    ''' <summary>
    ''' Make_Line fills Linetxt from index 1. Index 0 stays an empty slot from the ReDim.
    ''' </summary>
    Public Linetxt(0) As String
    ''' <summary>
    ''' Each line's 1-based character offset in the source text, counting two characters for every
    ''' line break Make_Line removes.
    ''' </summary>
    Public LineStartPos(0) As Long
    Public LineLength(0) As Long
    ''' <summary>
    ''' Set by Make_Line and used as the upper bound of MakeObjCode's line loop.
    ''' </summary>
    Public TotalLines As Integer

    ''' <summary>
    ''' Fills the command table by index. An index is not the device code: START at index 1 gets
    ''' &amp;H30, while GO at index 23 gets &amp;H20. The table order therefore cannot be used to
    ''' derive codes, and a command is found by a name search. Name lookups before this runs find
    ''' nothing, because the strings are empty until then.
    ''' </summary>
    Public Sub InitCommandCode()

        '명령이 20개 이상의 경우 숫자코드, 정메뉴를 정렬하기 위해서는 순서대로 배열 되지않는다

        '   따라서 사용되는 명령어의  배열 번호가 명령의 숫자코드가 아니다.

        ' 가변인수는 초기화하지 않고 값을 입력할때 값을 결정한다!!!!!!!!!!!!

        'F80318 command code sheet.pdf 참고
        '평션 카드는 20개이며 PC 프로그램에서만 사용한다.각 평션은 프로그램과 함께 다운로드되다.
        '=> 평션기능은 보류


        '20개 이하의 경우 평션카드와 같이 ID-1 ~ 19 순서대로 사용


        '에러체크용 빈카드
        CardCmd(0).Code = 0
        ' Slot 0 is a placeholder. Both search loops start at index 1, so "DUMY_CMD" can never be
        ' matched from text.
        CardCmd(0).StrEng = "DUMY_CMD"
        CardCmd(0).StrKor = "임시명령"
        CardCmd(0).StrJpn = "一時的"
        CardCmd(0).ParaUseOK = False
        CardCmd(0).ColorType = CardColor._Gray

        '기기제어명령==================================================

        '시작과 끝

        CardCmd(1).Code = &H30
        ' START, END, NEXT, ENDIF, ENDREMOTE, STOP and RANDOM have ParaUseOK False. A line like
        ' "START=1" is rejected with -2, and a bare "START" compiles to (&H30, 0).
        CardCmd(1).StrEng = "START"
        CardCmd(1).StrKor = "시작"
        CardCmd(1).StrJpn = "スタート"
        CardCmd(1).ParaUseOK = False
        CardCmd(1).ColorType = CardColor._Green

        CardCmd(13).Code = &H31
        CardCmd(13).StrEng = "END"
        CardCmd(13).StrKor = "종료"
        CardCmd(13).StrJpn = "エンド"
        CardCmd(13).ParaUseOK = False
        CardCmd(13).ColorType = CardColor._Green

        '입출력
        CardCmd(2).Code = &H32
        CardCmd(2).StrEng = "ON"
        CardCmd(2).StrKor = "켜기"
        CardCmd(2).StrJpn = "オン"
        ' With range 0 to 3, "ON=3" compiles to (&H32, 3), while "ON=4" stops the compile with
        ' Errorcode -4.
        CardCmd(2).ParaUseOK = True
        CardCmd(2).ParaMin = 0
        CardCmd(2).ParaMax = 3
        CardCmd(2).ColorType = CardColor._Gray


        CardCmd(3).Code = &H33
        CardCmd(3).StrEng = "OFF"
        CardCmd(3).StrKor = "끄기"
        CardCmd(3).StrJpn = "オフ"
        CardCmd(3).ParaUseOK = True
        CardCmd(3).ParaMin = 0
        CardCmd(3).ParaMax = 3
        CardCmd(3).ColorType = CardColor._Gray

        CardCmd(4).Code = &H34
        CardCmd(4).StrEng = "IN"
        CardCmd(4).StrKor = "입력"
        CardCmd(4).StrJpn = "入力"
        CardCmd(4).ParaUseOK = True
        CardCmd(4).ParaMin = 0
        CardCmd(4).ParaMax = 3
        CardCmd(4).ColorType = CardColor._Sky


        '지연
        CardCmd(5).Code = &H35
        CardCmd(5).StrEng = "DELAY"
        CardCmd(5).StrKor = "지연"
        CardCmd(5).StrJpn = "ディレイ"
        CardCmd(5).ParaUseOK = True
        CardCmd(5).ParaMin = 0
        CardCmd(5).ParaMax = 15
        CardCmd(5).ColorType = CardColor._Gray


        '서보모터
        '기본값의 경우, 파라메터 테이블참조
        CardCmd(6).Code = &H39
        ' The servo range 0 to 20 pairs with a default of 10 (&HA) in Initialize_Defaultvalue. All
        ' three servo entries use the same limits.
        CardCmd(6).StrEng = "SERVO1"
        CardCmd(6).StrKor = "서보모터1"
        CardCmd(6).StrJpn = "サーボ１"
        CardCmd(6).ParaUseOK = True
        CardCmd(6).ParaMin = 0
        CardCmd(6).ParaMax = 20
        CardCmd(6).ColorType = CardColor._Gray

        CardCmd(7).Code = &H3A
        CardCmd(7).StrEng = "SERVO2"
        CardCmd(7).StrKor = "서보모터2"
        CardCmd(7).StrJpn = "サーボ２"
        CardCmd(7).ParaUseOK = True
        CardCmd(7).ParaMin = 0
        CardCmd(7).ParaMax = 20
        CardCmd(7).ColorType = CardColor._Gray

        CardCmd(8).Code = &H3B
        CardCmd(8).StrEng = "SERVO3"
        CardCmd(8).StrKor = "서보모터3"
        CardCmd(8).StrJpn = "サーボ３"
        CardCmd(8).ParaUseOK = True
        CardCmd(8).ParaMin = 0
        CardCmd(8).ParaMax = 20
        CardCmd(8).ColorType = CardColor._Gray

        'CM100 서보모터 2개만 사용함 : 첫번째 자리 보호판 사이즈

        CardCmd(9).Code = &H41
        CardCmd(9).StrEng = "LABEL"
        CardCmd(9).StrKor = "위치"
        CardCmd(9).StrJpn = "ラベル"

        ' LABEL and GOTO share range 0 to 15. Each only emits its own code and number, and no
        ' label resolution is done here.
        CardCmd(9).ParaUseOK = True
        CardCmd(9).ParaMin = 0
        CardCmd(9).ParaMax = 15
        CardCmd(9).ColorType = CardColor._Red


        '이동

        CardCmd(10).Code = &H40
        CardCmd(10).StrEng = "GOTO"
        CardCmd(10).StrKor = "이동"
        CardCmd(10).StrJpn = "ジャンプ"

        CardCmd(10).ParaUseOK = True
        CardCmd(10).ParaMin = 0
        CardCmd(10).ParaMax = 15
        CardCmd(10).ColorType = CardColor._Red


        '반복
        CardCmd(11).Code = &H46
        CardCmd(11).StrEng = "FOR"
        CardCmd(11).StrKor = "반복"
        CardCmd(11).StrJpn = "くり返し"

        CardCmd(11).ParaUseOK = True
        CardCmd(11).ParaMin = 0
        CardCmd(11).ParaMax = 15
        CardCmd(11).ColorType = CardColor._Yellow


        CardCmd(12).Code = &H47
        CardCmd(12).StrEng = "NEXT"
        CardCmd(12).StrKor = "반복끝"
        CardCmd(12).StrJpn = "くり返し終"

        CardCmd(12).ParaUseOK = False
        CardCmd(12).ColorType = CardColor._Yellow

        'DC.M'
        CardCmd(14).Code = &H36
        CardCmd(14).StrEng = "CW"
        CardCmd(14).StrKor = "DC.M정회전"
        CardCmd(14).StrJpn = "DC.M正回転"

        CardCmd(14).ParaUseOK = True
        CardCmd(14).ParaMin = 0
        CardCmd(14).ParaMax = 1
        CardCmd(14).ColorType = CardColor._Gray

        CardCmd(15).Code = &H37
        CardCmd(15).StrEng = "CCW"
        CardCmd(15).StrKor = "DC.M역회전"
        CardCmd(15).StrJpn = "DC.Mぎゃく回転"
        CardCmd(15).ParaUseOK = True
        CardCmd(15).ParaMin = 0
        CardCmd(15).ParaMax = 1
        CardCmd(15).ColorType = CardColor._Gray

        '구조제어명령===================================================

        CardCmd(16).Code = &H42
        CardCmd(16).StrEng = "IF"
        CardCmd(16).StrKor = "만약"
        CardCmd(16).StrJpn = "もし"
        CardCmd(16).ParaUseOK = True
        CardCmd(16).ParaMin = 0
        CardCmd(16).ParaMax = 15
        CardCmd(16).ColorType = CardColor._Yellow

        CardCmd(17).Code = &H43
        CardCmd(17).StrEng = "ENDIF"
        CardCmd(17).StrKor = "만약끝"
        CardCmd(17).StrJpn = "もし終"
        CardCmd(17).ParaUseOK = False
        CardCmd(17).ColorType = CardColor._Yellow

        CardCmd(18).Code = &H48
        CardCmd(18).StrEng = "ELSE"
        CardCmd(18).StrKor = "아니면"
        CardCmd(18).StrJpn = "でなければ"
        CardCmd(18).ParaUseOK = True
        CardCmd(18).ParaMin = 0
        CardCmd(18).ParaMax = 15
        CardCmd(18).ColorType = CardColor._Yellow


        CardCmd(19).Code = &H45
        CardCmd(19).StrEng = "RECEIVE"
        CardCmd(19).StrKor = "수신"
        CardCmd(19).StrJpn = "受信"
        ' RECEIVE has ParaUseOK False, so the ParaMin and ParaMax set below are never consulted.
        ' "RECEIVE=3" gives -2 rather than a range check.
        CardCmd(19).ParaUseOK = False
        CardCmd(19).ParaMin = 0
        CardCmd(19).ParaMax = 15
        CardCmd(19).ColorType = CardColor._Sky


        CardCmd(20).Code = &H4B
        CardCmd(20).StrEng = "REMOTE"
        CardCmd(20).StrKor = "리모콘"
        CardCmd(20).StrJpn = "リモコン"
        CardCmd(20).ParaUseOK = True
        CardCmd(20).ParaMin = 0
        CardCmd(20).ParaMax = 15
        CardCmd(20).ColorType = CardColor._Yellow

        CardCmd(21).Code = &H4C
        CardCmd(21).StrEng = "ID"
        CardCmd(21).StrKor = "번호"
        CardCmd(21).StrJpn = "リモコンID"
        CardCmd(21).ParaUseOK = True
        ' ID is the only command here whose range starts at 1 for a value that MakeObjCode shifts
        ' down. "ID=8" is accepted and emits parameter byte 7, while "ID=0" gives -4.
        CardCmd(21).ParaMin = 1
        CardCmd(21).ParaMax = 8
        CardCmd(21).ColorType = CardColor._Gray


        CardCmd(22).Code = &H4D
        CardCmd(22).StrEng = "ENDREMOTE"
        CardCmd(22).StrKor = "리모콘끝"
        CardCmd(22).StrJpn = "リモコン終"
        CardCmd(22).ParaUseOK = False
        CardCmd(22).ColorType = CardColor._Yellow


        '이동제어명령==================================================

        '전진
        CardCmd(23).Code = &H20
        CardCmd(23).StrEng = "GO"
        CardCmd(23).StrKor = "전진"
        CardCmd(23).StrJpn = "前進"
        CardCmd(23).ParaUseOK = True
        CardCmd(23).ParaMin = 0
        CardCmd(23).ParaMax = 15
        CardCmd(23).ColorType = CardColor._Gray


        CardCmd(24).Code = &H21
        CardCmd(24).StrEng = "BACK"
        CardCmd(24).StrKor = "후진"
        CardCmd(24).StrJpn = "後進"
        CardCmd(24).ParaUseOK = True
        CardCmd(24).ParaMin = 0
        CardCmd(24).ParaMax = 15
        CardCmd(24).ColorType = CardColor._Gray


        CardCmd(25).Code = &H22
        CardCmd(25).StrEng = "LEFT"
        CardCmd(25).StrKor = "좌회전"
        CardCmd(25).StrJpn = "左回転"
        CardCmd(25).ParaUseOK = True
        CardCmd(25).ParaMin = 0
        CardCmd(25).ParaMax = 15
        CardCmd(25).ColorType = CardColor._Gray


        CardCmd(26).Code = &H23
        CardCmd(26).StrEng = "RIGHT"
        CardCmd(26).StrKor = "우회전"
        CardCmd(26).StrJpn = "右回転"
        CardCmd(26).ParaUseOK = True
        CardCmd(26).ParaMin = 0
        CardCmd(26).ParaMax = 15
        CardCmd(26).ColorType = CardColor._Gray


        CardCmd(27).Code = &H24
        CardCmd(27).StrEng = "STOP"
        CardCmd(27).StrKor = "정지"
        CardCmd(27).StrJpn = "停止"
        ' STOP takes no parameter and compiles to (&H24, 0).
        CardCmd(27).ParaUseOK = False '사용 안함
        CardCmd(27).ColorType = CardColor._Gray

        '입력조정명령==================================================

        '신호 AD  : SWITCH=외부(0) RF카드(1)
        CardCmd(28).Code = &H4E
        CardCmd(28).StrEng = "SIGNAL"
        CardCmd(28).StrKor = "신호"
        CardCmd(28).StrJpn = "信号"
        CardCmd(28).ParaUseOK = True
        CardCmd(28).ParaMin = 0
        CardCmd(28).ParaMax = 1
        CardCmd(28).ColorType = CardColor._Sky


        '설정

        CardCmd(29).Code = &H4F
        CardCmd(29).StrEng = "SET"
        CardCmd(29).StrKor = "설정"
        CardCmd(29).StrJpn = "せっ定"
        CardCmd(29).ParaUseOK = True
        CardCmd(29).ParaMin = 0
        CardCmd(29).ParaMax = 15
        CardCmd(29).ColorType = CardColor._Gray

        CardCmd(30).Code = &H38
        CardCmd(30).StrEng = "DCSTOP"
        CardCmd(30).StrKor = "DC.M정지"
        CardCmd(30).StrJpn = "DC.M停止"
        CardCmd(30).ParaUseOK = True
        CardCmd(30).ParaMin = 0
        CardCmd(30).ParaMax = 1
        CardCmd(30).ColorType = CardColor._Gray

        '배열 순서가 다르므로 순서가 동일하지 않음 - 리스트에서 찾음
        CardCmd(31).Code = &H50
        CardCmd(31).StrEng = "STEP1"
        CardCmd(31).StrKor = "스텝1"
        CardCmd(31).StrJpn = "ステップ１"
        CardCmd(31).ParaUseOK = True
        ' The step commands reject 0. Their range is 1 to 15 and their default is 15 (&HF).
        CardCmd(31).ParaMin = 1
        CardCmd(31).ParaMax = 15
        CardCmd(31).ColorType = CardColor._Gray

        CardCmd(32).Code = &H51
        CardCmd(32).StrEng = "STEP2"
        CardCmd(32).StrKor = "스텝2"
        CardCmd(32).StrJpn = "ステップ２"
        CardCmd(32).ParaUseOK = True
        CardCmd(32).ParaMin = 1
        CardCmd(32).ParaMax = 15
        CardCmd(32).ColorType = CardColor._Gray

        CardCmd(33).Code = &H52
        CardCmd(33).StrEng = "STEP3"
        CardCmd(33).StrKor = "스텝3"
        CardCmd(33).StrJpn = "ステップ３"
        CardCmd(33).ParaUseOK = True
        CardCmd(33).ParaMin = 1
        CardCmd(33).ParaMax = 15
        CardCmd(33).ColorType = CardColor._Gray


        CardCmd(34).Code = &H56
        CardCmd(34).StrEng = "DELAY100"
        CardCmd(34).StrKor = "지연100"
        CardCmd(34).StrJpn = "ディレイ短"
        CardCmd(34).ParaUseOK = True
        CardCmd(34).ParaMin = 0
        CardCmd(34).ParaMax = 10
        CardCmd(34).ColorType = CardColor._Gray


        '입력
        CardCmd(35).Code = &H49
        CardCmd(35).StrEng = "SWITCH"
        CardCmd(35).StrKor = "접촉"
        CardCmd(35).StrJpn = "スイッチ"
        CardCmd(35).ParaUseOK = True

        CardCmd(35).ParaMin = 0
        CardCmd(35).ParaMax = 3
        CardCmd(35).ColorType = CardColor._Sky

        CardCmd(36).Code = &H4A
        CardCmd(36).StrEng = "IR"
        CardCmd(36).StrKor = "적외선"
        CardCmd(36).StrJpn = "赤外線"
        CardCmd(36).ParaUseOK = True
        CardCmd(36).ParaMin = 0
        CardCmd(36).ParaMax = 3
        CardCmd(36).ColorType = CardColor._Sky

        '속도
        CardCmd(37).Code = &H57
        CardCmd(37).StrEng = "SPEED0"
        CardCmd(37).StrKor = "속도0"
        CardCmd(37).StrJpn = "スピード０"
        CardCmd(37).ParaUseOK = True


        ' The speed commands accept 1 to 5 and default to 5. The value is emitted unchanged, so
        ' "SPEED=1" produces parameter byte 1.
        CardCmd(37).ParaMin = 1
        CardCmd(37).ParaMax = 5
        CardCmd(37).ColorType = CardColor._Gray


        CardCmd(38).Code = &H58
        CardCmd(38).StrEng = "SPEED1"
        CardCmd(38).StrKor = "속도1"
        CardCmd(38).StrJpn = "スピード１"
        CardCmd(38).ParaUseOK = True
        CardCmd(38).ParaMin = 1
        CardCmd(38).ParaMax = 5
        CardCmd(38).ColorType = CardColor._Gray


        CardCmd(39).Code = &H59
        CardCmd(39).StrEng = "SPEED"
        CardCmd(39).StrKor = "속도"
        CardCmd(39).StrJpn = "スピード"

        CardCmd(39).ParaUseOK = True
        CardCmd(39).ParaMin = 1
        CardCmd(39).ParaMax = 5
        CardCmd(39).ColorType = CardColor._Gray


        CardCmd(40).Code = &H44
        CardCmd(40).StrEng = "SELECT"
        CardCmd(40).StrKor = "선택"
        CardCmd(40).StrJpn = "選択"
        CardCmd(40).ParaUseOK = True
        CardCmd(40).ParaMin = 0
        CardCmd(40).ParaMax = 15
        CardCmd(40).ColorType = CardColor._Yellow


        '문자음성
        '소리
        '기본값 0 사운드 번호
        CardCmd(41).Code = &H75
        CardCmd(41).StrEng = "SOUND"
        CardCmd(41).StrKor = "사운드"
        CardCmd(41).StrJpn = "音"

        CardCmd(41).ParaUseOK = True
        CardCmd(41).ParaMin = 0
        ' SOUND accepts 0 to 20, and its default in Initialize_Defaultvalue is 1.
        CardCmd(41).ParaMax = 20
        CardCmd(41).ColorType = CardColor._Gray


        '기기제어명령===================================
        CardCmd(42).Code = &H77
        CardCmd(42).StrEng = "RANDOM"
        CardCmd(42).StrKor = "난수"
        CardCmd(42).StrJpn = "ランダム"
        ' RANDOM takes no parameter and always compiles with parameter byte 0.
        CardCmd(42).ParaUseOK = False
        CardCmd(42).ColorType = CardColor._Gray


        '구조제어


        CardCmd(43).Code = &H78
        CardCmd(43).StrEng = "OVER"
        CardCmd(43).StrKor = "초과"
        CardCmd(43).StrJpn = "以上"


        CardCmd(43).ParaUseOK = True
        CardCmd(43).ParaMin = 0
        CardCmd(43).ParaMax = 15
        CardCmd(43).ColorType = CardColor._Yellow


        CardCmd(44).Code = &H79
        CardCmd(44).StrEng = "UNDER"
        CardCmd(44).StrKor = "미만"
        CardCmd(44).StrJpn = "以下"
        CardCmd(44).ParaUseOK = True
        CardCmd(44).ParaMin = 0
        CardCmd(44).ParaMax = 15
        CardCmd(44).ColorType = CardColor._Yellow


        CardCmd(45).Code = &H7A
        CardCmd(45).StrEng = "OR"
        CardCmd(45).StrKor = "또는"
        CardCmd(45).StrJpn = "または"
        CardCmd(45).ParaUseOK = True
        CardCmd(45).ParaMin = 0
        CardCmd(45).ParaMax = 15
        CardCmd(45).ColorType = CardColor._Yellow

        '======================================================================================
        ' CardTxt 에 해당하는 문자열을 커맨드 카테고리에서 찾는 배열




        'Text 입력 기능 추가에 따른 추가 변수 - CardCmd 변수 초기화와 함께 초기화 진행

        CardTxt(0).StrEng = "DUMY_Txt"
        CardTxt(0).StrKor = "임시명령"
        CardTxt(0).StrJpn = "一時的"

        '시작과 끝

        CardTxt(1).StrEng = "START"
        CardTxt(1).StrKor = "시작"
        CardTxt(1).StrJpn = "スタート"


        CardTxt(2).StrEng = "ON="
        CardTxt(2).StrKor = "켜기="
        CardTxt(2).StrJpn = "オン="


        CardTxt(3).StrEng = "OFF="
        CardTxt(3).StrKor = "끄기="
        CardTxt(3).StrJpn = "オフ="


        CardTxt(4).StrEng = "IN="
        CardTxt(4).StrKor = "입력="
        CardTxt(4).StrJpn = "入力="


        '지연
        CardTxt(5).StrEng = "DELAY="
        CardTxt(5).StrKor = "지연="
        CardTxt(5).StrJpn = "ディレイ="


        '서보모터
        '기본값의 경우, 파라메터 테이블참조
        CardTxt(6).StrEng = "SERVO1 ="
        CardTxt(6).StrKor = "서보모터1 ="
        CardTxt(6).StrJpn = "サーボ１ ="


        CardTxt(7).StrEng = "SERVO2 ="
        CardTxt(7).StrKor = "서보모터2 ="
        CardTxt(7).StrJpn = "サーボ２ ="


        CardTxt(8).StrEng = "SERVO3 ="
        CardTxt(8).StrKor = "서보모터3 ="
        CardTxt(8).StrJpn = "サーボ３ ="

        'CM100 서보모터 2개만 사용함 : 첫번째 자리 보호판 사이즈


        CardTxt(9).StrEng = "LABEL="
        CardTxt(9).StrKor = "위치="
        CardTxt(9).StrJpn = "ラベル="


        '이동

        CardTxt(10).StrEng = "GOTO="
        CardTxt(10).StrKor = "이동="
        CardTxt(10).StrJpn = "ジャンプ="


        '반복
        CardTxt(11).StrEng = "FOR="
        CardTxt(11).StrKor = "반복="
        CardTxt(11).StrJpn = "くり返し="


        CardTxt(12).StrEng = "NEXT"
        CardTxt(12).StrKor = "반복끝"
        CardTxt(12).StrJpn = "くり返し終"


        CardTxt(13).StrEng = "END"
        CardTxt(13).StrKor = "종료"
        CardTxt(13).StrJpn = "エンド"


        'DC.M'
        CardTxt(14).StrEng = "CW="
        CardTxt(14).StrKor = "DC.M정회전 ="
        CardTxt(14).StrJpn = "DC.M正回転 ="


        CardTxt(15).StrEng = "CCW="
        CardTxt(15).StrKor = "DC.M역회전 ="
        CardTxt(15).StrJpn = "DC.Mぎゃく回転 ="


        '구조제어명령===================================================

        CardTxt(16).StrEng = "IF="
        CardTxt(16).StrKor = "만약="
        CardTxt(16).StrJpn = "もし="

        CardTxt(17).StrEng = "ENDIF"
        CardTxt(17).StrKor = "만약끝"
        CardTxt(17).StrJpn = "もし終"


        CardTxt(18).StrEng = "ELSE="
        CardTxt(18).StrKor = "아니면="
        CardTxt(18).StrJpn = "でなければ="


        CardTxt(19).StrEng = "RECEIVE"
        CardTxt(19).StrKor = "수신"
        CardTxt(19).StrJpn = "受信"


        '0000 --> ALLERIO

        CardTxt(20).StrEng = "REMOTE ="
        CardTxt(20).StrKor = "리모콘 ="
        CardTxt(20).StrJpn = "リモコン ="


        CardTxt(21).StrEng = "ID="
        CardTxt(21).StrKor = "번호="
        CardTxt(21).StrJpn = "リモコンID ="


        CardTxt(22).StrEng = "ENDREMOTE"
        CardTxt(22).StrKor = "리모콘끝"
        CardTxt(22).StrJpn = "リモコン終"


        '이동제어명령==================================================

        '전진

        CardTxt(23).StrEng = "GO="
        CardTxt(23).StrKor = "전진="
        CardTxt(23).StrJpn = "前進="


        CardTxt(24).StrEng = "BACK="
        CardTxt(24).StrKor = "후진="
        CardTxt(24).StrJpn = "後進="


        CardTxt(25).StrEng = "LEFT="
        CardTxt(25).StrKor = "좌회전="
        CardTxt(25).StrJpn = "左回転="


        CardTxt(26).StrEng = "RIGHT="
        CardTxt(26).StrKor = "우회전="
        CardTxt(26).StrJpn = "右回転="


        CardTxt(27).StrEng = "STOP"
        CardTxt(27).StrKor = "정지"
        CardTxt(27).StrJpn = "停止"


        '입력조정명령==================================================

        '신호 AD  : SWITCH=외부(0) RF카드(1)
        CardTxt(28).StrEng = "SIGNAL="
        CardTxt(28).StrKor = "신호="
        CardTxt(28).StrJpn = "信号="


        '설정

        CardTxt(29).StrEng = "SET="
        CardTxt(29).StrKor = "설정="
        CardTxt(29).StrJpn = "せっ定="


        CardTxt(30).StrEng = "DCSTOP="
        CardTxt(30).StrKor = "DC.M정지 ="
        CardTxt(30).StrJpn = "DC.M停止 ="

        '배열 순서가 다르므로 순서가 동일하지 않음 - 리스트에서 찾음

        CardTxt(31).StrEng = "STEP1="
        CardTxt(31).StrKor = "스텝1="
        CardTxt(31).StrJpn = "ステップ１="


        CardTxt(32).StrEng = "STEP2="
        CardTxt(32).StrKor = "스텝2="
        CardTxt(32).StrJpn = "ステップ２="


        CardTxt(33).StrEng = "STEP3="
        CardTxt(33).StrKor = "스텝3="
        CardTxt(33).StrJpn = "ステップ３="


        CardTxt(34).StrEng = "DELAY100 ="
        CardTxt(34).StrKor = "지연100 ="
        CardTxt(34).StrJpn = "ディレイ短 ="


        '입력
        CardTxt(35).StrEng = "SWITCH="
        CardTxt(35).StrKor = "접촉="
        CardTxt(35).StrJpn = "スイッチ="

        CardTxt(36).StrEng = "IR="
        CardTxt(36).StrKor = "적외선="
        CardTxt(36).StrJpn = "赤外線="

        '속도

        CardTxt(37).StrEng = "SPEED0="
        CardTxt(37).StrKor = "속도0="
        CardTxt(37).StrJpn = "スピード０="


        CardTxt(38).StrEng = "SPEED1="
        CardTxt(38).StrKor = "속도1="
        CardTxt(38).StrJpn = "スピード１="


        CardTxt(39).StrEng = "SPEED="
        CardTxt(39).StrKor = "속도="
        CardTxt(39).StrJpn = "スピード="


        CardTxt(40).StrEng = "SELECT"
        CardTxt(40).StrKor = "선택"
        CardTxt(40).StrJpn = "選択"


        '문자음성
        '소리
        '기본값 0 사운드 번호
        CardTxt(41).StrEng = "SOUND="
        CardTxt(41).StrKor = "사운드="
        CardTxt(41).StrJpn = "音="


        '기기제어명령===================================
        CardTxt(42).StrEng = "RANDOM"
        CardTxt(42).StrKor = "난수"
        CardTxt(42).StrJpn = "ランダム"

        '구조제어


        CardTxt(43).StrEng = "OVER="
        CardTxt(43).StrKor = "초과="
        CardTxt(43).StrJpn = "以上="


        CardTxt(44).StrEng = "UNDER="
        CardTxt(44).StrKor = "미만="
        CardTxt(44).StrJpn = "以下="


        CardTxt(45).StrEng = "OR="
        CardTxt(45).StrKor = "또는="
        CardTxt(45).StrJpn = "または="

        ' Defaults are set last. Each one with a parameter lies inside that command's ParaMin to
        ' ParaMax range: ID 1 in 1 to 8, STEP 15 in 1 to 15, and SPEED 5 in 1 to 5.
        Initialize_Defaultvalue()

    End Sub

    ''' <summary>
    ''' Searches indices 1 to Total_Command for a case-insensitive match against the English, Korean
    ''' or Japanese name and returns the first matching index, or 0 when nothing matches. For
    ''' example, "servo2" returns 7. It compares against CardCmd names, so the CardTxt form "ON="
    ''' returns 0. DoEvents runs on every pass, which lets the UI process messages while the search
    ''' is under way.
    ''' </summary>
    Function GetCardCmdNumber(ByVal CardCmdStr As String) As Integer

        GetCardCmdNumber = 0

        For i As Integer = 1 To Total_Command
            Application.DoEvents()

            If UCase(CardCmdStr) = UCase(CardCmd(i).StrEng) Or UCase(CardCmdStr) = UCase(CardCmd(i).StrKor) Or UCase(CardCmdStr) = UCase(CardCmd(i).StrJpn) Then

                GetCardCmdNumber = i
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Sets the initial parameter value for each of the 46 table slots.
    ''' </summary>
    Sub Initialize_Defaultvalue()

        'Key-Listel Class 참조

        CardCmd(0).DefaultValue = &H0
        CardCmd(1).DefaultValue = &H0
        CardCmd(2).DefaultValue = &H0
        CardCmd(3).DefaultValue = &H0
        CardCmd(4).DefaultValue = &H0
        CardCmd(5).DefaultValue = &H1
        CardCmd(6).DefaultValue = &HA
        CardCmd(7).DefaultValue = &HA
        CardCmd(8).DefaultValue = &HA
        CardCmd(9).DefaultValue = &H0
        CardCmd(10).DefaultValue = &H0
        CardCmd(11).DefaultValue = &H1
        CardCmd(12).DefaultValue = &H0
        CardCmd(13).DefaultValue = &H0
        CardCmd(14).DefaultValue = &H0
        CardCmd(15).DefaultValue = &H0
        CardCmd(16).DefaultValue = &H0
        CardCmd(17).DefaultValue = &H0
        CardCmd(18).DefaultValue = &H0
        CardCmd(19).DefaultValue = &H0
        CardCmd(20).DefaultValue = &H0
        CardCmd(21).DefaultValue = &H1
        CardCmd(22).DefaultValue = &H0
        CardCmd(23).DefaultValue = &H0
        CardCmd(24).DefaultValue = &H0
        CardCmd(25).DefaultValue = &H0
        CardCmd(26).DefaultValue = &H0
        CardCmd(27).DefaultValue = &H0
        CardCmd(28).DefaultValue = &H0
        CardCmd(29).DefaultValue = &H0
        CardCmd(30).DefaultValue = &H0
        CardCmd(31).DefaultValue = &HF
        CardCmd(32).DefaultValue = &HF
        CardCmd(33).DefaultValue = &HF
        CardCmd(34).DefaultValue = &H1
        CardCmd(35).DefaultValue = &H0
        CardCmd(36).DefaultValue = &H0
        CardCmd(37).DefaultValue = &H5
        CardCmd(38).DefaultValue = &H5
        CardCmd(39).DefaultValue = &H5
        CardCmd(40).DefaultValue = &H0
        CardCmd(41).DefaultValue = &H1
        CardCmd(42).DefaultValue = &H0
        CardCmd(43).DefaultValue = &H0
        CardCmd(44).DefaultValue = &H0
        CardCmd(45).DefaultValue = &H0

    End Sub


    ''' <summary>
    ''' Compiles Linetxt(1..TotalLines) into CommandObjCode, one pair per non-empty line. For each
    ''' line it uppercases and trims the text, cuts off an apostrophe comment, splits at the first
    ''' "=", finds the command name, and checks the parameter rule and range. The first failing line
    ''' sets Errorcode and returns. Pairs already added stay in CommandObjCode, and the counts keep
    ''' their values.
    ''' </summary>
    Public Sub MakeObjCode()

        TotalObjNum = 0
        CurrentObjNum = 0
        Errorcode = 0


        For CurrentLine = 1 To TotalLines

            ' This check runs before each line, including blank ones. Once 251 pairs exist, any
            ' further line ends the compile with -5, even though the pairs already written are
            ' kept.
            If TotalObjNum > 250 Then
                Errorcode = -5
                Exit Sub
            End If

            Dim cmdstr As String
            Dim p, i, j As Integer

            '한줄을 가져온다
            cmdstr = Linetxt(CurrentLine)

            '영어 대문자 통일
            cmdstr = UCase(Trim(cmdstr))

            ' ''' 제거 --텍스트 주석
            If cmdstr = "" Then
                Continue For
            Else
                ' Everything from the first apostrophe on is a comment. "GO=3 ' forward" becomes
                ' "GO=3", and a line starting with an apostrophe becomes empty and is skipped
                ' below.
                p = InStr(1, cmdstr, "'", CompareMethod.Text)


                Select Case p
                    Case 0
                        ' 코멘트 주석 없음
                    Case 1
                        '전체가 주석
                        cmdstr = ""
                    Case Else
                        '앞부분 추출
                        '트림처리
                        cmdstr = Trim(Left(cmdstr, p - 1))
                End Select

            End If


            If cmdstr <> "" Then  '주석 제거후 남은 것이 없는 경우는 다음줄

                Dim strCmd, strParam As String
                Dim cmdnum As Integer
                Dim IsCmd As Boolean

                ' Only the first "=" splits the line, and both sides are trimmed. "SERVO1 = 10"
                ' gives strCmd "SERVO1" and strParam "10". "ON" gives strCmd "ON" and strParam "".
                j = InStr(1, cmdstr, "=", CompareMethod.Text)


                Select Case j
                    Case 0
                        strCmd = cmdstr
                        strParam = ""
                    Case Else
                        strCmd = Trim(Left(cmdstr, j - 1))

                        strParam = Trim(Mid(cmdstr, j + 1))
                End Select


                'cmdstr 가 존재하는 코드 인지 

                IsCmd = False
                cmdnum = 0

                ' This is the same first-match search as GetCardCmdNumber, without DoEvents.
                ' cmdnum stays 0 when no name matches.
                For i = 1 To Total_Command
                    If UCase(strCmd) = UCase(CardCmd(i).StrEng) Or UCase(strCmd) = UCase(CardCmd(i).StrKor) Or UCase(strCmd) = UCase(CardCmd(i).StrJpn) Then
                        IsCmd = True
                        cmdnum = i
                        Exit For
                    End If
                Next

                If cmdnum > 0 Then ''명령이 존재한다.

                    '관련 파라메터 값 확인

                    If CardCmd(cmdnum).ParaUseOK = True Then

                        ' A command that needs a parameter with nothing after "=", or with no "="
                        ' at all, fails with -2.
                        If strParam = "" Then
                            Errorcode = -2
                            Exit Sub
                        End If


                        '파라메터가 필요한데 "" 경우
                        '숫자 허용 
                        Dim Paranum As Integer
                        ' IsNumeric also accepts values like "1.5" or "1,000", so those are
                        ' rejected explicitly with -3. A sign passes this check: "DELAY=-1" gets
                        ' past here and then fails the range test with -4.
                        If IsNumeric(strParam) = True Then
                            '소수점이나 콤마 들어간 것은 무시
                            If InStr(1, strParam, ".") Or InStr(1, strParam, ",") Then
                                Errorcode = -3
                                Exit Sub
                            Else
                                Paranum = Val(strParam)
                                ' 최소와 최대 범위
                                If (Paranum >= CardCmd(cmdnum).ParaMin) And (Paranum <= CardCmd(cmdnum).ParaMax) Then
                                    '성공

                                    Select Case cmdnum
                                        Case cmdCardType.Card_ID
                                            '리모컨ID는 0~7의 코드를 사용
                                            AddCode(CardCmd(cmdnum).Code, CByte(Paranum - 1))
                                        Case Else
                                            AddCode(CardCmd(cmdnum).Code, CByte(Paranum))
                                    End Select

                                Else
                                    Errorcode = -4
                                    Exit Sub
                                End If
                            End If
                        Else
                            Errorcode = -3
                            Exit Sub
                        End If

                    Else
                        '파라메터가 필요 없는 경우
                        If strParam = "" Then
                            ' A command without a parameter always gets parameter byte 0.
                            AddCode(CardCmd(cmdnum).Code, 0)
                        Else
                            Errorcode = -2
                            Exit Sub
                        End If
                    End If

                Else '' 존재하지 않는 명령어.
                    ' The name matched no table entry. This includes a CardTxt spelling left whole
                    ' when it has no "=", such as "DC.M정회전" with nothing after it, which does
                    ' match. It also includes any unknown word.
                    Errorcode = -1
                    Exit Sub
                End If

            End If 'cmdstr = "" => 코드가 없는 경우 무시

        Next  '각 라인 체크

    End Sub

    ''' <summary>
    ''' Maps the current Errorcode (-1 to -5) to its Korean message. For any other value, including
    ''' 0, no Case matches and Errstr is left unassigned.
    ''' </summary>
    Sub DisplayMakeError(ByVal i As Integer)
        Dim Errstr As String
        Select Case Errorcode
            Case -1
                Errstr = "존재하지 않는 명령어입니다."
            Case -2
                Errstr = "명령어 형식이 틀립니다."
            Case -3
                Errstr = "파라미터는 숫자만 가능합니다."
            Case -4
                Errstr = "파라미터의 범위를 벗어났습니다."
            Case -5
                Errstr = "총 명령어의 수가 250개를 벗어났습니다."
        End Select
    End Sub

    ''' <summary>
    ''' The counters are incremented before the write, so the first pair goes to index 1 and
    ''' CurrentObjNum always points at the last pair written.
    ''' </summary>
    Private Sub AddCode(ByVal cmdcodevalue As Byte, ByVal paracodevalue As Byte)
        CurrentObjNum = CurrentObjNum + 1
        TotalObjNum = TotalObjNum + 1
        CommandObjCode(CurrentObjNum).CmdCodeNum = cmdcodevalue
        CommandObjCode(CurrentObjNum).ParaCodeNum = paracodevalue
    End Sub

    Private Sub Make_Line(ByVal Source_Text_Str As String)

        Dim token As Long
        Dim Filestr As String
        Dim Oneline As String
        Dim thisline As Long

        ReDim Linetxt(0)
        ReDim LineLength(0)
        ReDim LineStartPos(0)

        '문자열로 전환 후  이후 코드 동일
        Filestr = Source_Text_Str
        thisline = 0

' The label loop runs until nothing is left of Filestr. A trailing CR LF therefore adds no empty
' last line, because the cut leaves Filestr empty.
Start_Line:
        Application.DoEvents()
        token = InStr(1, Filestr, vbCr, CompareMethod.Binary)

        If token = 0 Then
            Oneline = Filestr
            Filestr = ""
        Else
            Oneline = Left(Filestr, token - 1)
            Filestr = Mid(Filestr, token + 2)
        End If

        thisline = thisline + 1

        ' The arrays grow by one element for each line found, and Preserve keeps the earlier
        ' entries.
        ReDim Preserve Linetxt(thisline)
        ReDim Preserve LineStartPos(thisline)
        ReDim Preserve LineLength(thisline)

        If thisline = 1 Then
            LineStartPos(thisline) = 1
        Else
            LineStartPos(thisline) = LineStartPos(thisline - 1) + LineLength(thisline - 1) + 2
        End If

        Linetxt(thisline) = Oneline
        LineLength(thisline) = Len(Linetxt(thisline))

        If Len(Filestr) <> 0 Then GoTo Start_Line

        TotalLines = thisline

    End Sub

    ''' <summary>
    ''' MakeObjCode runs only when the text has more than one line. A single line such as "START" on
    ''' its own is not compiled, and CurrentObjNum and Errorcode keep their values from the previous
    ''' run. TotalObjNum is still reset to 0.
    ''' </summary>
    Public Sub Compile(ByVal txt As String)
        TotalObjNum = 0

        Make_Line(txt)

        If TotalLines > 1 Then
            ' 라인처리
            MakeObjCode()
        End If
    End Sub


    ''' <summary>
    ''' Visits node ids "1" to the current node count on the main form's diagram and skips ids that
    ''' FindNode does not return. For each node found it appends the uppercased "CS" trait and
    ''' vbNewLine. The CR LF separators match what Make_Line expects, so the result can be passed
    ''' straight to Compile. Nodes whose id is above the node count are not visited.
    ''' </summary>
    Public Function MakeCardToCommandString() As String

        Dim i As Integer
        Dim node As ShapeNode
        Dim result As String = ""

        Dim nodeCount As Integer


        With FormLorriRel_Main

            nodeCount = .Diagram.Nodes.Count

            For i = 1 To nodeCount
                Application.DoEvents()

                ' Nodes are looked up by their id string, so the card order in the output follows
                ' the numeric id, not the position in the Nodes collection.
                node = .Diagram.FindNode(Trim(i.ToString))
                If Equals(node, Nothing) Then
                Else
                    ' 카드내 문자열 정보 가져오기 -CS 부분
                    result = result + UCase(node.LayoutTraits(CommandStrings)) + vbNewLine

                End If
            Next

            MakeCardToCommandString = result
        End With

    End Function


End Class
